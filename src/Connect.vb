' Adds a bug-tracking web service to the Visual Studio IDE as an add-in. On connection it loads
' settings and rebuilds a toolbar of four image buttons. It builds the top-level menu only when
' that menu is not already on the main menu bar. The host routes the menu's named commands through
' QueryStatus and Exec, and toolbar clicks and menu commands reach the same click handlers. Each
' handler first passes LoginCheck, which may run a periodic version check, try a stored automatic
' login or show a login dialog, then hosts a user control in a tool window that shares the one
' service proxy. ConvertImage turns images into the COM picture type the command bars need.
Imports Extensibility
Imports EnvDTE
Imports EnvDTE80
Imports Microsoft.VisualStudio.CommandBars
Imports System.Resources
Imports Microsoft.Web.Services2.Security.X509

''' <summary>
''' The host creates this class and calls it through both interfaces. Per instance it keeps the
''' login flag, the cached date format and the one service proxy.
''' </summary>
Public Class Connect
    Implements IDTExtensibility2
    Implements IDTCommandTarget

    ''' <summary>
    ''' WithEvents keeps the Handles clauses on the click handlers wired; ShowToolBar assigns fresh
    ''' buttons to these fields on each connection, which moves the handlers to the new buttons.
    ''' </summary>
    Private WithEvents btnNewIssue As CommandBarButton
    Private WithEvents btnViewIssue As CommandBarButton
    Private WithEvents btnQuickReport As CommandBarButton
    Private WithEvents btnWelcome As CommandBarButton
    Private WithEvents btnSettings As CommandBarButton

    Public _applicationObject As DTE2
    ''' <summary>
    ''' Created once with the instance and passed to every login dialog, tool window and control, so
    ''' all of them use the same proxy that the login calls went through.
    ''' </summary>
    Dim BTService As New Calsatia.BugTrackingWse
    Public _addInInstance As AddIn

    Public Acc As String
    Public User As String
    Public Pass As String

    Private _dateFormat As String = ""

    '''''''login status
    Dim isLoggedOn As Boolean

    Public ReadOnly Property DateFormat() As String
        Get
            ' An empty string marks the format as not fetched yet, so the service is asked
            ' on first use and again after a Relogin. If the service returns "", every read asks again.
            If _dateFormat = "" Then
                ' In .NET format strings "mm" means minutes and "MM" months, so a service pattern
                ' such as "dd/mm/yyyy" becomes "dd/MM/yyyy" before any control formats dates with
                ' it.
                _dateFormat = BTService.GetDateFormat().Replace("mm", "MM")
            End If

            Return _dateFormat
        End Get
    End Property

    ''' <summary>
    ''' The host calls this when the add-in loads. Any failure in the setup steps is shown as the
    ''' full exception text and is not passed back to the host.
    ''' </summary>
    Public Sub OnConnection(ByVal Application As Object, ByVal connectMode As Extensibility.ext_ConnectMode, ByVal addInInst As Object, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnConnection
        Try
            ' The host passes both objects as Object; a cast to the wrong type throws and lands in
            ' the Catch below.
            _applicationObject = CType(Application, DTE2)
            _addInInstance = CType(addInInst, AddIn)
            Settings.LoadSetting()
            ShowToolBar()
            ShowMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the menu only when its caption is missing from the main menu bar. Looking up a
    ''' missing caption throws, and that exception is what starts the rebuild; if the menu exists,
    ''' nothing here runs.
    ''' </summary>
    Private Sub ShowMenu()
        Dim cdb As CommandBars = _applicationObject.CommandBars
        Dim cmds As EnvDTE80.Commands2 = _applicationObject.Commands

        Dim sMenuName As String
        sMenuName = "E&lementool"

        Dim cbcPopup As CommandBarControl

        Dim cbpPopup As CommandBarPopup

        Dim cbrMainMenuBar As CommandBar = cdb("MenuBar")

        Try
            cbcPopup = cbrMainMenuBar.Controls(sMenuName)
        Catch ex As Exception
            Try

                ' Commands left registered from an earlier session are removed first. Re-adding an
                ' existing command name would throw inside its per-command Try and leave that item
                ' off the menu.
                DeleteCommands()

                cbcPopup = cbrMainMenuBar.Controls.Add(MsoControlType.msoControlPopup)
                cbcPopup.Caption = sMenuName

                cbpPopup = CType(cbcPopup, CommandBarPopup)
                Try
                    ' Each command is added in its own Try, so one failure doesn't stop the
                    ' rest. The full name becomes "SynoNix.Connect.Welcome", which
                    ' QueryStatus and Exec match on. False makes the bitmap number refer to
                    ' the add-in's own resources. Supported Or Enabled makes the item start
                    ' enabled. The AddControl position sets the order in the
                    ' popup.
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "Welcome", "Welcome Reports", "Welcome Reports", False, 4, New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)
                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 1)
                    End If
                Catch
                End Try
                Try
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "NewIssue", "New Issue", "New Issue", False, 2, New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)
                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 2)
                    End If
                Catch
                End Try
                Try
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "ViewIssue", "View Issue", "View Issue", False, 3, New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)

                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 3)
                    End If
                Catch
                End Try
                Try
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "QuickReport", "Quick Report", "Quick Report", False, 1, New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)

                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 4)
                    End If
                Catch
                End Try
                Try
                    ' Relogin, Login and Register are all placed on the menu, but QueryStatus
                    ' shows either Relogin or the Login/Register pair, depending on isLoggedOn.
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "Relogin", "Relogin", "Relogin", True, , New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)

                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 5)
                    End If
                Catch
                End Try
                Try
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "Login", "Login", "Login", True, , New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)

                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 6)
                    End If
                Catch
                End Try
                Try
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "Register", "Register", "Register", True, , New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)

                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 7)
                    End If
                Catch
                End Try
                Try
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "Settings", "Settings...", "Settings", True, , New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)

                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 8)
                    End If
                Catch
                End Try
                Try
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "About", "About Calsatia Add-in...", "About Calsatia Add-in", True, , New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)

                    If Not objCommand Is Nothing And Not cbpPopup Is Nothing Then
                        objCommand.AddControl(cbpPopup.CommandBar, 9)
                    End If
                Catch
                End Try
                Try
                    ' A new issue from each selected task, on the Task List's context menu.
                    Dim objCommand As Command = cmds.AddNamedCommand2(_addInInstance, "NewIssueTask", "New Issue", "New Issue", False, 2, New Object() {}, vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled, vsCommandStyle.vsCommandStylePictAndText, vsCommandControlType.vsCommandControlTypeButton)
                    If Not objCommand Is Nothing Then
                        objCommand.AddControl(cdb("Task List"), 1)
                    End If
                Catch
                End Try

            Catch eX2 As Exception
                ' This catch covers failures outside the per-command blocks, such as creating the
                ' popup, and shows only the message.
                MessageBox.Show(eX2.Message)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every command whose name contains "SynoNix", which covers all of this add-in's
    ''' commands, and skips any that cannot be deleted.
    ''' </summary>
    Private Sub DeleteCommands()
        Dim cmd As EnvDTE.Command
        For Each cmd In _applicationObject.Commands
            ' Some commands have no name, so the check comes before IndexOf, which would otherwise
            ' fail on Nothing.
            If Not cmd.Name Is Nothing Then
                If cmd.Name.IndexOf("SynoNix") <> -1 Then
                    Try
                        cmd.Delete()
                    Catch ex As Exception
                        ex.ToString()
                    End Try
                End If
            End If
        Next
        ''''  remove all menu 
        Try
            ' Removing the "Calsatia" bar throws when it doesn't exist; that case is ignored.
            _applicationObject.DTE.Commands.RemoveCommandBar(_applicationObject.CommandBars("Calsatia"))
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Reuses the bar if the indexer finds it. Otherwise the Catch creates it, docked at the top
    ''' and visible. The bar is then emptied and refilled, so repeated connections never duplicate
    ''' buttons.
    ''' </summary>
    Private Sub ShowToolBar()
        Dim cbs As CommandBars = _applicationObject.CommandBars
        Dim cmds As EnvDTE80.Commands2 = _applicationObject.Commands

        Dim sBarName As String
        sBarName = "Calsatia Bar"

        Dim cbrMainToolBar As CommandBar

        Try
            cbrMainToolBar = cbs(sBarName)
        Catch ex As Exception
            cbrMainToolBar = cbs.Add(sBarName)
            cbrMainToolBar.Position = MsoBarPosition.msoBarTop
            cbrMainToolBar.Visible = True
        End Try
        ' A nonzero Count converts to True. Deleting control 1 on each pass shifts the rest down
        ' in this 1-based collection, so the loop ends when Count reaches zero.
        While cbrMainToolBar.Controls.Count
            cbrMainToolBar.Controls(1).Delete()
        End While
        ' Buttons appear left to right in this order. They get only a picture, a mask and a
        ' tooltip, with no command behind them, so clicks arrive only through the WithEvents
        ' handlers.
        btnWelcome = AddToolBarButton(cbrMainToolBar, "picWelcome", "Welcome Reports")
        btnNewIssue = AddToolBarButton(cbrMainToolBar, "picNewIssue", "New Issue")


        btnViewIssue = AddToolBarButton(cbrMainToolBar, "picViewIssue", "View Issue")
        btnQuickReport = AddToolBarButton(cbrMainToolBar, "picIssueReport", "Quick Report")
    End Sub

    ''' <summary>
    ''' The mask resource name is the image name plus "Mask", so "picNewIssue" pairs with
    ''' "picNewIssueMask". Caption is used only as the tooltip.
    ''' </summary>
    Private Function AddToolBarButton(ByVal bar As CommandBar,
         ByVal Img As String, ByVal Caption As String) As CommandBarButton
        Dim btn As CommandBarButton
        btn = CType(bar.Controls.Add(), CommandBarButton)
        btn.Picture = getImage(Img)
        btn.Mask = getImage(Img & "Mask")
        btn.TooltipText = Caption
        Return btn
    End Function
    ''' <summary>
    ''' Passing the image through an ImageList scales it to the list's default 16x16 size before it
    ''' is converted to a COM picture. On any failure the message is shown and Nothing is returned,
    ''' so the button simply has no picture.
    ''' </summary>
    Private Function getImage(ByVal name As String) As stdole.IPictureDisp
        Dim pic As stdole.IPictureDisp = Nothing
        Try
            Dim ilAll As New ImageList
            ilAll.Images.Add(Utils.GetImg(name))
            pic = ConvertImage.Convert(ilAll.Images(0))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return pic
    End Function
    ''' <summary>
    ''' These interface members do no work. Commands and the toolbar are left in place on
    ''' disconnect, and the next OnConnection reuses or rebuilds them.
    ''' </summary>
    Public Sub OnDisconnection(ByVal disconnectMode As Extensibility.ext_DisconnectMode, ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnDisconnection
    End Sub
    Public Sub OnAddInsUpdate(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnAddInsUpdate
    End Sub
    Public Sub OnStartupComplete(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnStartupComplete
    End Sub
    Public Sub OnBeginShutdown(ByRef custom As System.Array) Implements Extensibility.IDTExtensibility2.OnBeginShutdown
    End Sub

#Region " IDTCommandTarget Implementation "

    ''' <summary>
    ''' The host asks this before showing or running a command. Any full name not listed is
    ''' Unsupported, which hides it. The login flag splits the rest: before login, Login and
    ''' Register are offered and Relogin is hidden; after login, the reverse.
    ''' </summary>
    Public Sub QueryStatus(ByVal commandName As String, ByVal neededText As EnvDTE.vsCommandStatusTextWanted, ByRef status As EnvDTE.vsCommandStatus, ByRef commandText As Object) Implements IDTCommandTarget.QueryStatus
        ' Only status requests are answered; when text is wanted, status is left as the host
        ' passed it.
        If neededText = vsCommandStatusTextWanted.vsCommandStatusTextWantedNone Then
            Select Case commandName
                Case "SynoNix.Connect.Welcome", _
                "SynoNix.Connect.NewIssue", _
                 "SynoNix.Connect.ViewIssue", _
                 "SynoNix.Connect.QuickReport", _
                 "SynoNix.Connect.Settings", _
                 "SynoNix.Connect.About", _
                 "SynoNix.Connect.NewIssueTask"
                    status = vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled
                Case "SynoNix.Connect.Relogin"
                    If isLoggedOn Then
                        status = vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled
                    Else
                        status = vsCommandStatus.vsCommandStatusUnsupported
                    End If
                Case "SynoNix.Connect.Login", "SynoNix.Connect.Register"
                    If Not isLoggedOn Then
                        status = vsCommandStatus.vsCommandStatusSupported Or vsCommandStatus.vsCommandStatusEnabled
                    Else
                        status = vsCommandStatus.vsCommandStatusUnsupported
                    End If

                Case Else
                    status = vsCommandStatus.vsCommandStatusUnsupported
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Acts only for the default execute option. Under that option handled becomes True for every
    ''' name, even one that no Case matches.
    ''' </summary>
    Public Sub Exec(ByVal commandName As String, ByVal executeOption As EnvDTE.vsCommandExecOption, ByRef varIn As Object, ByRef varOut As Object, ByRef handled As Boolean) Implements IDTCommandTarget.Exec
        handled = False
        If (executeOption = vsCommandExecOption.vsCommandExecOptionDoDefault) Then
            Select Case commandName
                Case "SynoNix.Connect.Welcome"
                    ' The handlers ignore their button and cancel arguments, so Nothing is passed
                    ' when a menu command stands in for a toolbar click.
                    btnWelcome_Click(Nothing, Nothing)
                Case "SynoNix.Connect.NewIssue"
                    btnNewIssue_Click(Nothing, Nothing)
                ' One New Issue window opens per selected task; with nothing selected, none opens.
                Case "SynoNix.Connect.NewIssueTask"
                    '''' get the selectedTask from current TaskList 
                    '''' parse on the Descriptions of IssueForm 

                    Dim taskList As TaskList = CType(_applicationObject.Windows.Item(EnvDTE.Constants.vsWindowKindTaskList).Object, TaskList)
                    '' get task
                    Dim target As TaskItem
                    For Each target In taskList.SelectedItems

                        ShowNewIssue(target)

                    Next target
                Case "SynoNix.Connect.ViewIssue"
                    btnViewIssue_Click(Nothing, Nothing)

                Case "SynoNix.Connect.QuickReport"
                    btnQuickReport_Click(Nothing, Nothing)

                Case "SynoNix.Connect.Relogin"
                    ' Relogin leaves isLoggedOn unchanged, whatever the dialog returns.
                    Dim o As New frmLogin(BTService, Me, LoginMode.Relogin)
                    o.ShowDialog()
                    _dateFormat = ""
                Case "SynoNix.Connect.Login"
                    Dim o As New frmLogin(BTService, Me, LoginMode.Login)
                    ' Only OK sets the flag; cancelling leaves the add-in logged out.
                    If o.ShowDialog = DialogResult.OK Then
                        isLoggedOn = True
                    End If
                Case "SynoNix.Connect.Register"
                    System.Diagnostics.Process.Start(Utils.RegisterUrl)
                Case "SynoNix.Connect.Settings"
                    Dim o As New frmSettings()
                    o.ShowDialog()
                Case "SynoNix.Connect.About"
                    Dim o As New frmAbout()
                    o.ShowDialog()
            End Select
            handled = True
            Exit Sub
        End If
    End Sub
#End Region

    Private Sub btnNewIssue_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnNewIssue.Click
        ShowNewIssue()
    End Sub
    ''' <summary>
    ''' The toolbar button, the menu command and the Task List command all come here. A given task
    ''' is set on the control before ShowIssue loads the blank issue from the service.
    ''' </summary>
    Private Sub ShowNewIssue(Optional ByVal Task As TaskItem = Nothing)
        Try
            Cursor.Current = Cursors.WaitCursor
            If LoginCheck() Then
                Dim uIssue As New ctlIssueForm
                Dim win As Window = Utils.CreateToolWindow(Me, uIssue, "New Issue", _applicationObject, _addInInstance, BTService, "SynoNix.ctlIssueForm")
                uIssue.BTService = BTService
                uIssue.Win = win
                ' Read after LoginCheck has passed, so a first fetch of the format from the
                ' service happens on a logged-in proxy.
                uIssue.DateFormat = DateFormat
                uIssue.Dock = DockStyle.Fill
                If Not IsNothing(Task) Then
                    uIssue.NewIssueTask = Task
                End If
                uIssue.ShowIssue(BTService.GetNewIssue())
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True at once once logged in. Otherwise it runs the version check if one is due, then
    ''' tries the stored credentials, then falls back to the login dialog. Only a success sets
    ''' isLoggedOn, so later calls skip all three steps.
    ''' </summary>
    Private Function LoginCheck() As Boolean
        If isLoggedOn Then Return True
        ' An empty interval setting turns the version check off entirely.
        If Settings.AppSetting("versioncheckinterval") <> "" Then
            ' With no last check stored, lastVersionCheck stays DateTime.MinValue and the check runs.
            Dim lastVersionCheck As DateTime
            DateTime.TryParse(Settings.AppSetting("lastversioncheck"), lastVersionCheck)
            ' With last check day D and interval "7", the due day is D+7, and the check runs once
            ' today is on or after it. A check that ran today is not due again until the interval
            ' passes.
            If DateTime.Compare(lastVersionCheck.AddDays(Settings.AppSetting("versioncheckinterval")), Today) <= 0 Then
                Utils.VersionCheck()
                ' Today's short date is saved in the form TryParse reads back on the next call,
                ' which keeps the interval counting from this check.
                Settings.AppSetting("lastversioncheck") = Today.ToShortDateString()
                Settings.SaveSettings()
            End If
        End If
        ' Automatic login needs account, user and password all non-empty, and AutoLogin set to
        ' anything but "no".
        If Settings.AppSetting("acc") <> "" And Settings.AppSetting("user") <> "" And Settings.AppSetting("pass") <> "" And Settings.AppSetting("AutoLogin") <> "no" Then
            If Utils.DoLogin(BTService, Settings.AppSetting("acc"), Settings.AppSetting("user"), Settings.AppSetting("pass"), False) Then
                isLoggedOn = True
                Return True
            End If
        End If
        ' Reached when stored credentials are missing, automatic login is off, or the stored login
        ' fails.
        Dim f As New frmLogin(BTService, Me, LoginMode.AutoLogin)
        If f.ShowDialog = DialogResult.OK Then
            isLoggedOn = True
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same setup as a new issue, but ShowGetNumber asks for an issue number instead of loading a
    ''' blank issue.
    ''' </summary>
    Private Sub btnViewIssue_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnViewIssue.Click
        Try
            If LoginCheck() Then
                Dim uIssue As New ctlIssueForm
                Dim win As Window = Utils.CreateToolWindow(Me, uIssue, "View Issue", _applicationObject, _addInInstance, BTService, "SynoNix.ctlIssueForm")
                uIssue.BTService = BTService
                uIssue.Win = win
                uIssue.DateFormat = DateFormat
                uIssue.Dock = DockStyle.Fill
                uIssue.ShowGetNumber()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try
    End Sub
    ''' <summary>
    ''' ShowList runs before Win and Dock are assigned, so anything it does cannot rely on those two
    ''' being set.
    ''' </summary>
    Private Sub btnQuickReport_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnQuickReport.Click
        Try
            If LoginCheck() Then
                Dim uQuickReport As New ctlQuickReport(_applicationObject, _addInInstance)
                Dim win As Window = Utils.CreateToolWindow(Me, uQuickReport, "Quick Report", _applicationObject, _addInInstance, BTService, "SynoNix.ctlQuickReport")
                uQuickReport.BTService = BTService
                uQuickReport.cnObj = Me
                uQuickReport.ShowList()
                uQuickReport.Win = win
                uQuickReport.Dock = DockStyle.Fill
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try

    End Sub
    ''' <summary>
    ''' Opens the welcome reports after the same login gate; the control gets the proxy and this
    ''' object before ShowReports runs.
    ''' </summary>
    Private Sub btnWelcome_Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean) Handles btnWelcome.Click
        Try
            If LoginCheck() Then
                Dim uWelcome As New ctlWelcomeReports(_applicationObject, _addInInstance)
                Dim win As Window = Utils.CreateToolWindow(Me, uWelcome, "Welcome Reports", _applicationObject, _addInInstance, BTService, "SynoNix.ctlWelcomeReports")
                uWelcome.BTService = BTService
                uWelcome.cnObj = Me
                uWelcome.ShowReports()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Calsatia - Error")
        End Try
    End Sub
End Class
''' <summary>
''' Derives from AxHost only to reach its protected shared GetIPictureFromPicture. The constructor
''' exists because AxHost requires a class id, and this code only calls the shared Convert, never
''' creating an instance.
''' </summary>
Public Class ConvertImage
    Inherits AxHost
    Sub New()
        MyBase.New("59EE46BA-677D-4d20-BF10-8D8067CB8B32")
    End Sub
    ''' <summary>
    ''' Returns the COM picture type that CommandBarButton.Picture and Mask accept.
    ''' </summary>
    Public Shared Function Convert(ByVal Image As Image) As stdole.IPictureDisp
        Return CType(AxHost.GetIPictureFromPicture(Image), stdole.IPictureDisp)
    End Function
End Class
