''' <summary>
''' Dialog for clock-sync options: the OK button closes it with an OK result, and the silent option
''' can only be changed while auto-sync at startup is checked.
''' </summary>
Public Class SyncClockSetting
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The form's caller reads OK from ShowDialog instead of Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub chkSynchronizeSystemClockAutoSyncAtStartup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSynchronizeSystemClockAutoSyncAtStartup.CheckedChanged
        ' Unchecking auto-sync only disables the silent box; its checked state is kept.
        Me.chkSynchronizeSystemClockSilent.Enabled = Me.chkSynchronizeSystemClockAutoSyncAtStartup.Checked

    End Sub
End Class
