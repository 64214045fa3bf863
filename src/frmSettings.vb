Public Class frmSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkAutoLogin.Checked = Settings.AppSetting.Item("AutoLogin") <> "no"
        txtInterval.Text = Settings.AppSetting.Item("versioncheckinterval")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank interval turns version checks off; anything else must be a number of days.
        If Trim(txtInterval.Text) <> "" And Not IsNumeric(Trim(txtInterval.Text)) Then
            MsgBox("Please type the number of days between version checks, or leave it blank", MsgBoxStyle.Exclamation, "Calsatia")
            txtInterval.Focus()
            Exit Sub
        End If
        Settings.AppSetting.Item("AutoLogin") = IIf(chkAutoLogin.Checked, "yes", "no")
        Settings.AppSetting.Item("versioncheckinterval") = Trim(txtInterval.Text)
        Settings.SaveSettings()
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
