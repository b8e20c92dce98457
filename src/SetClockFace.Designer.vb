Imports System.Resources

Partial Class SetClockFace
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents chkShow24HoursDigitsTime As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkStartWithWindows As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowDay As System.Windows.Forms.CheckBox
    Friend WithEvents updnClockSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblClockFaceColor As System.Windows.Forms.Label
    Friend WithEvents updnTransparence As System.Windows.Forms.NumericUpDown
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SetClockFace))
        Me.chkShowDate = New System.Windows.Forms.CheckBox
        Me.chkShowDay = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkStartWithWindows = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblClockFaceColor = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkShow24HoursDigitsTime = New System.Windows.Forms.CheckBox
        Me.updnTransparence = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.updnClockSize = New System.Windows.Forms.NumericUpDown
        Me.Button2 = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.GroupBox1.SuspendLayout()
        CType(Me.updnTransparence, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updnClockSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkShowDate
        '
        Me.chkShowDate.Location = New System.Drawing.Point(8, 24)
        Me.chkShowDate.Name = "chkShowDate"
        Me.chkShowDate.Size = New System.Drawing.Size(168, 16)
        Me.chkShowDate.TabIndex = 0
        Me.chkShowDate.Text = "Show Date"
        '
        'chkShowDay
        '
        Me.chkShowDay.Location = New System.Drawing.Point(8, 40)
        Me.chkShowDay.Name = "chkShowDay"
        Me.chkShowDay.Size = New System.Drawing.Size(168, 16)
        Me.chkShowDay.TabIndex = 1
        Me.chkShowDay.Text = "Show Day"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkStartWithWindows, Me.Label5, Me.Label4, Me.Button1, Me.lblClockFaceColor, Me.Label3, Me.chkShow24HoursDigitsTime, Me.updnTransparence, Me.Label2, Me.Label1, Me.chkShowDate, Me.chkShowDay, Me.updnClockSize})
        Me.GroupBox1.Location = New System.Drawing.Point(9, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(351, 104)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "&Clock Face Setting"
        '
        'chkStartWithWindows
        '
        Me.chkStartWithWindows.Location = New System.Drawing.Point(8, 80)
        Me.chkStartWithWindows.Name = "chkStartWithWindows"
        Me.chkStartWithWindows.Size = New System.Drawing.Size(168, 16)
        Me.chkStartWithWindows.TabIndex = 13
        Me.chkStartWithWindows.Text = "Start with Windows"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(312, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "%"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(312, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "%"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(320, 72)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "..."
        '
        'lblClockFaceColor
        '
        Me.lblClockFaceColor.BackColor = System.Drawing.Color.Red
        Me.lblClockFaceColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClockFaceColor.Location = New System.Drawing.Point(264, 72)
        Me.lblClockFaceColor.Name = "lblClockFaceColor"
        Me.lblClockFaceColor.Size = New System.Drawing.Size(48, 23)
        Me.lblClockFaceColor.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(184, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Color"
        '
        'chkShow24HoursDigitsTime
        '
        Me.chkShow24HoursDigitsTime.Location = New System.Drawing.Point(8, 56)
        Me.chkShow24HoursDigitsTime.Name = "chkShow24HoursDigitsTime"
        Me.chkShow24HoursDigitsTime.Size = New System.Drawing.Size(168, 16)
        Me.chkShow24HoursDigitsTime.TabIndex = 7
        Me.chkShow24HoursDigitsTime.Text = "Show 24 Hours Digital Time"
        '
        'updnTransparence
        '
        Me.updnTransparence.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updnTransparence.Location = New System.Drawing.Point(264, 48)
        Me.updnTransparence.Maximum = New Decimal(New Integer() {95, 0, 0, 0})
        Me.updnTransparence.Name = "updnTransparence"
        Me.updnTransparence.ReadOnly = True
        Me.updnTransparence.Size = New System.Drawing.Size(48, 20)
        Me.updnTransparence.TabIndex = 6
        Me.updnTransparence.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.updnTransparence.Value = New Decimal(New Integer() {95, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(184, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Transparence"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(184, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Size"
        '
        'updnClockSize
        '
        Me.updnClockSize.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.updnClockSize.Location = New System.Drawing.Point(264, 24)
        Me.updnClockSize.Maximum = New Decimal(New Integer() {990, 0, 0, 0})
        Me.updnClockSize.Minimum = New Decimal(New Integer() {70, 0, 0, 0})
        Me.updnClockSize.Name = "updnClockSize"
        Me.updnClockSize.ReadOnly = True
        Me.updnClockSize.Size = New System.Drawing.Size(48, 20)
        Me.updnClockSize.TabIndex = 3
        Me.updnClockSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.updnClockSize.Value = New Decimal(New Integer() {990, 0, 0, 0})
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(148, 128)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "&OK"
        '
        'SetClockFace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 168)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button2, Me.GroupBox1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetClockFace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clock Face Setting"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.updnTransparence, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updnClockSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
