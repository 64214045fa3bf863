''' <summary>
''' The add-in loaded in the Visual Studio stand-in, as a user starts it, with its dialogs answered
''' by Ui. The settings file is removed first unless the test stored settings itself.
''' </summary>
Public Class Session
    Implements IDisposable

    Public ReadOnly Ui As New Ui
    Public ReadOnly Host As VsHost.HostForm

    Public Sub New(Optional ByVal keepSettings As Boolean = False)
        If Not keepSettings Then IO.File.Delete(Settings.SettingsFile())
        Host = New VsHost.HostForm(IO.Path.Combine(Utils.GetAddinPath(), "tasks.txt"))
        Host.Show()
        Ui.Pump()
        Ui.Messages.Clear()
    End Sub

    ''' <summary>Stores login settings as frmLogin would, before a session loads them.</summary>
    Public Shared Sub StoreSettings(ByVal ParamArray keyValues() As String)
        Settings.AppSetting.Clear()
        For i As Integer = 0 To keyValues.Length - 1 Step 2
            Settings.AppSetting(keyValues(i)) = keyValues(i + 1)
        Next
        Settings.SaveSettings()
    End Sub

    Public ReadOnly Property Connect() As Connect
        Get
            Return CType(Host.Connect, Connect)
        End Get
    End Property

    ''' <summary>Asks each command's status, as the host does when the menu opens, and clicks an item.</summary>
    Public Sub Menu(ByVal caption As String)
        QueryStatus()
        Host.FindItem("MenuBar", caption).PerformClick()
        Ui.Pump()
    End Sub

    Public Sub QueryStatus()
        Host.Dte.CommandBars("MenuBar").Controls(1).CommandBar.Controls.QueryStatus()
    End Sub

    Public ReadOnly Property Popup() As ToolStripMenuItem
        Get
            Return CType(Host.FindItem("MenuBar", "E&lementool"), ToolStripMenuItem)
        End Get
    End Property

    Public Sub Toolbar(ByVal tooltip As String)
        Host.FindItem("Calsatia Bar", tooltip).PerformClick()
        Ui.Pump()
    End Sub

    Public Sub AnswerLogin(ByVal acc As String, ByVal user As String, ByVal pass As String)
        Ui.Answer(Sub(f)
                      Ui.Fill(f, "txtAcc", acc, "txtUser", user, "txtPass", pass)
                      Ui.Click(f, "btnLogin")
                  End Sub)
    End Sub

    Public Sub Login(Optional ByVal user As String = "alice")
        AnswerLogin("acme", user, user & "-pass")
        Menu("Login")
        Ui.Messages.Clear()
    End Sub

    ''' <summary>View Issue from the toolbar, with the issue of this number shown.</summary>
    Public Function ViewIssue(ByVal number As String) As ctlIssueForm
        Toolbar("View Issue")
        ViewIssue = Window(Of ctlIssueForm)("View Issue")
        Ui.Fill(ViewIssue, "txtNum", number)
        Ui.Click(ViewIssue, "btnShow")
    End Function

    ''' <summary>The control of the newest tool window with this caption.</summary>
    Public Function Window(Of T As Control)(ByVal caption As String) As T
        Return Host.ToolWindowTabs.TabPages.Cast(Of TabPage).Last(Function(p) p.Text = caption).Controls.OfType(Of T).Single()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Close()
        Ui.Pump(100)
        Ui.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub
End Class
