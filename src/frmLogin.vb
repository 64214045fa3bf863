Imports SynoNix.Calsatia
Imports System.Windows.Forms
Public Class frmLogin
    Inherits System.Windows.Forms.Form

    Dim BTService As BugTrackingWse
    Dim objConnect As Connect
    Dim Mode As LoginMode

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Calls the designer constructor first so the controls exist before chkSavePass is touched. In
    ''' Relogin mode the save-password box is hidden; in any other mode it starts checked.
    ''' </summary>
    Public Sub New(ByVal BTService As BugTrackingWse, ByVal objConnect As Connect, ByVal Mode As LoginMode)
        Me.New()
        Me.BTService = BTService
        Me.objConnect = objConnect
        Me.Mode = Mode
        If Mode = LoginMode.Relogin Then
            chkSavePass.Visible = False
        Else
            chkSavePass.Checked = True
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            If Mode = LoginMode.Relogin Then
                ' Relogin fills the drop-down from the service and selects the current account.
                ' txtAcc still gets the value but is hidden, because btnLogin_Click reads the
                ' account only from txtAcc.
                cboAccounts.Items.AddRange(BTService.GetAccountsList)
                cboAccounts.SelectedItem = objConnect.Acc
                txtAcc.Text = objConnect.Acc
                txtAcc.Visible = False
                cboAccounts.Visible = True
            Else
                txtAcc.Text = Settings.AppSetting.Item("acc")
            End If

            ' User and password are prefilled from the saved settings in every mode, including
            ' Relogin.
            txtUser.Text = Settings.AppSetting.Item("user")
            txtPass.Text = Settings.AppSetting.Item("pass")
            txtAcc.Select()
            Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' Trim is used only for the emptiness checks; the untrimmed text is what gets sent and
        ' saved.
        If Trim(txtAcc.Text) = "" Then
            MsgBox("Please type account name", MsgBoxStyle.Exclamation, "Calsatia")
            txtAcc.Focus()
            Exit Sub
        End If
        If Trim(txtUser.Text) = "" Then
            MsgBox("Please type username", MsgBoxStyle.Exclamation, "Calsatia")
            txtUser.Focus()
            Exit Sub
        End If
        If Trim(txtPass.Text) = "" Then
            MsgBox("Please type password", MsgBoxStyle.Exclamation, "Calsatia")
            txtPass.Focus()
            Exit Sub
        End If
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Nothing is written to objConnect or the settings unless Utils.DoLogin returns True.
        ' Setting DialogResult closes a modal form once this handler returns; on failure the form
        ' stays open.
        If (Utils.DoLogin(BTService, txtAcc.Text, txtUser.Text, txtPass.Text, True)) Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Dim UpdateLoginInfo As Boolean, NewPass As String
            UpdateLoginInfo = True
            ' Unchanged login info is saved without asking. Changed info is saved only if the user
            ' answers Yes.
            If LoginInfoChanged() Then
                If MsgBox("Would you like to use this login information next time you login to Calsatia?", MsgBoxStyle.YesNo, "Calsatia") <> MsgBoxResult.Yes Then UpdateLoginInfo = False
            End If


            Select Case Mode
                Case LoginMode.Login
                    MsgBox("Logged in successfully", MsgBoxStyle.Information, "Calsatia")
                Case LoginMode.Relogin
                    ' This compares against objConnect before it is overwritten below, so the
                    ' order matters. An account change takes precedence over a user change, and
                    ' both comparisons here are case-sensitive.
                    If objConnect.Acc <> txtAcc.Text Then
                        MsgBox("Your current account has been changed to " + txtAcc.Text, MsgBoxStyle.Information, "Calsatia")
                    ElseIf objConnect.User <> txtUser.Text Then
                        MsgBox("Your current username has been changed to " + txtUser.Text, MsgBoxStyle.Information, "Calsatia")
                    Else
                        MsgBox("Relogged in successfully", MsgBoxStyle.Information, "Calsatia")
                    End If
            End Select

            objConnect.Acc = txtAcc.Text
            objConnect.User = txtUser.Text
            objConnect.Pass = txtPass.Text

            ' An empty NewPass clears the stored password. The password is kept when the box is
            ' checked, or in Relogin (where the box is hidden) when one was already saved.
            NewPass = ""
            If chkSavePass.Checked Then
                NewPass = txtPass.Text
            ElseIf Mode = LoginMode.Relogin Then
                If "" & Settings.AppSetting.Item("pass") <> "" Then
                    NewPass = txtPass.Text
                End If
            End If

            If UpdateLoginInfo Then Settings.UpdateLoginInfo(txtAcc.Text, txtUser.Text, NewPass)

        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Function LoginInfoChanged() As Boolean
        Dim res As Boolean
        ' The account and user are compared case-insensitively. Prefixing with "" & turns a
        ' missing setting (Nothing) into an empty string before ToLower.
        res = ("" & Settings.AppSetting.Item("acc")).ToLower <> ("" & txtAcc.Text.ToLower) Or ("" & Settings.AppSetting.Item("user")).ToLower <> txtUser.Text.ToLower

        ' The password counts as changed only when the box is checked and a non-empty stored
        ' password differs, compared case-sensitively. If nothing was stored before, this stays
        ' False, so saving it for the first time triggers no prompt.
        If Not res AndAlso chkSavePass.Checked Then
            res = "" & Settings.AppSetting.Item("pass") <> "" AndAlso Settings.AppSetting.Item("pass") <> txtPass.Text
        End If
        Return res
    End Function

    Private Sub txtAcc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAcc.KeyPress
        If e.KeyChar = vbCr Then
            txtUser.Focus()
        End If
    End Sub

    Private Sub txtUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser.KeyPress
        If e.KeyChar = vbCr Then
            txtPass.Focus()
        End If
    End Sub

    Private Sub txtPass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPass.KeyPress
        If e.KeyChar = vbCr Then
            ' Pressing Enter in the password box runs the same validation and login as the button.
            btnLogin_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lnkRegister_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRegister.LinkClicked
        System.Diagnostics.Process.Start("http://www.calsatia.com/Services/joinPage/joinPage.aspx")
    End Sub

    Private Sub cboAccounts_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAccounts.TextChanged
        ' This keeps txtAcc, the field the login reads, in step with the drop-down's selected or
        ' typed text.
        txtAcc.Text = cboAccounts.Text
    End Sub


End Class
