Partial Class SyncClockSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SyncClockSetting))
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkSynchronizeSystemClockSilent = New System.Windows.Forms.CheckBox
        Me.chkSynchronizeSystemClockAutoSyncAtStartup = New System.Windows.Forms.CheckBox
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(75, 112)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "&OK"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSynchronizeSystemClockSilent, Me.chkSynchronizeSystemClockAutoSyncAtStartup})
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 88)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "S&ynchronize System Clock Setting"
        '
        'chkSynchronizeSystemClockSilent
        '
        Me.chkSynchronizeSystemClockSilent.Location = New System.Drawing.Point(32, 48)
        Me.chkSynchronizeSystemClockSilent.Name = "chkSynchronizeSystemClockSilent"
        Me.chkSynchronizeSystemClockSilent.Size = New System.Drawing.Size(152, 24)
        Me.chkSynchronizeSystemClockSilent.TabIndex = 1
        Me.chkSynchronizeSystemClockSilent.Text = "&Silent when Auto-Sync"
        '
        'chkSynchronizeSystemClockAutoSyncAtStartup
        '
        Me.chkSynchronizeSystemClockAutoSyncAtStartup.Location = New System.Drawing.Point(32, 24)
        Me.chkSynchronizeSystemClockAutoSyncAtStartup.Name = "chkSynchronizeSystemClockAutoSyncAtStartup"
        Me.chkSynchronizeSystemClockAutoSyncAtStartup.Size = New System.Drawing.Size(152, 24)
        Me.chkSynchronizeSystemClockAutoSyncAtStartup.TabIndex = 0
        Me.chkSynchronizeSystemClockAutoSyncAtStartup.Text = "&Auto Sync at Startup"
        '
        'SyncClockSetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(224, 150)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox2, Me.Button1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SyncClockSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sync Clock Setting"
        Me.TopMost = True
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkSynchronizeSystemClockAutoSyncAtStartup As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSynchronizeSystemClockSilent As System.Windows.Forms.CheckBox
End Class
