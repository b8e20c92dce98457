Imports System.Threading

''' <summary>
''' The hourly chime and the alarm: briteRel.exe runs as a child process under Debian's faketime,
''' started five seconds before the time that matters, and the stand-in for sndPlaySoundA logs
''' each sound it is asked to play by its length.
''' </summary>
Public Class ChimeAlarmTests
    Implements IDisposable

    Private Const CHIME As String = "sndPlaySoundA 2044 bytes flags 0x2015"
    Private Const ALARM As String = "sndPlaySoundA 4044 bytes flags 0x2015"
    Private ReadOnly Log As String = IO.Path.GetTempFileName()
    Private Child As Process
    Private ReadOnly Started As New Stopwatch

    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' The faketime wrapper waits for its own child, the clock: that one is ended first.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("pkill", "-P " & Child.Id).WaitForExit()
        Child.WaitForExit(5000)
    End Sub

    Private Sub StartClock(ByVal hourlyChimes As Boolean, ByVal alarmOn As Boolean, ByVal alarmTime As String, ByVal fakeStart As String)
        Using k As Microsoft.Win32.RegistryKey = Setting()
            k.SetValue("HourlyChimes", hourlyChimes)
            k.SetValue("AlarmOn", alarmOn)
            k.SetValue("AlarmTime", alarmTime)
            k.SetValue("AlarmLength", 1)
            k.Flush()
        End Using
        Dim start As New ProcessStartInfo("faketime", "-f ""@" & Today.ToString("yyyy-MM-dd") & " " & fakeStart & """ mono briteRel.exe")
        start.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        start.UseShellExecute = False
        start.EnvironmentVariables("WIN32_STUB_LOG") = Log
        Child = Process.Start(start)
        Started.Start()
    End Sub

    ''' <summary>
    ''' The sounds logged by the time that many real seconds have passed since the start.
    ''' </summary>
    Private Function SoundsAt(ByVal seconds As Double) As String()
        Thread.Sleep(Math.Max(0, CInt(seconds * 1000 - Started.ElapsedMilliseconds)))
        Return LogLines(Log, "sndPlaySoundA")
    End Function

    <Fact>
    Public Sub ChimePlaysOnceAtFullHour()
        StartClock(hourlyChimes:=True, alarmOn:=False, alarmTime:="12:00:00", fakeStart:="09:59:55")
        Assert.Empty(SoundsAt(4))
        Assert.Equal({CHIME}, SoundsAt(9))
    End Sub

    <Fact>
    Public Sub AlarmRingsEverySecondFromItsMinuteUntilDoubleClicked()
        StartClock(hourlyChimes:=False, alarmOn:=True, alarmTime:="10:30:00", fakeStart:="10:29:55")
        Assert.Empty(SoundsAt(4))
        Dim rung As String() = SoundsAt(9)
        Assert.InRange(rung.Length, 3, 5)
        Assert.All(rung, Sub(l) Assert.Equal(ALARM, l))

        Dim centre As Point = Screen.PrimaryScreen.WorkingArea.Location + New Size(Screen.PrimaryScreen.WorkingArea.Width \ 2, Screen.PrimaryScreen.WorkingArea.Height \ 2)
        Process.Start("xdotool", "mousemove " & centre.X & " " & centre.Y & " click --repeat 2 --delay 80 1").WaitForExit()
        Dim silenced As Integer = SoundsAt(10.5).Length
        Assert.Equal(silenced, SoundsAt(13).Length)
    End Sub

    <Fact>
    Public Sub NothingPlaysWithAlarmAndChimesOff()
        StartClock(hourlyChimes:=False, alarmOn:=False, alarmTime:="11:00:00", fakeStart:="10:59:55")
        Assert.Empty(SoundsAt(9))
    End Sub
End Class
