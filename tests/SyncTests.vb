Imports System.Linq
Imports System.Globalization

''' <summary>
''' Synchronize System Clock against a test SNTP server on 127.0.0.2; the stand-in for
''' SetSystemTime logs the UTC time it is asked to set.
''' </summary>
Public Class SyncTests
    Implements IDisposable

    ''' <summary>
    ''' Only the tests that go through the menu open a clock; the others call SynchronizeSystemClock
    ''' directly.
    ''' </summary>
    Private c As Clock

    Public Sub New()
        Reset()
        Setting().SetValue("TimeServers", "127.0.0.2")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If c IsNot Nothing AndAlso Not c.IsDisposed Then c.Close()
    End Sub

    Private Function TimesSet() As DateTime()
        ' The prefix "SetSystemTime " is 14 characters long, and the rest of each line is the UTC
        ' time with milliseconds.
        Return LogLines(StubLog, "SetSystemTime ").Select(Function(l) DateTime.ParseExact(l.Substring(14), "yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture)).ToArray()
    End Function

    <Fact>
    Public Sub ServerAheadGetsItsUtcTimeSetAndSaidWhenChangesAreToBeSaid()
        Using server As New SntpServer(TimeSpan.FromMinutes(5)), answers As New Answerer()
            InternetTimeServers.SynchronizeSystemClock(InternetTimeServers.SilentTypes.SilentWhenNoChanges)
            ' A 5-minute offset is far above the 1-second threshold, so the clock is set, and
            ' SilentWhenNoChanges shows the message.
            Assert.StartsWith("The system clock was changed from ", Assert.Single(answers.Said))
        End Using
        ' The expected time is taken after the message box has been answered, so the time set lies
        ' slightly behind it. The window allows 3 seconds behind and 1 ahead.
        Assert.InRange((Assert.Single(TimesSet()) - DateTime.UtcNow.AddMinutes(5)).TotalSeconds, -3, 1)
    End Sub

    <Fact>
    Public Sub AgreeingServerOrNoServerSetsNothingAndSaysNothingUnlessAnnouncing()
        Using server As New SntpServer(TimeSpan.Zero), answers As New Answerer()
            InternetTimeServers.SynchronizeSystemClock(InternetTimeServers.SilentTypes.SilentWhenNoChanges)
            ' GetTimeServers splits on commas and trims each name, so the space is harmless.
            ' Neither address has a server, so each refuses or times out after 3 seconds, and both
            ' paths end in a SocketException.
            Setting().SetValue("TimeServers", "127.0.0.3, 127.0.0.4")
            InternetTimeServers.SynchronizeSystemClock(InternetTimeServers.SilentTypes.Silently)
            Assert.Empty(answers.Said)
            InternetTimeServers.SynchronizeSystemClock(InternetTimeServers.SilentTypes.Announce)
            Assert.Equal({"No internet time server answered."}, answers.Said)
        End Using
        Assert.Empty(TimesSet())
    End Sub

    <Fact>
    Public Sub SyncSettingOkCarriesBothBoxesIntoMenu()
        c = OpenClock()
        Using New Answerer(Sub(f)
                               Dim s As SyncClockSetting = DirectCast(f, SyncClockSetting)
                               s.chkSynchronizeSystemClockAutoSyncAtStartup.Checked = True
                               s.chkSynchronizeSystemClockSilent.Checked = True
                               s.Button1.PerformClick()
                           End Sub)
            c.cmenuSynchronizeSystemClockSetting.PerformClick()
        End Using
        Assert.True(c.cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked)
        ' With automatic sync on, the silent item is checked and also enabled.
        Assert.True(c.cmenuSynchronizeSystemClocksilent.Checked And c.cmenuSynchronizeSystemClocksilent.Enabled)
    End Sub

    <Fact>
    Public Sub AutoSyncAtStartupSyncsSilentlyAtNextStart()
        Setting().SetValue("SyncClockOnStartup", True)
        Setting().SetValue("silentSyncOnStartup", True)
        Using server As New SntpServer(TimeSpan.FromMinutes(-3)), answers As New Answerer()
            c = OpenClock()
            ' Opening the clock with both settings stored starts a sync against a server 3 minutes
            ' behind; this waits up to 5 seconds for one logged time.
            Assert.True(Pump(5000, Function() TimesSet().Length = 1))
            ' Gives the Answerer's 200-millisecond timer a few ticks to catch any message box that
            ' would have opened.
            Pump(500)
            Assert.Empty(answers.Said)
        End Using
    End Sub
End Class
