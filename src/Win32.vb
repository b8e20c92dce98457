Imports System.Runtime.InteropServices

Public Class Win32
    Public Const SND_SYNC As Integer = &H0 ' play synchronously (default) 
    Public Const SND_ASYNC As Integer = &H1 ' play asynchronously 
    Public Const SND_RESOURCE As Integer = &H40004 ' name is resource name or atom 
    Public Const SND_FILENAME As Integer = &H20000 ' name is file name 
    Public Const SND_ALIAS_ID As Integer = &H110000 ' name is WIN.INI [sounds] entry identifier 
    Public Const SND_MEMORY As Integer = &H4 ' name is a memory pointer entry 
    Public Const SND_NOWAIT As Integer = &H2000 ' don't wait if the driver is busy 
    Public Const SND_LOOP As Integer = &H8 ' loop repeatedly: SND_ASYNC only 
    Public Const SND_NODEFAULT As Integer = &H2 ' silence, if sound not found 
    Public Const SND_NOSTOP As Integer = &H10 ' don't stop sound: WIN95 only 
    ''' <summary>
    ''' This is the ANSI entry point, so the sound name bytes should end with a zero byte.
    ''' </summary>
    Public Declare Function sndPlaySoundA Lib "winmm.dll" (ByVal strSound() As Byte, ByVal usFlag As Integer) As Integer


    ''' <summary>
    ''' Field order and Short widths must match the native SYSTEMTIME layout; as a class it is
    ''' passed by reference.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Class SystemTime
        Public Year As Short
        Public Month As Short
        Public DayOfWeek As Short
        Public Day As Short
        Public Hour As Short
        Public Minute As Short
        Public Second As Short
        Public Milliseconds As Short
    End Class

    ''' <summary>
    ''' Windows reads the time as UTC, not local time; a zero return means failure.
    ''' </summary>
    <DllImport("Kernel32.dll")> _
    Public Shared Function SetSystemTime(<[In](), Out()> ByVal st As SystemTime) As Integer
    End Function
End Class
