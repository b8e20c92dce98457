Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The right-click menu and its dialogs, used through a Clock opened as Clock.Main opens it.
''' </summary>
Public Class ClockTests
    Implements IDisposable

    ''' <summary>
    ''' Read once when the test class is built, and used for the centred first position and for the
    ''' size caps that follow the working area.
    ''' </summary>
    Private ReadOnly WorkingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
    Private c As Clock

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no saved settings and
    ''' an empty StubLog, and a clock opens as at first start.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Some tests close the clock themselves or exit through the menu, so only a clock that is
        ' still open is closed here.
        If c IsNot Nothing AndAlso Not c.IsDisposed Then c.Close()
    End Sub

    ''' <summary>
    ''' The gradient ends in the face colour at the bottom right; of two points there a hand can
    ''' cover only one.
    ''' </summary>
    Private Function FaceShows(ByVal test As Func(Of Color, Boolean)) As Boolean
        ' ScreenPixel measures from the clock's top-left corner, so these points lie near the
        ' bottom right only while the clock keeps its 100-pixel default size.
        Return test(ScreenPixel(c, 78, 72)) OrElse test(ScreenPixel(c, 74, 80))
    End Function

    <Fact>
    Public Sub FirstStartOpensRoundTopmostClockCentredAndDrawsItsFace()
        c = OpenClock()
        Assert.Equal(New Size(100, 100), c.Size)
        ' The clock is 100 by 100, so centring puts its corner 50 pixels up and left of the
        ' middle; a 1920 by 1040 working area gives (910, 470).
        Assert.Equal(New Point(WorkingArea.Width \ 2 - 50, WorkingArea.Height \ 2 - 50), c.Location)
        Assert.True(c.TopMost)
        Assert.Equal(FormBorderStyle.None, c.FormBorderStyle)
        Assert.True(c.Region.IsVisible(50, 50))
        ' The clock is round: the corner point (3, 3) lies about 66 pixels from the centre (50,
        ' 50), which is outside the radius of 50.
        Assert.False(c.Region.IsVisible(3, 3))
        ' Waits longer than a second so the face has been drawn before the screen is read; the
        ' default face is blue.
        Pump(1200)
        Assert.True(FaceShows(Function(p) p.B > p.R + 60))
    End Sub

    <Fact>
    Public Sub DraggingWithLeftButtonKeepsGrabPointUnderCursor()
        c = OpenClock()
        Dim raise As Action(Of String, MouseButtons) =
            Sub(name, button) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, 1, 30, 40, 0)})
        Cursor.Position = New Point(500, 300)
        raise("OnMouseDown", MouseButtons.Left)
        raise("OnMouseMove", MouseButtons.Left)
        ' Grabbing at (30, 40) with the cursor at (500, 300) puts the corner at (500 − 30, 300 −
        ' 40) = (470, 260).
        Assert.Equal(New Point(470, 260), c.Location)
        Cursor.Position = New Point(600, 400)
        raise("OnMouseMove", MouseButtons.None)
        ' With no button held, the move is ignored even though the cursor has gone to (600, 400).
        Assert.Equal(New Point(470, 260), c.Location)
    End Sub

    <Fact>
    Public Sub SizeMenuStepsByTenAndResets()
        c = OpenClock()
        c.cmenuClockSizeBigger.PerformClick()
        Assert.Equal(New Size(110, 110), c.Size)
        c.cmenuClockSizeSmaller.PerformClick()
        c.cmenuClockSizeSmaller.PerformClick()
        Assert.Equal(90, c.Height)
        c.cmenuClockSizeReset.PerformClick()
        ' Each step is 10 pixels: 100 → 110, two steps down → 90, and Reset returns to the default
        ' of 100.
        Assert.Equal(100, c.Height)
    End Sub

    <Fact>
    Public Sub SizeStaysBetweenFloorAndWorkingAreaWithMenuEnabledAndCaptionedToMatch()
        c = OpenClock()
        Assert.False(c.cmenuClockSizeReset.Enabled)
        For i As Integer = 1 To 4
            c.cmenuClockSizeSmaller.PerformClick()
        Next
        ' Four steps down from 100 reach the floor of 70. The caption gives the size as a
        ' percentage of 100, with & marking the menu mnemonic.
        Assert.Equal(70, c.Height)
        Assert.False(c.cmenuClockSizeSmaller.Enabled)
        Assert.True(c.cmenuClockSizeReset.Enabled)
        Assert.Equal("&Size (70%)", c.cmenuClockSize.Text)

        c.Height = WorkingArea.Height - 5
        c.cmenuClockSizeBigger.PerformClick()
        ' The last step is capped at the working-area height, so it adds only 5 pixels, not 10.
        ' The clock is moved to the top so that it still fits.
        Assert.Equal(WorkingArea.Height, c.Height)
        Assert.False(c.cmenuClockSizeBigger.Enabled)
        Assert.True(c.cmenuClockSizeSmaller.Enabled)
        Assert.Equal(0, c.Top)
    End Sub

    <Fact>
    Public Sub TransparenceMenuStepsByFiveAndResets()
        c = OpenClock()
        ' The default transparence of 20% means an opacity of 0.8.
        Assert.Equal("&Reset (20%)", c.cmenuTransparenceReset.Text)
        c.cmenuTransparenceMore.PerformClick()
        ' The third argument is the number of decimal places compared. One step adds 5 points of
        ' transparence, 20% → 25%, so opacity becomes 0.75.
        Assert.Equal(0.75, c.Opacity, 3)
        Assert.Equal("&Transparance (25%)", c.cmenuTransparence.Text)
        c.cmenuTransparenceLess.PerformClick()
        c.cmenuTransparenceLess.PerformClick()
        ' Two steps back from 25% give 15%, so opacity is 0.85.
        Assert.Equal(0.85, c.Opacity, 3)
        c.cmenuTransparenceReset.PerformClick()
        Assert.Equal(0.8, c.Opacity, 3)
    End Sub

    <Fact>
    Public Sub OpacityStaysBetweenFloorAndOneWithMenuEnabledToMatch()
        c = OpenClock()
        Assert.False(c.cmenuTransparenceReset.Enabled)
        For i As Integer = 1 To 16
            c.cmenuTransparenceMore.PerformClick()
        Next
        ' Transparence stops at 95%: 20 + 15 × 5 = 95, and the sixteenth click leaves it there at
        ' opacity 0.05.
        Assert.Equal(0.05, c.Opacity, 3)
        Assert.False(c.cmenuTransparenceMore.Enabled)
        Assert.True(c.cmenuTransparenceReset.Enabled)
        Assert.Equal("&Transparance (95%)", c.cmenuTransparence.Text)
        For i As Integer = 1 To 20
            c.cmenuTransparenceLess.PerformClick()
        Next
        ' Nineteen steps of 5 bring 95% down to 0%, an opacity of 1.0. The last click changes
        ' nothing.
        Assert.Equal(1.0, c.Opacity, 3)
        Assert.False(c.cmenuTransparenceLess.Enabled)
        Assert.True(c.cmenuTransparenceMore.Enabled)
    End Sub

    <Fact>
    Public Sub ChangeColorRedrawsFaceInChosenColour()
        c = OpenClock()
        Using New Answerer(Sub(f)
                               c.ColorDialog1.Color = Color.Red
                               f.DialogResult = DialogResult.OK
                           End Sub)
            c.cmenuClockFaceChangeColor.PerformClick()
        End Using
        ' Colours are compared by ToArgb because Color equality also compares how the colour was
        ' named, not only its value.
        Assert.Equal(Color.Red.ToArgb(), c.DefaultClockFaceColor.ToArgb())
        Pump(1200)
        ' After a redraw, the same face points now read red instead of blue.
        Assert.True(FaceShows(Function(p) p.R > p.B + 60))
    End Sub

    <Fact>
    Public Sub CancelledColourDialogKeepsTheColour()
        c = OpenClock()
        c.DefaultClockFaceColor = Color.Green
        ' Cancelling must leave the colour that was set on the clock just before.
        Using New Answerer(Sub(f) f.DialogResult = DialogResult.Cancel)
            c.cmenuClockFaceChangeColor.PerformClick()
        End Using
        Assert.Equal(Color.Green.ToArgb(), c.DefaultClockFaceColor.ToArgb())
    End Sub

    <Fact>
    Public Sub FaceAndAlarmMenuItemsToggle()
        c = OpenClock()
        ' At first start all five items are checked, and each click flips Checked both ways.
        For Each item As MenuItem In {c.cmenuClockFaceShowDate, c.cmenuClockFaceShowDay, c.cmenuShow24HoursDigitsTime, c.cmenuAlarmChimesHourlyChimes, c.cmenuAlarmChimesOn}
            Assert.True(item.Checked)
            item.PerformClick()
            Assert.False(item.Checked)
            item.PerformClick()
            Assert.True(item.Checked)
        Next
    End Sub

    <Fact>
    Public Sub ClockFaceSettingOkAppliesAll()
        c = OpenClock()
        Dim shownSize As Decimal
        Using New Answerer(Sub(f)
                               Dim s As SetClockFace = DirectCast(f, SetClockFace)
                               ' Keeps the size the dialog opened with, before any control is
                               ' changed; a fresh clock shows 100.
                               shownSize = s.updnClockSize.Value
                               s.chkShowDate.Checked = False
                               s.chkShowDay.Checked = False
                               s.chkShow24HoursDigitsTime.Checked = False
                               s.updnClockSize.Value = 150
                               s.updnTransparence.Value = 30
                               s.lblClockFaceColor.BackColor = Color.Red
                               s.chkStartWithWindows.Checked = True
                               ' Button2 accepts the dialog. A transparence of 30 should give an
                               ' opacity of 0.7, and the label's BackColor carries the face
                               ' colour.
                               s.Button2.PerformClick()
                           End Sub)
            c.cmenuClockFaceSetting.PerformClick()
        End Using
        Assert.Equal(100D, shownSize)
        Assert.False(c.cmenuClockFaceShowDate.Checked Or c.cmenuClockFaceShowDay.Checked Or c.cmenuShow24HoursDigitsTime.Checked)
        Assert.Equal(New Size(150, 150), c.Size)
        Assert.Equal(0.7, c.Opacity, 3)
        Assert.Equal(Color.Red.ToArgb(), c.DefaultClockFaceColor.ToArgb())
        Assert.True(c.cmenuStartWithWindows.Checked)

        ' A clock grown past the designer's 990 on a taller screen opens the dialog at its Maximum.
        c.Height = 1000
        Using New Answerer(Sub(f)
                               shownSize = DirectCast(f, SetClockFace).updnClockSize.Value
                               DirectCast(f, SetClockFace).Button2.PerformClick()
                           End Sub)
            c.cmenuClockFaceSetting.PerformClick()
        End Using
        ' CInt rounds halves to even, so a working area 1045 high gives 104.5 → 104 → 1040, while
        ' 1046 gives 1050.
        Assert.Equal(CDec(CInt(WorkingArea.Height / 10) * 10), shownSize)
    End Sub

    <Fact>
    Public Sub AlarmSettingOkAppliesAll()
        c = OpenClock()
        Dim shownLength As Decimal
        Using New Answerer(Sub(f)
                               Dim s As SetAlarm = DirectCast(f, SetAlarm)
                               ' The alarm length the dialog shows on a fresh clock; it is 1 by
                               ' default.
                               shownLength = s.NumericUpDown1.Value
                               s.DateTimePicker1.Value = Today.AddHours(7.5)
                               s.NumericUpDown1.Value = 5
                               s.chkAlarmOn.Checked = False
                               s.chkHourlyChimesOn.Checked = False
                               ' Button1 accepts the alarm dialog.
                               s.Button1.PerformClick()
                           End Sub)
            c.cmenuAlarmChimesSetting.PerformClick()
        End Using
        Assert.Equal(1D, shownLength)
        ' Only the time of day is compared, so the date in the picker does not matter.
        Assert.Equal(New TimeSpan(7, 30, 0), c.DefaultAlarmTime.TimeOfDay)
        Assert.Equal(5, c.DefaultAlarmLength)
        Assert.False(c.cmenuAlarmChimesOn.Checked Or c.cmenuAlarmChimesHourlyChimes.Checked)
    End Sub

    <Fact>
    Public Sub StartWithWindowsWritesRunValueReadBackAtStartAndDeletesIt()
        c = OpenClock()
        c.cmenuStartWithWindows.PerformClick()
        ' The Run value is named briteRel and holds the executable path.
        Assert.Equal(Application.ExecutablePath, Registry.CurrentUser.OpenSubKey(RUN_KEY).GetValue("briteRel"))
        c.Close()
        c = OpenClock()
        ' The value written before Close is read back when the next clock starts, so the item
        ' opens checked.
        Assert.True(c.cmenuStartWithWindows.Checked)
        c.cmenuStartWithWindows.PerformClick()
        Assert.False(c.cmenuStartWithWindows.Checked)
        ' A second click removes the value, so GetValue finds nothing under that name.
        Assert.Null(Registry.CurrentUser.OpenSubKey(RUN_KEY).GetValue("briteRel"))
    End Sub

    <Fact>
    Public Sub SettingsSavedOnCloseAreRestoredAtNextStart()
        c = OpenClock()
        Setting().SetValue("TimeServers", "127.0.0.3")
        c.cmenuClockSizeBigger.PerformClick()
        c.cmenuTransparenceMore.PerformClick()
        c.DefaultClockFaceColor = Color.Red
        c.cmenuClockFaceShowDate.PerformClick()
        c.cmenuAlarmChimesOn.PerformClick()
        c.DefaultAlarmTime = Today.AddHours(6.25)
        c.DefaultAlarmLength = 3
        c.cmenuSynchronizeSystemClockAutoSyncAtStartup.PerformClick()
        c.cmenuSynchronizeSystemClocksilent.PerformClick()
        c.Location = New Point(10, 20)
        c.Close()

        c = OpenClock()
        ' Location and the one 10-pixel step up, 100 → 110, both come back from the saved
        ' settings.
        Assert.Equal(New Rectangle(10, 20, 110, 110), c.Bounds)
        Assert.Equal(0.75, c.Opacity, 3)
        Assert.Equal(Color.Red.ToArgb(), c.DefaultClockFaceColor.ToArgb())
        Assert.False(c.cmenuClockFaceShowDate.Checked)
        ' Show Day was never clicked, so it must come back checked. This shows that only the item
        ' that was clicked was saved as off.
        Assert.True(c.cmenuClockFaceShowDay.Checked)
        Assert.False(c.cmenuAlarmChimesOn.Checked)
        Assert.Equal(Today.AddHours(6.25), c.DefaultAlarmTime)
        Assert.Equal(3, c.DefaultAlarmLength)
        Assert.True(c.cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked And c.cmenuSynchronizeSystemClocksilent.Checked)
    End Sub

    <Fact>
    Public Sub StoredSizeAboveWorkingAreaIsCutDown()
        ' The stored size is larger than the screen allows; on opening it is cut to the
        ' working-area height.
        Setting().SetValue("ClockSize", WorkingArea.Height + 50)
        c = OpenClock()
        Assert.Equal(WorkingArea.Height, c.Height)
    End Sub

    <Fact>
    Public Sub AboutShowsProductNameAndVersion()
        c = OpenClock()
        Dim shown As String = Nothing
        Using New Answerer(Sub(f)
                               shown = DirectCast(f, About).Label1.Text
                               DirectCast(f, About).Button1.PerformClick()
                           End Sub)
            c.cmenuAbout.PerformClick()
        End Using
        ' About_Load writes the product name, a space and the product version into Label1.
        Assert.Equal("briteRel 1.0.0", shown)
    End Sub

    <Fact>
    Public Sub SyncNowSaysWhatHappenedAndAsksToWaitWhileRunning()
        c = OpenClock()
        ' The server list is read from the registry at each sync, so changing it after the clock
        ' has opened still takes effect.
        Setting().SetValue("TimeServers", "127.0.0.2")
        Using server As New SntpServer(TimeSpan.Zero, 1000), answers As New Answerer()
            c.cmenuSynchronizeSystemClockSyncNow.PerformClick()
            c.cmenuSynchronizeSystemClockSyncNow.PerformClick()
            ' The server waits a second before it answers. The second click therefore finds the
            ' first sync still running, so the wait message comes first. Then the zero offset
            ' yields the already-right message, so Sync Now reports even an unchanged clock.
            Assert.True(Pump(5000, Function() answers.Said.Count = 2))
            Assert.Equal({"Try to sync, please wait.", "The system clock is already right."}, answers.Said)
        End Using
    End Sub

    <Fact>
    Public Sub ExitClosesSavingSettingsAndStopsRunningSync()
        c = OpenClock()
        c.cmenuClockSizeBigger.PerformClick()
        Setting().SetValue("TimeServers", "127.0.0.2")
        Using server As New SntpServer(TimeSpan.Zero, 2000), answers As New Answerer()
            c.cmenuSynchronizeSystemClockSyncNow.PerformClick()
            ' Gives the sync time to start and send its request; the server then holds its answer
            ' for 2 seconds.
            Pump(300)
            c.cmenuExit.PerformClick()
            Assert.True(c.IsDisposed)
            Assert.Equal(110, Setting().GetValue("ClockSize"))
            Pump(3000)
            ' The wait runs past the server's answer, and no message box appears, so the sync
            ' stopped when the clock exited.
            Assert.Empty(answers.Said)
        End Using
    End Sub

    <Fact>
    Public Sub HelpFileStandsBesideProgramAsChm()
        Dim chm As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "briteRel.chm")
        ' Compiled HTML Help files begin with the four ASCII bytes ITSF.
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(chm), 0, 4))
    End Sub
End Class
