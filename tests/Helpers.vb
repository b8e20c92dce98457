Imports System.Linq
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens clocks as Clock.Main does. Inside this host, Application.ProductName asked from
''' briteRel.exe's code is still briteRel; ExecutablePath is the host's.
''' </summary>
Friend Module Helpers
    Public Const RUN_KEY As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Public Const SETTING_KEY As String = "Software\briteRel\ApplicationSetting"
    Public ReadOnly StubLog As String = IO.Path.GetTempFileName()

    ''' <summary>
    ''' Forgets saved settings and the stand-in's log, and creates the Run key that Windows has.
    ''' </summary>
    Public Sub Reset()
        Registry.CurrentUser.DeleteSubKeyTree(SETTING_KEY, False)
        Registry.CurrentUser.CreateSubKey(RUN_KEY).Close()
        IO.File.WriteAllText(StubLog, "")
        Environment.SetEnvironmentVariable("WIN32_STUB_LOG", StubLog)
    End Sub

    Public Function Setting() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey(SETTING_KEY)
    End Function

    Public Function OpenClock() As Clock
        Dim c As New Clock
        c.Show()
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>
    ''' Runs the message loop until done says so or the time is up; returns done's last answer.
    ''' </summary>
    Public Function Pump(ByVal milliseconds As Integer, Optional ByVal done As Func(Of Boolean) = Nothing) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While watch.ElapsedMilliseconds < milliseconds
            If done IsNot Nothing AndAlso done() Then Return True
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return done IsNot Nothing AndAlso done()
    End Function

    Public Function LogLines(ByVal path As String, ByVal start As String) As String()
        Return IO.File.ReadAllLines(path).Where(Function(l) l.StartsWith(start)).ToArray()
    End Function

    ''' <summary>
    ''' The colour on screen at a point of the clock, as drawn by its last tick.
    ''' </summary>
    Public Function ScreenPixel(ByVal c As Clock, ByVal x As Integer, ByVal y As Integer) As Color
        Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(c.Left + x, c.Top + y, 0, 0, New Size(1, 1))
            Return bmp.GetPixel(0, 0)
        End Using
    End Function
End Module

''' <summary>
''' Answers every dialog or message box that opens while it lives, from a WinForms timer, on the
''' dialog's own thread; a message box gets OK and its text is kept in Said.
''' </summary>
Friend Class Answerer
    Implements IDisposable

    Public ReadOnly Said As New List(Of String)
    Private ReadOnly Answer As Action(Of Form)
    Private ReadOnly Answered As New HashSet(Of Form)
    Private WithEvents Ticker As New System.Windows.Forms.Timer With {.Interval = 200}

    Public Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        Me.Answer = answer
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If TypeOf f Is Clock OrElse Not Answered.Add(f) Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                SyncLock Said
                    Said.Add(CStr(text.GetValue(f)))
                End SyncLock
                f.Invoke(New MethodInvoker(Sub() f.DialogResult = DialogResult.OK))
            Else
                f.Invoke(New MethodInvoker(Sub() Answer(f)))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class

''' <summary>
''' An SNTP server on 127.0.0.2, whose time is this machine's UTC time plus Offset.
''' </summary>
Friend Class SntpServer
    Implements IDisposable

    Private ReadOnly Udp As New UdpClient(New IPEndPoint(IPAddress.Parse("127.0.0.2"), 123))

    Public Sub New(ByVal offset As TimeSpan, Optional ByVal delayMilliseconds As Integer = 0)
        Dim serving As New Thread(
            Sub()
                Try
                    Do
                        Dim client As IPEndPoint = Nothing
                        Udp.Receive(client)
                        Thread.Sleep(delayMilliseconds)
                        Dim seconds As Double = (DateTime.UtcNow.Add(offset) - New DateTime(1900, 1, 1)).TotalSeconds
                        Dim answer(47) As Byte
                        answer(0) = &H1C ' version 3, mode 4 (server)
                        Dim whole As UInteger = CUInt(Math.Floor(seconds))
                        Dim fraction As UInteger = CUInt(Math.Floor((seconds - whole) * 4294967295.0R))
                        BitConverter.GetBytes(whole).Reverse().ToArray().CopyTo(answer, 40)
                        BitConverter.GetBytes(fraction).Reverse().ToArray().CopyTo(answer, 44)
                        Udp.Send(answer, answer.Length, client)
                    Loop
                Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
                End Try
            End Sub)
        serving.IsBackground = True
        serving.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Udp.Close()
    End Sub
End Class
