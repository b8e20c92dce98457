' Draws a round analog clock in a Windows Forms window and redraws it on each Timer1 tick. Each
' frame copies a cached face bitmap onto an off-screen bitmap, layers the date, the digital time,
' the alarm and chime icons and the hands over it, then copies the result to the form. ResizeClock
' handles every change of size, colour or settings: it derives the width from the height, clips
' the form to an ellipse, rebuilds the face bitmaps through DrawClockFace and refreshes menu
' states. Settings persist under a current-user registry key named after the product; they are
' loaded when the form loads and saved when it closes. The same drawing pass fires the hourly
' chime and the alarm sound, and clock synchronisation runs on at most one worker thread at a
' time.
Imports Microsoft.Win32
Imports System.Threading
Imports System.IO

''' <summary>
''' The form is its own startup object through Main. Menu handlers mostly change menu check states
''' or fields that the next redraw or ResizeClock reads.
''' </summary>
Public Class Clock
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Lower bound for Height when shrinking; SetupMenuItemsSetting disables the Smaller item once
    ''' Height is no longer above it.
    ''' </summary>
    Private Const SMALLEST_CLOCK_SIZE As Int32 = 70
    ''' <summary>
    ''' Lowest Opacity that ChangeTransparence allows; the menus call this transparence, but it is
    ''' the form's Opacity, so 0.05 is almost invisible.
    ''' </summary>
    Private Const LEAST_TRANSPARENCE As Double = 0.05R
    ''' <summary>
    ''' Reference height in pixels: GetSizebyRatio scales every drawing measure by Height divided by
    ''' this, and the size caption is a percentage of it.
    ''' </summary>
    Private Const DEFAULT_CLOCK_SIZE As Int32 = 100
    ''' <summary>
    ''' Opacity used on first start and by the reset item; 0.8 appears as 20% transparency in the
    ''' menu.
    ''' </summary>
    Private Const DefaultTransparence As Double = 0.8R

    ''' <summary>
    ''' Set when the alarm time is reached and cleared after AlarmTimeToStop passes or on a
    ''' double-click; while it is set, every redraw calls PlaySound with the alarm.
    ''' </summary>
    Private AlarmActivated As Boolean = False
    Private AlarmTimeToStop As DateTime
    ''' <summary>
    ''' Negated client coordinates of the last mouse press, added to the cursor position while
    ''' dragging.
    ''' </summary>
    Private MousePoint As Point

    ''' <summary>
    ''' OffScreenBmp receives each frame and OffScreenGraphics stays attached to it between redraws;
    ''' bmpClockFace holds the static face that starts every frame.
    ''' </summary>
    Private OffScreenBmp As Bitmap
    Private OffScreenGraphics As Graphics
    Private bmpBell As Bitmap
    Private bmpAlarm As Bitmap
    Private bmpClockFace As Bitmap
    ''' <summary>
    ''' WAV bytes decoded from the resources in Clock_Load and handed to PlaySound as in-memory
    ''' sounds.
    ''' </summary>
    Private HourlyChimesStream() As Byte
    Private AlarmStream() As Byte

    ''' <summary>
    ''' Read by DrawClockFace and SaveSetting; LoadSetting and the settings dialogs overwrite these
    ''' starting values.
    ''' </summary>
    Public DefaultClockFaceColor As Color = Color.FromArgb(0, 80, 255)
    ''' <summary>
    ''' DrawClockHands compares only Hour and Minute of this value; it starts at noon today.
    ''' </summary>
    Public DefaultAlarmTime As DateTime = Today.AddHours(12)
    ''' <summary>
    ''' Alarm duration in minutes.
    ''' </summary>
    Public DefaultAlarmLength As Integer = 1
    ''' <summary>
    ''' Clock sync worker; a new one is started only when this is Nothing or Stopped, so at most one
    ''' sync runs at a time.
    ''' </summary>
    Private MyThread As Thread

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for dialogs such as ColorDialog1; the
    ''' message loop runs until the form closes.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        Application.Run(New Clock)
    End Sub

#Region "Main procedures"
    Private Sub PlaySound(ByVal soundStream() As Byte)
        ' The flags request asynchronous playback of the byte array as an in-memory sound without
        ' cutting off a sound already playing, so repeated calls on each tick do not restart the
        ' alarm mid-play.
        Win32.sndPlaySoundA(soundStream, Win32.SND_ASYNC Or Win32.SND_MEMORY Or Win32.SND_NOSTOP Or Win32.SND_NOWAIT)
    End Sub

    Private Sub DrawClock()

        ' Clears any transform left by the last overlay so the face is drawn at the origin,
        ' covering the whole previous frame.
        OffScreenGraphics.ResetTransform()
        OffScreenGraphics.DrawImage(bmpClockFace, 0, 0)

        ' Each overlay resets and sets its own transform, so this order only decides what lies on
        ' top; the hands come last and cover the text and icons.
        DrawDate()
        DrawDigitsTime()
        DrawDailyAlarmChimesSign()
        DrawClockHands()

        ' Finally Create from our traced image
        Dim clockGraphics As Graphics = Me.CreateGraphics
        ' The finished frame reaches the form in one DrawImage rather than part by part, so no
        ' half-drawn state is shown.
        clockGraphics.DrawImage(OffScreenBmp, 0, 0)
        clockGraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Builds both bitmaps for the current size and colour: the face is drawn once into
    ''' bmpClockFace, then OffScreenGraphics is moved to a new OffScreenBmp that DrawClock draws
    ''' into. It must run after every change of Width, Height or DefaultClockFaceColor, which
    ''' ResizeClock ensures.
    ''' </summary>
    Private Sub DrawClockFace()
        ' The old bitmaps and graphics are disposed first because they are replaced below at the
        ' new size.
        CleanUp()

        '---------------------------------------------
        ' draw the clock face

        ' Create the background Image
        bmpClockFace = New Bitmap(Me.Width, Me.Height)
        OffScreenGraphics = Graphics.FromImage(bmpClockFace)
        OffScreenGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality


        ' Draw clock background and edge
        Dim ClockEdgePen As New Pen(Color.Black, GetSizebyRatio(3))
        Dim HourMarkPen As New Pen(Color.Black, GetSizebyRatio(2))
        Dim MinuteMarkPen As New Pen(Color.Black, GetSizebyRatio(1))
        ' Inset by one pixel on each side from the ellipse that ResizeClock sets as the form's
        ' region.
        Dim r As New Rectangle(1, 1, Width - 2, Height - 2)
        Dim brush As New Drawing2D.LinearGradientBrush(r, _
                            Color.White, _
                            DefaultClockFaceColor, _
                            Drawing2D.LinearGradientMode.ForwardDiagonal)

        ' The gradient runs from white at the top-left to DefaultClockFaceColor at the
        ' bottom-right.
        OffScreenGraphics.FillEllipse(brush, r)
        OffScreenGraphics.DrawEllipse(ClockEdgePen, r)

        '-------------------------------------------
        ' Draw calibration marks on the face of the clock

        ' Ok, this is a little tricky, I want to draw the marks on the
        ' rim of the clock, for this we translate to the center of the
        ' clock, then go to the top of the circle.
        ' the circle's radius will be (1/2)*(width ,height) whichever
        ' is smaller - better make sure it fits.
        OffScreenGraphics.TranslateTransform(Width \ 2, Height \ 2)

        ' the radius is width / 2, height/2 whichever is smaller
        Dim r1 As Integer = GetClockRadius() - GetSizebyRatio(3)
        ' back to the bigger pen for the vertical calibration marks
        For i As Integer = 0 To 59 ' 60 minutes per hour
            ' Each pass draws one tick pointing straight up from radius r1; the rotation at the
            ' end then turns the next tick 6 degrees clockwise, so 60 passes cover 360 degrees.
            Select Case i
                Case 0, 15, 30, 45 ' draw quadrant indicators
                    ' Quadrant marks at 12, 3, 6 and 9 o'clock are the longest, 7 scaled units,
                    ' drawn with the 3-wide edge pen; at Height 100, r1 is 50 - 3 = 47, so this
                    ' mark runs from y -47 to -40.
                    OffScreenGraphics.DrawLine(ClockEdgePen, 0, -r1, 0, -r1 + GetSizebyRatio(7))

                Case 5, 10, 20, 25, 35, 40, 50, 55 ' hour indicator
                    ' The other multiples of five mark the remaining hours with a 5-unit mark.
                    OffScreenGraphics.DrawLine(HourMarkPen, 0, -r1, 0, -r1 + GetSizebyRatio(5))

                Case Else ' small mark every minute
                    OffScreenGraphics.DrawLine(MinuteMarkPen, 0, -r1, 0, -r1 + GetSizebyRatio(3))
            End Select

            ' rotate 1/60 circle (best to do it at END of the for loop)
            OffScreenGraphics.RotateTransform(6)
        Next

        ' dispose of the drawing tools
        ClockEdgePen.Dispose()
        ClockEdgePen = Nothing
        HourMarkPen.Dispose()
        MinuteMarkPen.Dispose()

        brush.Dispose()
        brush = Nothing


        ' The finished face is copied into a fresh OffScreenBmp and OffScreenGraphics is rebound
        ' to it, which is the state DrawClock expects: graphics on the frame bitmap, face kept
        ' apart in bmpClockFace.
        OffScreenBmp = New Bitmap(Me.Width, Me.Height)
        ' The face's graphics is disposed before it is replaced, so only one Graphics stays open.
        OffScreenGraphics.Dispose()
        OffScreenGraphics = Graphics.FromImage(OffScreenBmp)

        OffScreenGraphics.DrawImage(bmpClockFace, 0, 0)
        OffScreenGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

    End Sub

    ''' <summary>
    ''' Text is laid out around the centre: the date 11 scaled units below it and the day name 23
    ''' below, each centred by shifting left by half its measured width.
    ''' </summary>
    Private Sub DrawDate()
        If cmenuClockFaceShowDate.Checked OrElse cmenuClockFaceShowDay.Checked Then
            OffScreenGraphics.ResetTransform()
            OffScreenGraphics.TranslateTransform(Width / 2, Height / 2)
            Dim stringSize As New SizeF
            ' The font size scales with the height; at Height 150 it is 7 * 1.5 = 10.5, which
            ' converts to 10.
            Dim textFont As Font = New Font("Arial", GetSizebyRatio(7), FontStyle.Bold)
            Dim mybrush As New SolidBrush(Color.Black)
            Dim Daystring, DateString As String

            If cmenuClockFaceShowDate.Checked Then
                DateString = Now.ToString("MMM dd, yyyy").Trim()
                stringSize = OffScreenGraphics.MeasureString(DateString, textFont)
                ' A date measuring 60 pixels wide starts at x = -30, so it is centred on the
                ' clock's vertical axis.
                OffScreenGraphics.DrawString(DateString, textFont, mybrush, 0 - stringSize.ToSize().Width \ 2, GetSizebyRatio(11))
            End If

            If cmenuClockFaceShowDay.Checked Then
                Daystring = Now.ToString("ddd").Trim()
                stringSize = OffScreenGraphics.MeasureString(Daystring, textFont)
                OffScreenGraphics.DrawString(Daystring, textFont, mybrush, 0 - stringSize.ToSize().Width \ 2, GetSizebyRatio(23))
            End If

            mybrush.Dispose()
            mybrush = Nothing
            textFont.Dispose()
            textFont = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Draws the 24-hour time 34 scaled units above the centre, with the same font and centring as
    ''' DrawDate.
    ''' </summary>
    Private Sub DrawDigitsTime()
        If cmenuShow24HoursDigitsTime.Checked Then
            OffScreenGraphics.ResetTransform()
            OffScreenGraphics.TranslateTransform(Width \ 2, Height \ 2)

            Dim stringSize As New SizeF
            Dim textFont As Font = New Font("Arial", GetSizebyRatio(7), FontStyle.Bold)
            Dim mybrush As New SolidBrush(Color.Black)
            Dim digitsTimeString As String

            digitsTimeString = Now.ToString("HH:mm:ss").Trim
            stringSize = OffScreenGraphics.MeasureString(digitsTimeString, textFont)
            OffScreenGraphics.DrawString(digitsTimeString, textFont, mybrush, 0 - stringSize.ToSize().Width \ 2, GetSizebyRatio(-34))

            mybrush.Dispose()
            mybrush = Nothing
            textFont.Dispose()
            textFont = Nothing

        End If
    End Sub

    ''' <summary>
    ''' The alarm icon sits left of and below the centre at (-18, 25) and the bell to the right at
    ''' (13, 25), both 7 scaled units square; each follows its menu item's check state on every
    ''' redraw.
    ''' </summary>
    Private Sub DrawDailyAlarmChimesSign()

        If cmenuAlarmChimesOn.Checked Then
            OffScreenGraphics.ResetTransform()
            OffScreenGraphics.TranslateTransform(Width \ 2, Height \ 2)
            OffScreenGraphics.DrawImage(bmpAlarm, _
                            GetSizebyRatio(-18), _
                            GetSizebyRatio(25), _
                            GetSizebyRatio(7), _
                            GetSizebyRatio(7))
        End If

        If cmenuAlarmChimesHourlyChimes.Checked Then
            OffScreenGraphics.ResetTransform()
            OffScreenGraphics.TranslateTransform(Width \ 2, Height \ 2)
            OffScreenGraphics.DrawImage(bmpBell, _
                                        GetSizebyRatio(13), _
                                        GetSizebyRatio(25), _
                                        GetSizebyRatio(7), _
                                        GetSizebyRatio(7))
        End If
    End Sub

    ''' <summary>
    ''' Draws the three hands and also runs the sound logic, because it executes once per redraw
    ''' with the current time already split into hour, minute and second.
    ''' </summary>
    Private Sub DrawClockHands()
        ' find the smaller of the width and height (and use it
        ' as the hand length) - we want it to fit fully inside the clock
        Dim handLength As Integer = GetClockRadius() * 0.77
        ' Read once so all three hands and the sound checks use the same instant.
        Dim d As DateTime = Now
        Dim second, minute, hour As Integer

        second = d.Second
        minute = d.Minute
        hour = d.Hour

        OffScreenGraphics.ResetTransform()
        OffScreenGraphics.TranslateTransform(Width \ 2, Height \ 2)

        ' draw hour hand; plus (minutes/2) to make it keep moving a bit at a time
        ' not just jumping on the hour
        OffScreenGraphics.RotateTransform(hour * 30 + (minute \ 2))
        ' The hour hand is 60% of handLength, which is 77% of the radius, and it has a tail 6
        ' scaled units past the centre.
        Dim l As Integer = handLength * 0.6
        Dim handPen As New Pen(Color.Black, GetSizebyRatio(5))
        OffScreenGraphics.DrawLine(handPen, 0, -l, 0, GetSizebyRatio(6))
        handPen.Dispose()

        ' draw minute hand;  add  (secs/12) to make it keep moving
        OffScreenGraphics.RotateTransform(minute * 6 + (second \ 12) - (hour * 30 + (minute \ 2)))
        ' RotateTransform adds to the current rotation, so each later hand turns by its own angle
        ' minus the previous one. At 3:40:30 the hour hand is at 3*30 + 40\2 = 110 degrees and the
        ' minute hand at 40*6 + 30\12 = 242, so the turn just applied is 242 - 110 = 132.
        l = handLength * 0.9
        handPen = New Pen(Color.Black, GetSizebyRatio(3))
        OffScreenGraphics.DrawLine(handPen, 0, -l, 0, GetSizebyRatio(6))
        handPen.Dispose()

        ' draw second hand (always rotates one at a time)
        OffScreenGraphics.RotateTransform(second * 6 - (minute * 6 + (second \ 12)))
        ' In the same example the second hand belongs at 30*6 = 180 degrees, so the turn before
        ' this line is 180 - 242 = -62. Hours 13 to 23 give angles past 360, which land at the
        ' same positions.
        handPen = New Pen(Color.Red, GetSizebyRatio(1))
        OffScreenGraphics.DrawLine(handPen, 0, -handLength, 0, GetSizebyRatio(10))
        handPen.Dispose()

        ' put a dot in the middle of the clock
        OffScreenGraphics.FillEllipse(Brushes.Red, GetSizebyRatio(-3), GetSizebyRatio(-3), GetSizebyRatio(6), GetSizebyRatio(6))


        'Timer chimes
        If cmenuAlarmChimesHourlyChimes.Checked AndAlso minute = 0 AndAlso second = 0 Then
            ' The condition holds for any redraw in the first second of an hour, so the chime
            ' plays once for each such redraw.
            PlaySound(HourlyChimesStream)
        End If

        'Alarm chimes
        If cmenuAlarmChimesOn.Checked AndAlso _
          (Not AlarmActivated) AndAlso _
          DefaultAlarmTime.Hour = hour AndAlso _
          DefaultAlarmTime.Minute = minute AndAlso _
          second = 0 Then

            ' Triggering needs the alarm's hour and minute, second 0 and no alarm already running.
            ' The stop time counts from now: an alarm at 07:30 with length 1 replays until
            ' 07:31:00.
            AlarmActivated = True
            AlarmTimeToStop = Now.AddMinutes(DefaultAlarmLength)
        End If

        If AlarmActivated Then
            If Now <= AlarmTimeToStop Then
                ' Each redraw before the stop time calls PlaySound again.
                PlaySound(AlarmStream)
            Else
                ' Past the stop time the flag is cleared, so the next matching time can trigger
                ' the alarm again.
                AlarmActivated = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scales a measure given for a 100-pixel clock to the current Height. Height /
    ''' DEFAULT_CLOCK_SIZE is floating-point, and the product converts back to Integer with banker's
    ''' rounding: at Height 150, value 3 gives 4.5, which becomes 4. Negative values give offsets
    ''' above or left of the centre.
    ''' </summary>
    Private Function GetSizebyRatio(ByVal value As Integer) As Integer
        Return value * (Height / DEFAULT_CLOCK_SIZE)
    End Function

    ''' <summary>
    ''' Changes Height by increaseBy, where 0 means reset to the default. It then derives Width,
    ''' reshapes the form, rebuilds the face and menu states, and moves the form back into the
    ''' primary working area. Pass ignoreSizeChanges True to keep a Height that was already set.
    ''' </summary>
    Private Sub ResizeClock(Optional ByVal increaseBy As Integer = 0, Optional ByVal ignoreSizeChanges As Boolean = False)

        If Not ignoreSizeChanges Then

            Select Case increaseBy

                Case 0
                    Height = DEFAULT_CLOCK_SIZE ' default

                Case Is < 0 ' smaller
                    ' Shrinking stops at SMALLEST_CLOCK_SIZE: from 75, a step of -10 would give
                    ' 65, so Height becomes 70.
                    If Height + increaseBy < SMALLEST_CLOCK_SIZE Then
                        Height = SMALLEST_CLOCK_SIZE
                    Else
                        Height += increaseBy

                    End If


                Case Is > 0 ' bigger
                    ' Growing stops at the height of the primary screen's working area.
                    If Height + increaseBy > Screen.PrimaryScreen.WorkingArea.Height Then
                        Height = Screen.PrimaryScreen.WorkingArea.Height

                    Else
                        Height += increaseBy

                    End If
            End Select

        End If

        '------------------------------------------------------------
        ' now calculate the width as it should be
        Dim clockGraphics As Graphics = Me.CreateGraphics
        ' Width is Height scaled by the ratio of horizontal to vertical DPI, so with equal DPI the
        ' form is square and the ellipse below is a circle.
        Dim dpiRatio As Single = clockGraphics.DpiX / clockGraphics.DpiY
        clockGraphics.Dispose()
        Width = Height * dpiRatio

        '------------------------------------------------------------
        ' And the clock shape to the graphics path

        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        ' Setting Region clips the form and its mouse hit area to the ellipse, which makes the
        ' window round.
        gp.AddEllipse(0, 0, Width, Height)
        Region = New Region(gp)

        ' Must follow the Width assignment, since DrawClockFace sizes its bitmaps from Width and
        ' Height.
        DrawClockFace()
        SetupMenuItemsSetting()

        ' Clamping comes after the resize because a bigger clock can push its bottom or right edge
        ' past the working area.
        Select Case Top
            Case Is < 0
                Top = 0
            Case Is > Screen.PrimaryScreen.WorkingArea.Height - Height
                Top = Screen.PrimaryScreen.WorkingArea.Height - Height
        End Select

        Select Case Left
            Case Is < 0
                Left = 0
            Case Is > Screen.PrimaryScreen.WorkingArea.Width - Width
                Left = Screen.PrimaryScreen.WorkingArea.Width - Width
        End Select

    End Sub

    ''' <summary>
    ''' Changes Opacity by a percentage step, where 0 means reset to DefaultTransparence, and clamps
    ''' the result between LEAST_TRANSPARENCE and 1. The / operator keeps the fraction: -5 becomes
    ''' -0.05, so 0.8 goes to 0.75.
    ''' </summary>
    Private Sub ChangeTransparence(Optional ByVal IncreasePercentageBy As Integer = 0)

        Select Case IncreasePercentageBy / 100
            Case 0
                Opacity = DefaultTransparence ' 80% 

            Case Is < 0 ' More translucent
                ' A step that would go below LEAST_TRANSPARENCE snaps to it instead.
                If (IncreasePercentageBy / 100) + Opacity < LEAST_TRANSPARENCE Then
                    Opacity = LEAST_TRANSPARENCE
                Else
                    Opacity += IncreasePercentageBy / 100
                End If

            Case Is > 0 ' Less translucent
                If (IncreasePercentageBy / 100) + Opacity > 1 Then
                    Opacity = 1
                Else
                    Opacity += IncreasePercentageBy / 100
                End If

        End Select

        SetupMenuItemsSetting()

    End Sub

    ''' <summary>
    ''' Half of the smaller dimension by integer division: Width 101 and Height 100 give 50.
    ''' </summary>
    Private Function GetClockRadius() As Integer
        If Width > Height Then
            Return Height \ 2
        End If
        Return Width \ 2
    End Function
#End Region

#Region "Handle setting (Save,Load)"

    ''' <summary>
    ''' Disposes the face bitmap, off-screen graphics and frame bitmap when they exist. The fields
    ''' keep their references, so DrawClockFace has to replace them before DrawClock uses them
    ''' again.
    ''' </summary>
    Private Sub CleanUp()
        If Not bmpClockFace Is Nothing Then bmpClockFace.Dispose()
        If Not OffScreenGraphics Is Nothing Then OffScreenGraphics.Dispose()
        If Not OffScreenBmp Is Nothing Then OffScreenBmp.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the settings under HKCU\Software\&lt;product name&gt;\ApplicationSetting, creating
    ''' the product key and the subkey when they are missing. The value names must match those
    ''' LoadSetting reads.
    ''' </summary>
    Private Sub SaveSetting()

        Dim strAppName As String = Application.ProductName()
        Dim regKey As RegistryKey

        ' Opened for writing; when it is absent it is created under Software below.
        regKey = Registry.CurrentUser.OpenSubKey("Software\" & strAppName, True)
        If regKey Is Nothing Then
            Dim softwareKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
            regKey = softwareKey.CreateSubKey(strAppName)
            softwareKey.Close()
        End If

        If Not regKey Is Nothing Then
            Dim appKey As RegistryKey = regKey
            ' CreateSubKey also opens an existing subkey, so the first save and later saves take
            ' the same path.
            regKey = appKey.CreateSubKey("ApplicationSetting")
            appKey.Close()

            If Not regKey Is Nothing Then
                With regKey
                    .SetValue("ClockTop", Top)
                    .SetValue("ClockLeft", Left)
                    .SetValue("ClockSize", Height)
                    .SetValue("ClockFaceColor", DefaultClockFaceColor.ToArgb())
                    .SetValue("ClockTransparence", Opacity)
                    .SetValue("ShowDate", cmenuClockFaceShowDate.Checked)
                    .SetValue("ShowDay", cmenuClockFaceShowDay.Checked)
                    .SetValue("HourlyChimes", cmenuAlarmChimesHourlyChimes.Checked)
                    .SetValue("AlarmOn", cmenuAlarmChimesOn.Checked)
                    .SetValue("ShowDigitsTime", cmenuShow24HoursDigitsTime.Checked)
                    ' Only the time of day is stored; LoadSetting parses it back into a DateTime.
                    .SetValue("AlarmTime", DefaultAlarmTime.TimeOfDay)
                    .SetValue("AlarmLength", DefaultAlarmLength)
                    .SetValue("SyncClockOnStartup", cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked)
                    .SetValue("silentSyncOnStartup", cmenuSynchronizeSystemClocksilent.Checked)
                End With
                regKey.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the stored settings, or first-start defaults when no ApplicationSetting key exists.
    ''' It may then start a clock sync, shows the Run-key entry in the startup menu item and
    ''' refreshes menu states.
    ''' </summary>
    Private Sub LoadSetting()

        Dim strAppName As String = Application.ProductName()
        Dim regKey As RegistryKey
        Dim regKeyToStartWithWindows As RegistryKey

        ' Centred for the default size, which a first start sets; Height and Width are still the
        ' designer's here.
        Dim centralTop As Integer = Screen.PrimaryScreen.WorkingArea.Height \ 2 - DEFAULT_CLOCK_SIZE \ 2
        Dim centralLeft As Integer = Screen.PrimaryScreen.WorkingArea.Width \ 2 - DEFAULT_CLOCK_SIZE \ 2

        regKey = Registry.CurrentUser.OpenSubKey("Software\" & strAppName & "\ApplicationSetting")
        If regKey Is Nothing Then
            ' First start: default size, face built by ResizeClock, window centred, default
            ' opacity.
            Height = DEFAULT_CLOCK_SIZE
            ResizeClock(ignoreSizeChanges:=False)

            Top = centralTop
            Left = centralLeft
            ChangeTransparence()

        Else
            With regKey

                ' Each GetValue returns the given fallback when its value is missing, so a key
                ' with some values absent still loads.
                Height = .GetValue("ClockSize", DEFAULT_CLOCK_SIZE)
                Top = .GetValue("ClockTop", centralTop)
                Left = .GetValue("ClockLeft", centralLeft)
                Opacity = .GetValue("ClockTransparence", DefaultTransparence)
                ' The colour is stored as the 32-bit ARGB integer from ToArgb and rebuilt from it
                ' here.
                DefaultClockFaceColor = Color.FromArgb(.GetValue("ClockFaceColor", DefaultClockFaceColor.ToArgb()))
                cmenuClockFaceShowDate.Checked = .GetValue("ShowDate", cmenuClockFaceShowDate.Checked)
                cmenuClockFaceShowDay.Checked = .GetValue("ShowDay", cmenuClockFaceShowDay.Checked)
                cmenuAlarmChimesHourlyChimes.Checked = .GetValue("HourlyChimes", cmenuAlarmChimesHourlyChimes.Checked)
                cmenuAlarmChimesOn.Checked = .GetValue("AlarmOn", cmenuAlarmChimesOn.Checked)
                cmenuShow24HoursDigitsTime.Checked = .GetValue("ShowDigitsTime", cmenuShow24HoursDigitsTime.Checked)
                ' The stored time string parses to today's date at that time; DrawClockHands then
                ' uses only its Hour and Minute.
                DefaultAlarmTime = DateTime.Parse(.GetValue("AlarmTime", DefaultAlarmTime))
                DefaultAlarmLength = .GetValue("AlarmLength", DefaultAlarmLength)
                cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked = .GetValue("SyncClockOnStartup", False)
                cmenuSynchronizeSystemClocksilent.Checked = .GetValue("silentSyncOnStartup", False)

                ' A startup sync runs on the worker thread: the silent option picks the fully
                ' silent mode, otherwise the mode that is silent only when nothing changes.
                If cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked Then
                    If cmenuSynchronizeSystemClocksilent.Checked Then
                        SynchronizeSystemClockNowSilently()
                    Else
                        SynchronizeSystemClockNowSilentlyWhenNoChanges()
                    End If
                End If

                ' The silent option is enabled only while auto-sync is checked; the auto-sync
                ' click handler keeps the same rule.
                cmenuSynchronizeSystemClocksilent.Enabled = cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked

                ' A stored size taller than the current screen's working area is cut down to it
                ' before the resize.
                If Height > Screen.PrimaryScreen.WorkingArea.Height Then
                    Height = Screen.PrimaryScreen.WorkingArea.Height
                End If

                ' ignoreSizeChanges keeps the loaded Height and only recomputes Width, shape, face
                ' and position.
                ResizeClock(ignoreSizeChanges:=True)
            End With
            regKey.Close()
        End If

        regKeyToStartWithWindows = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        If Not regKeyToStartWithWindows Is Nothing Then
            ' The startup item is checked only when the Run value under the product name equals
            ' this executable's path; a missing value reads as an empty string.
            cmenuStartWithWindows.Checked = (CStr(regKeyToStartWithWindows.GetValue(Application.ProductName, "")) = Application.ExecutablePath)
            regKeyToStartWithWindows.Close()
        End If

        SetupMenuItemsSetting()

    End Sub

    ''' <summary>
    ''' Adds or removes the product's value under the current user's Run key. The menu item shows
    ''' the result only when the key could be opened.
    ''' </summary>
    Private Sub ToStartWithWindows(ByVal enable As Boolean)
        Dim regKeyToStartWithWindows As RegistryKey

        regKeyToStartWithWindows = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        If Not regKeyToStartWithWindows Is Nothing Then
            If enable Then
                regKeyToStartWithWindows.SetValue(Application.ProductName, Application.ExecutablePath)
            Else
                ' With False as the second argument, DeleteValue does nothing when the value is
                ' already absent.
                regKeyToStartWithWindows.DeleteValue(Application.ProductName, False)
            End If
            regKeyToStartWithWindows.Close()
            cmenuStartWithWindows.Checked = enable
        End If

    End Sub

    ''' <summary>
    ''' Enables or disables the size and transparency items at their limits and writes the current
    ''' percentages into the parent items' captions.
    ''' </summary>
    Private Sub SetupMenuItemsSetting()
        ' do not allow Increase further if user has reached the Clock's smallest size
        cmenuTransparenceMore.Enabled = Opacity > LEAST_TRANSPARENCE
        cmenuTransparenceLess.Enabled = Opacity < 1
        ' Compared in whole percents, so floating-point drift from repeated 0.05 steps still
        ' counts as the default.
        cmenuTransparenceReset.Enabled = CInt(Opacity * 100) <> CInt(DefaultTransparence * 100)
        ' The caption shows transparency as 1 - Opacity: at Opacity 0.8 it reads 20%.
        cmenuTransparence.Text = "&Transparance (" & CInt((1 - Opacity) * 100).ToString & "%)"

        cmenuClockSizeSmaller.Enabled = Height > SMALLEST_CLOCK_SIZE
        cmenuClockSizeBigger.Enabled = Height < Screen.PrimaryScreen.WorkingArea.Height
        ' Height 130 gives 130% in the caption below, and Height 100 disables Reset.
        cmenuClockSizeReset.Enabled = Height <> DEFAULT_CLOCK_SIZE
        ' The size is shown as a percentage of DEFAULT_CLOCK_SIZE.
        cmenuClockSize.Text = "&Size (" & CInt(Height / DEFAULT_CLOCK_SIZE * 100).ToString & "%)"

    End Sub

    ''' <summary>
    ''' Counts running processes named briteRel; a result above one means another copy is running
    ''' alongside this one.
    ''' </summary>
    Private Function HasMultipleInstances() As Boolean
        Return Process.GetProcessesByName("briteRel").Length > 1
    End Function

#End Region

#Region "Synchronize System Clock"

    ''' <summary>
    ''' Starts an announcing sync when no worker exists or the last one has Stopped; otherwise it
    ''' tells the user that a sync is already running.
    ''' </summary>
    Private Sub SynchronizeSystemClockNow()
        If MyThread Is Nothing Then
            MyThread = New Thread(AddressOf SynchronizeSystemClock)
            MyThread.Start()

        ElseIf MyThread.ThreadState = System.Threading.ThreadState.Stopped Then
            MyThread = New Thread(AddressOf SynchronizeSystemClock)
            MyThread.Start()

        Else
            MsgBox("Try to sync, please wait.")
        End If

    End Sub

    ''' <summary>
    ''' Uses the same thread rule as SynchronizeSystemClockNow, but a request during a running sync
    ''' is dropped without a message.
    ''' </summary>
    Private Sub SynchronizeSystemClockNowSilently()
        If MyThread Is Nothing Then
            MyThread = New Thread(AddressOf SynchronizeSystemClockSilently)
            MyThread.Start()
        ElseIf MyThread.ThreadState = System.Threading.ThreadState.Stopped Then
            MyThread = New Thread(AddressOf SynchronizeSystemClockSilently)
            MyThread.Start()
        End If
    End Sub

    Private Sub SynchronizeSystemClockNowSilentlyWhenNoChanges()
        If MyThread Is Nothing Then
            MyThread = New Thread(AddressOf SynchronizeSystemClockSilentlyWhenNoChanges)
            MyThread.Start()
        ElseIf MyThread.ThreadState = System.Threading.ThreadState.Stopped Then
            MyThread = New Thread(AddressOf SynchronizeSystemClockSilentlyWhenNoChanges)
            MyThread.Start()
        End If

    End Sub

    ''' <summary>
    ''' Thread entry points: each passes one SilentTypes mode to
    ''' InternetTimeServers.SynchronizeSystemClock.
    ''' </summary>
    Private Sub SynchronizeSystemClock()
        InternetTimeServers.SynchronizeSystemClock(InternetTimeServers.SilentTypes.Announce)
    End Sub

    Private Sub SynchronizeSystemClockSilently()
        InternetTimeServers.SynchronizeSystemClock(InternetTimeServers.SilentTypes.Silently)
    End Sub

    Private Sub SynchronizeSystemClockSilentlyWhenNoChanges()
        InternetTimeServers.SynchronizeSystemClock(InternetTimeServers.SilentTypes.SilentWhenNoChanges)
    End Sub

#End Region

#Region "Menu Item Events"

#Region "File Menu"

    Private Sub cmenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuExit.Click
        Me.Close()
    End Sub

#End Region

#Region "cmenuClockSize Menu"

    Private Sub cmenuClockSizeBigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuClockSizeBigger.Click
        ' Steps of 10 pixels; ResizeClock clamps at both limits.
        ResizeClock(increaseBy:=10)
    End Sub

    Private Sub cmenuClockSizeSmaller_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuClockSizeSmaller.Click
        ResizeClock(increaseBy:=-10)
    End Sub

    Private Sub cmenuClockSizeReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuClockSizeReset.Click
        ' With no arguments, increaseBy is 0, which resets Height to DEFAULT_CLOCK_SIZE.
        ResizeClock()
    End Sub

    Private Sub cmenuClockFaceChangeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuClockFaceChangeColor.Click
        ' The dialog opens on the current colour and its result is not checked; on cancel, Color
        ' keeps the value set here, so the face keeps its colour.
        ColorDialog1.Color = DefaultClockFaceColor
        ColorDialog1.ShowDialog()
        DefaultClockFaceColor = ColorDialog1.Color
        ' Rebuilds the face bitmap with the new gradient colour.
        ResizeClock(ignoreSizeChanges:=True)
    End Sub

#End Region

#Region "cmenuTransparence Menu"
    Private Sub cmenuTransparenceMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuTransparenceMore.Click
        ' More transparency means a lower Opacity, hence the negative step.
        ChangeTransparence(IncreasePercentageBy:=-5)
    End Sub

    Private Sub cmenuTransparenceLess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuTransparenceLess.Click
        ChangeTransparence(IncreasePercentageBy:=+5)
    End Sub

    Private Sub cmenuTransparenceReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuTransparenceReset.Click
        ChangeTransparence()
    End Sub
#End Region

#Region "cmenuClockFace Menu"

    Private Sub cmenuClockFaceShowDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuClockFaceShowDate.Click
        ' Flipping the check state is enough: DrawDate reads it on the next tick.
        cmenuClockFaceShowDate.Checked = Not cmenuClockFaceShowDate.Checked
    End Sub

    Private Sub cmenuClockFaceShowDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuClockFaceShowDay.Click
        cmenuClockFaceShowDay.Checked = Not cmenuClockFaceShowDay.Checked
    End Sub

#End Region

#Region "cmenuAlarmChimes Menu"

    Private Sub cmenuAlarmChimesHourlyChimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuAlarmChimesHourlyChimes.Click
        cmenuAlarmChimesHourlyChimes.Checked = Not cmenuAlarmChimesHourlyChimes.Checked
    End Sub

    Private Sub cmenuAlarmChimesOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuAlarmChimesOn.Click
        cmenuAlarmChimesOn.Checked = Not cmenuAlarmChimesOn.Checked
    End Sub

    ''' <summary>
    ''' Copies the alarm settings into the SetAlarm dialog and reads them back on OK; the dialog is
    ''' disposed either way.
    ''' </summary>
    Private Sub cmenuAlarmChimesSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuAlarmChimesSetting.Click

        Dim sa As New SetAlarm
        With sa
            .DateTimePicker1.Value = DefaultAlarmTime
            .NumericUpDown1.Value = DefaultAlarmLength
            .chkAlarmOn.Checked = cmenuAlarmChimesOn.Checked
            .chkHourlyChimesOn.Checked = cmenuAlarmChimesHourlyChimes.Checked

            If .ShowDialog = DialogResult.OK Then
                DefaultAlarmTime = .DateTimePicker1.Value
                ' NumericUpDown values are Decimal, hence the CInt.
                DefaultAlarmLength = CInt(.NumericUpDown1.Value)

                cmenuAlarmChimesOn.Checked = .chkAlarmOn.Checked
                cmenuAlarmChimesHourlyChimes.Checked = .chkHourlyChimesOn.Checked
                ResizeClock(ignoreSizeChanges:=True)
            End If

            .Dispose()
        End With

        sa = Nothing

    End Sub

#End Region

#Region "Help Menu"

    Private Sub cmenuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuAbout.Click
        Dim a As New About
        a.ShowDialog()
        a.Dispose()
        a = Nothing
    End Sub

#End Region

#Region "Setting"

#Region "Clock Face Setting"

    Private Sub cmenuShow24HoursDigitsTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuShow24HoursDigitsTime.Click
        cmenuShow24HoursDigitsTime.Checked = Not cmenuShow24HoursDigitsTime.Checked
    End Sub

    ''' <summary>
    ''' Passes the clock face options through SetClockFace. Transparency appears there as a
    ''' percentage and is turned back into Opacity on OK.
    ''' </summary>
    Private Sub cmenuClockFaceSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuClockFaceSetting.Click
        Dim sa As New SetClockFace
        With sa

            .chkShow24HoursDigitsTime.Checked = cmenuShow24HoursDigitsTime.Checked
            .chkShowDate.Checked = cmenuClockFaceShowDate.Checked
            .chkShowDay.Checked = cmenuClockFaceShowDay.Checked
            ' Load sets the size's real Maximum; until then it is the designer's 990.
            .updnClockSize.Maximum = Math.Max(.updnClockSize.Maximum, Height)
            ' Raising Maximum first keeps this assignment in range, since NumericUpDown throws
            ' when Value falls outside Minimum and Maximum.
            .updnClockSize.Value = Height
            .updnTransparence.Value = CInt((1 - Opacity) * 100)
            .lblClockFaceColor.BackColor = DefaultClockFaceColor
            .chkStartWithWindows.Checked = cmenuStartWithWindows.Checked

            If .ShowDialog() = DialogResult.OK Then
                cmenuShow24HoursDigitsTime.Checked = .chkShow24HoursDigitsTime.Checked
                cmenuClockFaceShowDate.Checked = .chkShowDate.Checked
                cmenuClockFaceShowDay.Checked = .chkShowDay.Checked
                Height = .updnClockSize.Value
                ' A transparency of 20 becomes Opacity (100 - 20) / 100 = 0.8.
                Opacity = CInt(100 - .updnTransparence.Value) / 100
                DefaultClockFaceColor = .lblClockFaceColor.BackColor
                ' Height was set directly above, so ResizeClock is told to keep it and only derive
                ' Width, shape and face.
                ResizeClock(ignoreSizeChanges:=True)
                ToStartWithWindows(.chkStartWithWindows.Checked)
            End If

            .Dispose()
        End With

        sa = Nothing
    End Sub

#End Region

#Region "cmenuSynchronizeSystemClock Menu"

    Private Sub cmenuSynchronizeSystemClockSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuSynchronizeSystemClockSetting.Click
        Dim sa As New SyncClockSetting
        With sa
            .chkSynchronizeSystemClockAutoSyncAtStartup.Checked = cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked
            .chkSynchronizeSystemClockSilent.Checked = cmenuSynchronizeSystemClocksilent.Checked
            ' The silent box's enabled state is copied in and back out, so the dialog keeps the
            ' auto-sync rule in both directions.
            .chkSynchronizeSystemClockSilent.Enabled = cmenuSynchronizeSystemClocksilent.Enabled


            If .ShowDialog() = DialogResult.OK Then
                cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked = .chkSynchronizeSystemClockAutoSyncAtStartup.Checked
                cmenuSynchronizeSystemClocksilent.Checked = .chkSynchronizeSystemClockSilent.Checked
                cmenuSynchronizeSystemClocksilent.Enabled = .chkSynchronizeSystemClockSilent.Enabled
            End If

            .Dispose()
        End With

        sa = Nothing
    End Sub

#End Region

#Region "Startup Menu"

    Private Sub cmenuStartWithWindows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuStartWithWindows.Click
        cmenuStartWithWindows.Checked = Not cmenuStartWithWindows.Checked
        ' The check state is flipped first so ToStartWithWindows receives the new state.
        ToStartWithWindows(cmenuStartWithWindows.Checked)
    End Sub

    Private Sub cmenuSynchronizeSystemClockAutoSyncAtStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuSynchronizeSystemClockAutoSyncAtStartup.Click
        cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked = Not cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked
        cmenuSynchronizeSystemClocksilent.Enabled = cmenuSynchronizeSystemClockAutoSyncAtStartup.Checked
    End Sub

    Private Sub cmenuSynchronizeSystemClockSyncNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuSynchronizeSystemClockSyncNow.Click
        SynchronizeSystemClockNow()
    End Sub

    Private Sub cmenuSynchronizeSystemClocksilent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmenuSynchronizeSystemClocksilent.Click
        cmenuSynchronizeSystemClocksilent.Checked = Not cmenuSynchronizeSystemClocksilent.Checked
    End Sub

#End Region

#End Region

#End Region

#Region "Clock's Events"
    ''' <summary>
    ''' Loads icons and sounds from the embedded resources, applies settings, then starts Timer1.
    ''' Ticks must not start before LoadSetting and ResizeClock have built the bitmaps that
    ''' DrawClock uses.
    ''' </summary>
    Private Sub Clock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmenuTransparenceReset.Text = "&Reset (" & ((1 - DefaultTransparence) * 100).ToString & "%)"

        Dim res As New System.Resources.ResourceManager("RaldeLor.briteRel.briteRel", Me.GetType().Assembly)

        bmpBell = New Bitmap(DirectCast(res.GetObject("BmpBell"), Drawing.Image))
        ' The top-left pixel's colour becomes transparent, which removes the icon's background.
        bmpBell.MakeTransparent(bmpBell.GetPixel(0, 0))

        bmpAlarm = New Bitmap(DirectCast(res.GetObject("BmpAlarm"), Drawing.Image))
        bmpAlarm.MakeTransparent(bmpAlarm.GetPixel(0, 0))

        ' The WAV data is stored as base64 strings and decoded into the byte arrays PlaySound
        ' expects.
        HourlyChimesStream = Convert.FromBase64String(res.GetString("WavChimes"))
        AlarmStream = Convert.FromBase64String(res.GetString("WavAlarm"))

        LoadSetting()
        ResizeClock(ignoreSizeChanges:=True)

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Releases the drawing objects, saves settings, then aborts a sync worker that is still
    ''' running.
    ''' </summary>
    Private Sub Clock_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        CleanUp()
        SaveSetting()

        If Not MyThread Is Nothing Then
            If MyThread.ThreadState = System.Threading.ThreadState.Running Then
                MyThread.Abort()

            End If
        End If

    End Sub

    Private Sub Clock_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        ' A double-click silences a running alarm; it triggers again only at the next matching
        ' hour and minute with second 0.
        AlarmActivated = False
    End Sub

    Private Sub Clock_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Stored negated so MouseMove can add it directly: a press at client point (30, 40) with
        ' the cursor at screen point (500, 300) places the form at (470, 260), so the form follows
        ' the cursor at the press offset.
        MousePoint = New Point(-e.X, -e.Y)
    End Sub

    Private Sub Clock_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim loc As Point = MousePosition
            loc.Offset(MousePoint.X, MousePoint.Y)
            Location = loc
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Every tick redraws the whole frame, and the chime and alarm checks run in the same pass,
        ' so their timing depends on Timer1's interval.
        DrawClock()
    End Sub

#End Region

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The help file is expected beside the executable; Process.Start opens it with the viewer
        ' associated with the file type.
        Dim ChmhelpFile As String = Application.StartupPath & "\briteRel.chm"
        If File.Exists(ChmhelpFile) Then
            System.Diagnostics.Process.Start(ChmhelpFile)
        Else
            MsgBox("Unable to locate help file ""briteRel.chm"".")
        End If

    End Sub

End Class
