''' <summary>
''' These tests check how the add-in starts and how its login and settings behave, running it in the
''' host through a Session. Each test answers the add-in's dialogs through s.Ui.Answer handlers and
''' runs commands from the menu or the toolbar. It then checks the collected messages and the
''' settings read back by Settings.LoadSetting. Some tests first store settings with
''' Session.StoreSettings and open the Session with keepSettings:=True so those stored values are
''' used. The Service fixture is shared by all tests of the class.
''' </summary>
Public Class LoginTests
    Implements IClassFixture(Of Service)

    <Fact>
    Public Sub LoadingShowsTheMenuAndTheToolbar()
        Using s As New Session
            Assert.Equal({"Welcome Reports", "New Issue", "View Issue", "Quick Report", "Relogin", "Login", "Register", "Settings...", "About Calsatia Add-in..."},
                         s.Popup.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            ' Toolbar buttons are compared by tooltip, because each button's text is set from its
            ' tooltip too.
            Assert.Equal({"Welcome Reports", "New Issue", "View Issue", "Quick Report"},
                         s.Host.Dte.CommandBars("Calsatia Bar").Strip.Items.Cast(Of ToolStripItem).Select(Function(i) i.ToolTipText))
        End Using
    End Sub

    <Fact>
    Public Sub MenuShowsLoginBeforeAndReloginAfterLoggingIn()
        Using s As New Session
            s.QueryStatus()
            ' The fifth item, Relogin, is hidden before login. After login it shows, and the sixth
            ' and seventh items, Login and Register, are hidden. Availability comes from the
            ' Supported bit that QueryStatus returns.
            Assert.Equal({True, True, True, True, False, True, True, True, True}, s.Popup.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Available))
            s.Login()
            s.QueryStatus()
            Assert.Equal({True, True, True, True, True, False, False, True, True}, s.Popup.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Available))
        End Using
    End Sub

    <Fact>
    Public Sub LoginNamesEmptyFieldsRefusesAWrongPasswordAndSavesAGoodOne()
        Using s As New Session
            ' Each answer handles one showing of the login form, in turn. With nothing filled in,
            ' the form asks for the account; with only the account, for the username; then for the
            ' password. The wrong password gives "Login Failed", and the right one is followed by
            ' the question about keeping the login and then by success.
            s.Ui.Answer(Sub(f) Ui.Click(f, "btnLogin"))
            s.Ui.Answer(Sub(f)
                            Ui.Fill(f, "txtAcc", "acme")
                            Ui.Click(f, "btnLogin")
                        End Sub)
            s.Ui.Answer(Sub(f)
                            Ui.Fill(f, "txtUser", "alice")
                            Ui.Click(f, "btnLogin")
                        End Sub)
            s.AnswerLogin("acme", "alice", "wrong")
            s.AnswerLogin("acme", "alice", "alice-pass")
            s.Menu("Login")
            Assert.Equal({"Please type account name", "Please type username", "Please type password", "Login Failed",
                          "Would you like to use this login information next time you login to Calsatia?", "Logged in successfully"}, s.Ui.Messages)
            Assert.DoesNotContain("alice-pass", IO.File.ReadAllText(Settings.SettingsFile()))
            Settings.LoadSetting()
            ' The password must not appear as plain text in the settings file, yet it must load
            ' back as alice-pass.
            Assert.Equal({"acme", "alice", "alice-pass"}, {Settings.AppSetting("acc"), Settings.AppSetting("user"), Settings.AppSetting("pass")})
        End Using
    End Sub

    <Fact>
    Public Sub ReloginOffersTheUsersAccountsAndChangesTheCurrentOne()
        Using s As New Session
            s.Login()
            Assert.Equal("dd/MM/yyyy", s.Connect.DateFormat)
            Dim accounts() As Object = Nothing
            s.Ui.Answer(Sub(f)
                            Dim combo As ComboBox = Ui.Find(Of ComboBox)(f, "cboAccounts")
                            accounts = combo.Items.Cast(Of Object).ToArray()
                            combo.SelectedItem = "globex"
                            Ui.Click(f, "btnLogin")
                        End Sub)
            s.Menu("Relogin")
            Assert.Equal({"acme", "globex"}, accounts)
            Assert.Equal("Your current account has been changed to globex", s.Ui.Messages.Last())
            Assert.Equal("globex", s.Connect.Acc)
            ' The date format follows the account: acme gives dd/MM/yyyy and globex gives
            ' MM/dd/yyyy.
            Assert.Equal("MM/dd/yyyy", s.Connect.DateFormat)

            ' The account shown is the session's, even where another is saved.
            Session.StoreSettings("acc", "acme", "user", "alice", "pass", "alice-pass")
            s.Ui.Answer(Sub(f) Ui.Click(f, "btnLogin"))
            s.Menu("Relogin")
            Assert.Equal("Relogged in successfully", s.Ui.Messages.Last())
            Assert.Equal("globex", s.Connect.Acc)
        End Using
    End Sub

    <Fact>
    Public Sub StoredCredentialsLogInOnTheFirstCommandUnlessTheyFailOrAutoLoginIsNo()
        ' There are three cases. With a good password and AutoLogin empty, the first command logs
        ' in without a dialog and opens Quick Report. A wrong password brings up frmLogin.
        ' AutoLogin "no" brings up frmLogin even though the password is right, and cancelling it
        ' means no tab opens.
        For Each stored As String() In {({"acme", "alice-pass", ""}), ({"acme", "wrong", ""}), ({"acme", "alice-pass", "no"})}
            Session.StoreSettings("acc", stored(0), "user", "alice", "pass", stored(1), "AutoLogin", stored(2))
            Using s As New Session(keepSettings:=True)
                Dim dialog As String = ""
                s.Ui.Answer(Sub(f)
                                dialog = f.Name
                                f.DialogResult = DialogResult.Cancel
                            End Sub)
                s.Toolbar("Quick Report")
                Dim loggedIn As Boolean = stored(1) = "alice-pass" AndAlso stored(2) = ""
                Assert.Equal(If(loggedIn, "", "frmLogin"), dialog)
                Assert.Equal(loggedIn, s.Host.ToolWindowTabs.TabPages.Cast(Of TabPage).Any(Function(p) p.Text = "Quick Report"))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub VersionCheckShowsTheNewVersionWhenTheIntervalHasPassed()
        ' The last check was 7 days ago and the interval is 7, so a gap equal to the interval
        ' already counts as due.
        Session.StoreSettings("acc", "acme", "user", "alice", "pass", "alice-pass", "versioncheckinterval", "7", "lastversioncheck", Today.AddDays(-7).ToShortDateString())
        Using s As New Session(keepSettings:=True)
            s.Toolbar("View Issue")
            Dim news As frmNewVersion = Application.OpenForms.OfType(Of frmNewVersion).Single()
            Assert.Equal("Version 1.10 VS2005 is available.", Ui.Find(Of Label)(news, "lblVersion").Text)
            Assert.Equal("http://www.bugtracker.example/download/addin.zip", Ui.Find(Of LinkLabel)(news, "lnkDownload").Text)
            Assert.StartsWith("Issues opened from a quick report", Ui.Find(Of TextBox)(news, "txtDetails").Text)
            Settings.LoadSetting()
            ' Running the check stores today's date, in the same short-date form, as the last
            ' check.
            Assert.Equal(Today.ToShortDateString(), Settings.AppSetting("lastversioncheck"))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsDialogSavesAutoLoginAndTheIntervalAndAboutShowsTheVersion()
        Using s As New Session
            s.Ui.Answer(Sub(f)
                            Ui.Find(Of CheckBox)(f, "chkAutoLogin").Checked = False
                            Ui.Fill(f, "txtInterval", "5")
                            Ui.Click(f, "btnOK")
                        End Sub)
            s.Menu("Settings...")
            Settings.LoadSetting()
            Assert.Equal({"no", "5"}, {Settings.AppSetting("AutoLogin"), Settings.AppSetting("versioncheckinterval")})
            Dim version As String = ""
            s.Ui.Answer(Sub(f)
                            version = Ui.Find(Of Label)(f, "lblVersion").Text
                            Ui.Click(f, "btnOK")
                        End Sub)
            s.Menu("About Calsatia Add-in...")
            ' The About box shows the add-in's own version, 1.02, not the 1.10 announced by the
            ' version check.
            Assert.Equal("Version 1.02 VS2005 beta", version)
        End Using
    End Sub

    <Fact>
    Public Sub VersionCheckRunsWhenNoCheckIsStoredAndNotAgainTheSameDay()
        Session.StoreSettings("acc", "acme", "user", "alice", "pass", "alice-pass", "versioncheckinterval", "7")
        Using s As New Session(keepSettings:=True)
            s.Toolbar("View Issue")
            Assert.Single(Application.OpenForms.OfType(Of frmNewVersion))
        End Using
        Using s As New Session(keepSettings:=True)
            s.Toolbar("View Issue")
            ' With no last check stored, the first session runs the check and stores today's date,
            ' so a second session on the same day shows no new-version form.
            Assert.Empty(Application.OpenForms.OfType(Of frmNewVersion))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsDialogRefusesAnIntervalThatIsNotANumberAndCancelKeepsTheSettings()
        Session.StoreSettings("versioncheckinterval", "3")
        Using s As New Session(keepSettings:=True)
            s.Ui.Answer(Sub(f)
                            Ui.Fill(f, "txtInterval", "weekly")
                            Ui.Click(f, "btnOK")
                            Ui.Click(f, "btnCancel")
                        End Sub)
            ' "weekly" is refused with a message and the dialog stays open, so the same handler
            ' can still click Cancel.
            s.Menu("Settings...")
            Assert.Equal("Please type the number of days between version checks, or leave it blank", s.Ui.Messages.Single())
            Settings.LoadSetting()
            ' Cancel leaves the stored interval of 3 as it was.
            Assert.Equal("3", Settings.AppSetting("versioncheckinterval"))
        End Using
    End Sub
End Class
