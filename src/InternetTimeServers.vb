Imports Microsoft.Win32
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Sets the system clock from the first internet time server that answers SNTP on UDP port 123.
''' </summary>
Public Class InternetTimeServers

    Public Enum SilentTypes
        Announce
        Silently
        SilentWhenNoChanges
    End Enum

    ''' <summary>
    ''' Used when the registry value TimeServers (comma-separated host names) is absent.
    ''' </summary>
    Private Const DEFAULT_TIME_SERVERS As String = "time.windows.com,time.nist.gov,pool.ntp.org"
    Private Const NTP_PORT As Integer = 123
    Private Const ANSWER_TIMEOUT_MILLISECONDS As Integer = 3000

    ''' <summary>
    ''' Announce always reports the outcome, SilentWhenNoChanges only a changed clock, and
    ''' Silently never.
    ''' </summary>
    Public Shared Sub SynchronizeSystemClock(ByVal silentType As SilentTypes)
        Dim offset As TimeSpan
        Dim answered As Boolean = False
        Dim changed As Boolean = False
        Dim message As String

        For Each server As String In GetTimeServers().Split(","c)
            answered = TryGetOffset(server.Trim(), offset)
            If answered Then Exit For
        Next

        If Not answered Then
            message = "No internet time server answered."
        ElseIf Math.Abs(offset.TotalSeconds) < 1 Then
            message = "The system clock is already right."
        Else
            Dim before As DateTime = Now
            ' SetSystemTime takes UTC.
            Dim serverTime As DateTime = DateTime.UtcNow.Add(offset)
            Dim st As New Win32.SystemTime
            st.Year = serverTime.Year
            st.Month = serverTime.Month
            st.DayOfWeek = serverTime.DayOfWeek
            st.Day = serverTime.Day
            st.Hour = serverTime.Hour
            st.Minute = serverTime.Minute
            st.Second = serverTime.Second
            st.Milliseconds = serverTime.Millisecond

            If Win32.SetSystemTime(st) = 0 Then
                message = "Setting the system clock failed."
            Else
                changed = True
                message = "The system clock was changed from " & before.ToString() & " to " & serverTime.ToLocalTime().ToString() & "."
            End If
        End If

        If silentType = SilentTypes.Announce OrElse (silentType = SilentTypes.SilentWhenNoChanges AndAlso changed) Then
            MsgBox(message)
        End If
    End Sub

    Private Shared Function GetTimeServers() As String
        Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & Application.ProductName & "\ApplicationSetting")
        If regKey Is Nothing Then Return DEFAULT_TIME_SERVERS
        Dim servers As String = CStr(regKey.GetValue("TimeServers", DEFAULT_TIME_SERVERS))
        regKey.Close()
        Return servers
    End Function

    ''' <summary>
    ''' Asks one server for its time; the offset is the server's UTC time less this machine's,
    ''' with half the round trip added for the answer's way back.
    ''' </summary>
    Private Shared Function TryGetOffset(ByVal server As String, ByRef offset As TimeSpan) As Boolean
        ' LI 0, version 3, mode 3 (client); the rest of the 48-byte request stays zero.
        Dim request(47) As Byte
        request(0) = &H1B

        Try
            Using udp As New UdpClient
                udp.Client.ReceiveTimeout = ANSWER_TIMEOUT_MILLISECONDS
                udp.Connect(server, NTP_PORT)
                Dim sent As DateTime = DateTime.UtcNow
                udp.Send(request, request.Length)
                Dim remote As IPEndPoint = Nothing
                Dim answer() As Byte = udp.Receive(remote)
                Dim received As DateTime = DateTime.UtcNow
                If answer.Length < 48 Then Return False

                ' The transmit timestamp: big-endian seconds and fraction since 1 January 1900.
                Dim seconds As Double = ReadUInt32(answer, 40) + ReadUInt32(answer, 44) / 4294967296.0R
                Dim serverTime As DateTime = New DateTime(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(seconds)
                offset = serverTime.AddTicks((received - sent).Ticks \ 2) - received
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Private Shared Function ReadUInt32(ByVal data() As Byte, ByVal index As Integer) As Long
        Return (CLng(data(index)) << 24) Or (CLng(data(index + 1)) << 16) Or (CLng(data(index + 2)) << 8) Or data(index + 3)
    End Function

End Class
