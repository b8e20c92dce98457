Partial Class Clock
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Clock))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.cmenuAbout = New System.Windows.Forms.MenuItem()
        Me.cmenuAlarmChimes = New System.Windows.Forms.MenuItem()
        Me.cmenuAlarmChimesSetting = New System.Windows.Forms.MenuItem()
        Me.cmenuAlarmChimesHourlyChimes = New System.Windows.Forms.MenuItem()
        Me.cmenuAlarmChimesOn = New System.Windows.Forms.MenuItem()
        Me.cmenuClockFace = New System.Windows.Forms.MenuItem()
        Me.cmenuClockFaceSetting = New System.Windows.Forms.MenuItem()
        Me.cmenuClockFaceChangeColor = New System.Windows.Forms.MenuItem()
        Me.cmenuClockFaceShowDate = New System.Windows.Forms.MenuItem()
        Me.cmenuClockFaceShowDay = New System.Windows.Forms.MenuItem()
        Me.cmenuShow24HoursDigitsTime = New System.Windows.Forms.MenuItem()
        Me.cmenuClockSize = New System.Windows.Forms.MenuItem()
        Me.cmenuClockSizeBigger = New System.Windows.Forms.MenuItem()
        Me.cmenuClockSizeSmaller = New System.Windows.Forms.MenuItem()
        Me.cmenuClockSizeReset = New System.Windows.Forms.MenuItem()
        Me.cmenuTransparence = New System.Windows.Forms.MenuItem()
        Me.cmenuTransparenceMore = New System.Windows.Forms.MenuItem()
        Me.cmenuTransparenceLess = New System.Windows.Forms.MenuItem()
        Me.cmenuTransparenceReset = New System.Windows.Forms.MenuItem()
        Me.cmenuSynchronizeSystemClock = New System.Windows.Forms.MenuItem()
        Me.cmenuSynchronizeSystemClockSetting = New System.Windows.Forms.MenuItem()
        Me.cmenuSynchronizeSystemClockSyncNow = New System.Windows.Forms.MenuItem()
        Me.cmenuSynchronizeSystemClockAutoSyncAtStartup = New System.Windows.Forms.MenuItem()
        Me.cmenuSynchronizeSystemClocksilent = New System.Windows.Forms.MenuItem()
        Me.cmenuStartWithWindows = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.cmenuExit = New System.Windows.Forms.MenuItem()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmenuAlarmChimes, Me.cmenuClockFace, Me.cmenuSynchronizeSystemClock, Me.cmenuStartWithWindows, Me.MenuItem2, Me.cmenuAbout, Me.MenuItem1, Me.MenuItem7, Me.cmenuExit})
        '
        'cmenuAbout
        '
        Me.cmenuAbout.Index = 5
        Me.cmenuAbout.Text = "&About briteRel..."
        '
        'cmenuAlarmChimes
        '
        Me.cmenuAlarmChimes.Index = 0
        Me.cmenuAlarmChimes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmenuAlarmChimesSetting, Me.cmenuAlarmChimesHourlyChimes, Me.cmenuAlarmChimesOn})
        Me.cmenuAlarmChimes.Text = "Alarm && &Chimes"
        '
        'cmenuAlarmChimesSetting
        '
        Me.cmenuAlarmChimesSetting.Index = 0
        Me.cmenuAlarmChimesSetting.Text = "&Setting..."
        '
        'cmenuAlarmChimesHourlyChimes
        '
        Me.cmenuAlarmChimesHourlyChimes.Checked = True
        Me.cmenuAlarmChimesHourlyChimes.Index = 1
        Me.cmenuAlarmChimesHourlyChimes.Text = "&Hourly Chimes"
        '
        'cmenuAlarmChimesOn
        '
        Me.cmenuAlarmChimesOn.Checked = True
        Me.cmenuAlarmChimesOn.Index = 2
        Me.cmenuAlarmChimesOn.Text = "&On"
        '
        'cmenuClockFace
        '
        Me.cmenuClockFace.Index = 1
        Me.cmenuClockFace.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmenuClockFaceSetting, Me.cmenuClockFaceChangeColor, Me.cmenuClockFaceShowDate, Me.cmenuClockFaceShowDay, Me.cmenuShow24HoursDigitsTime, Me.cmenuClockSize, Me.cmenuTransparence})
        Me.cmenuClockFace.Text = "Clock Se&tting"
        '
        'cmenuClockFaceSetting
        '
        Me.cmenuClockFaceSetting.Index = 0
        Me.cmenuClockFaceSetting.Text = "&Setting..."
        '
        'cmenuClockFaceChangeColor
        '
        Me.cmenuClockFaceChangeColor.Index = 1
        Me.cmenuClockFaceChangeColor.Text = "&Change Color..."
        '
        'cmenuClockFaceShowDate
        '
        Me.cmenuClockFaceShowDate.Checked = True
        Me.cmenuClockFaceShowDate.Index = 2
        Me.cmenuClockFaceShowDate.Text = "Show &Date"
        '
        'cmenuClockFaceShowDay
        '
        Me.cmenuClockFaceShowDay.Checked = True
        Me.cmenuClockFaceShowDay.Index = 3
        Me.cmenuClockFaceShowDay.Text = "Show Da&y"
        '
        'cmenuShow24HoursDigitsTime
        '
        Me.cmenuShow24HoursDigitsTime.Checked = True
        Me.cmenuShow24HoursDigitsTime.Index = 4
        Me.cmenuShow24HoursDigitsTime.Text = "Show 24 &Hours Digital Time"
        '
        'cmenuClockSize
        '
        Me.cmenuClockSize.Index = 5
        Me.cmenuClockSize.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmenuClockSizeBigger, Me.cmenuClockSizeSmaller, Me.cmenuClockSizeReset})
        Me.cmenuClockSize.Text = "Clock Si&ze"
        '
        'cmenuClockSizeBigger
        '
        Me.cmenuClockSizeBigger.Index = 0
        Me.cmenuClockSizeBigger.Text = "&Bigger"
        '
        'cmenuClockSizeSmaller
        '
        Me.cmenuClockSizeSmaller.Index = 1
        Me.cmenuClockSizeSmaller.Text = "&Smaller"
        '
        'cmenuClockSizeReset
        '
        Me.cmenuClockSizeReset.Index = 2
        Me.cmenuClockSizeReset.Text = "&Reset (100%)"
        '
        'cmenuTransparence
        '
        Me.cmenuTransparence.Index = 6
        Me.cmenuTransparence.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmenuTransparenceMore, Me.cmenuTransparenceLess, Me.cmenuTransparenceReset})
        Me.cmenuTransparence.Text = "&Transparence"
        '
        'cmenuTransparenceMore
        '
        Me.cmenuTransparenceMore.Index = 0
        Me.cmenuTransparenceMore.Text = "&More"
        '
        'cmenuTransparenceLess
        '
        Me.cmenuTransparenceLess.Index = 1
        Me.cmenuTransparenceLess.Text = "&Less"
        '
        'cmenuTransparenceReset
        '
        Me.cmenuTransparenceReset.Index = 2
        Me.cmenuTransparenceReset.Text = "&Reset (30%)"
        '
        'cmenuSynchronizeSystemClock
        '
        Me.cmenuSynchronizeSystemClock.Index = 2
        Me.cmenuSynchronizeSystemClock.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmenuSynchronizeSystemClockSetting, Me.cmenuSynchronizeSystemClockSyncNow, Me.cmenuSynchronizeSystemClockAutoSyncAtStartup, Me.cmenuSynchronizeSystemClocksilent})
        Me.cmenuSynchronizeSystemClock.Text = "S&ynchronize System Clock"
        '
        'cmenuSynchronizeSystemClockSetting
        '
        Me.cmenuSynchronizeSystemClockSetting.Index = 0
        Me.cmenuSynchronizeSystemClockSetting.Text = "&Setting..."
        '
        'cmenuSynchronizeSystemClockSyncNow
        '
        Me.cmenuSynchronizeSystemClockSyncNow.Index = 1
        Me.cmenuSynchronizeSystemClockSyncNow.Text = "S&ynchronize System Clock..."
        '
        'cmenuSynchronizeSystemClockAutoSyncAtStartup
        '
        Me.cmenuSynchronizeSystemClockAutoSyncAtStartup.Index = 2
        Me.cmenuSynchronizeSystemClockAutoSyncAtStartup.Text = "&Auto Sync at Startup"
        '
        'cmenuSynchronizeSystemClocksilent
        '
        Me.cmenuSynchronizeSystemClocksilent.Index = 3
        Me.cmenuSynchronizeSystemClocksilent.Text = "S&ilent when Auto-Sync"
        '
        'cmenuStartWithWindows
        '
        Me.cmenuStartWithWindows.Index = 3
        Me.cmenuStartWithWindows.Text = "&Start with Windows"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 7
        Me.MenuItem7.Text = "-"
        '
        'cmenuExit
        '
        Me.cmenuExit.Index = 8
        Me.cmenuExit.Text = "E&xit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "&Help..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'Clock
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(208, 184)
        Me.ContextMenu = Me.ContextMenu1
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Clock"
        Me.Opacity = 0.5R
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Alarm Clock"
        Me.TopMost = True

    End Sub

    Friend WithEvents cmenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuSynchronizeSystemClockSetting As System.Windows.Forms.MenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmenuSynchronizeSystemClocksilent As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockSize As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuSynchronizeSystemClockAutoSyncAtStartup As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuSynchronizeSystemClockSyncNow As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockSizeBigger As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuSynchronizeSystemClock As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuStartWithWindows As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockFaceSetting As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuShow24HoursDigitsTime As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockSizeSmaller As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockSizeReset As System.Windows.Forms.MenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmenuClockFaceChangeColor As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockFace As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuTransparence As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuTransparenceMore As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuTransparenceLess As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuTransparenceReset As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockFaceShowDate As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuClockFaceShowDay As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuAlarmChimesHourlyChimes As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuAlarmChimes As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuAlarmChimesOn As System.Windows.Forms.MenuItem
    Friend WithEvents cmenuAlarmChimesSetting As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
End Class
