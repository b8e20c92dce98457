Public Class SetClockFace

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Seeding the dialog with the label's current color makes it open on that color; on Cancel
        ' it keeps this value, so the label is unchanged.
        ColorDialog1.Color = lblClockFaceColor.BackColor

        ColorDialog1.ShowDialog()

        lblClockFaceColor.BackColor = ColorDialog1.Color

    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Setting DialogResult makes the caller's ShowDialog return OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub SetClockFace_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The size limit is the working-area height rounded to tens: 1036 pixels gives 103.6,
        ' rounded to 104, so 1040.
        updnClockSize.Maximum = CInt(Screen.PrimaryScreen.WorkingArea.Height / 10) * 10

    End Sub

End Class
