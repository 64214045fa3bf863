' Stand-in for Visual Studio as the host of the add-in: a window that loads SynoNix.dll from its own
' folder, connects it, and gives it DTE2, AddIn, commands, command bars (shown as the menu, toolbars
' and the Task List's context menu), tool windows (shown as tabs) and the Task List, each through an
' InteropProxy that serves the real interop interface with a small plain class of this file.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports EnvDTE
Imports EnvDTE80
Imports Extensibility
Imports Microsoft.VisualStudio.CommandBars

''' <summary>
''' Forwards each call made on an interop interface, by the member's name (get_Caption, add_Click,
''' Item, ...), to the plain object behind it. Plain objects pass outward as their proxies and
''' proxies come in as their plain objects.
''' </summary>
Public Class InteropProxy
    Inherits RealProxy
    Implements IRemotingTypeInfo

    Public ReadOnly Target As Object

    Public Sub New(ByVal target As Object, ByVal type As Type)
        MyBase.New(type)
        Me.Target = target
    End Sub

    Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
        Dim mc As IMethodCallMessage = CType(msg, IMethodCallMessage)
        Dim args() As Object = mc.Args
        Try
            Dim m As MethodInfo = Target.GetType().GetMethod(mc.MethodName)
            If m Is Nothing Then Throw New MissingMemberException(Target.GetType().Name, mc.MethodName)
            For i As Integer = 0 To args.Length - 1
                If RemotingServices.IsTransparentProxy(args(i)) Then args(i) = CType(RemotingServices.GetRealProxy(args(i)), InteropProxy).Target
            Next
            Dim result As Object = Outward(m.Invoke(Target, args))
            For i As Integer = 0 To args.Length - 1
                args(i) = Outward(args(i))
            Next
            Return New ReturnMessage(result, args, args.Length, mc.LogicalCallContext, mc)
        Catch ex As Exception
            Return New ReturnMessage(If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex), mc)
        End Try
    End Function

    Public Shared Function Outward(ByVal o As Object) As Object
        If TypeOf o Is HostObject Then Return CType(o, HostObject).Proxy
        Return o
    End Function

    Public Property TypeName As String Implements IRemotingTypeInfo.TypeName

    ' Only the interop interfaces (and IEnumerable, which For Each asks for): anything more and
    ' late binding would take the proxy for a dynamic object.
    Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
        Return fromType.IsInterface AndAlso (fromType.Assembly Is GetType(DTE2).Assembly OrElse fromType Is GetType(IEnumerable))
    End Function
End Class

Public MustInherit Class HostObject
    Public ReadOnly Proxy As Object

    Protected Sub New(ByVal type As Type)
        Proxy = New InteropProxy(Me, type).GetTransparentProxy()
    End Sub

    Public Shared Function Proxies(ByVal items As IEnumerable(Of HostObject)) As IEnumerator
        Return items.Select(Function(o) o.Proxy).ToList().GetEnumerator()
    End Function
End Class

Public Class HostDte
    Inherits HostObject
    Public ReadOnly Property CommandBars As New HostCommandBars
    Public ReadOnly Property Commands As New HostCommands
    Public ReadOnly Property Windows As HostWindows

    Public Sub New(ByVal tabs As TabControl)
        MyBase.New(GetType(DTE2))
        Windows = New HostWindows(tabs)
    End Sub

    Public ReadOnly Property DTE As HostDte
        Get
            Return Me
        End Get
    End Property
End Class

''' <summary>Object is the add-in's Connect; its commands are named ProgID &amp; "." &amp; name.</summary>
Public Class HostAddIn
    Inherits HostObject
    Public ReadOnly ProgID As String
    Public Property [Object] As Object

    Public Sub New(ByVal progID As String)
        MyBase.New(GetType(AddIn))
        Me.ProgID = progID
    End Sub
End Class

Public Class HostCommands
    Inherits HostObject
    Public ReadOnly List As New List(Of HostCommand)

    Public Sub New()
        MyBase.New(GetType(Commands2))
    End Sub

    ''' <summary>
    ''' Bitmap, the status, the style flags and the control type are ignored, and a name already
    ''' added is added again without complaint, unlike Visual Studio, which throws an
    ''' ArgumentException when a command of that name already exists.
    ''' </summary>
    Public Function AddNamedCommand2(ByVal AddInInstance As HostAddIn, ByVal Name As String, ByVal ButtonText As String, ByVal Tooltip As String, ByVal MSOButton As Boolean, Optional ByVal Bitmap As Object = Nothing, Optional ByVal ContextUIGUIDs As Object() = Nothing, Optional ByVal vsCommandStatusValue As Object = Nothing, Optional ByVal CommandStyleFlags As Object = Nothing, Optional ByVal ControlType As Object = Nothing) As HostCommand
        Dim cmd As New HostCommand(Me, AddInInstance, AddInInstance.ProgID & "." & Name, ButtonText)
        List.Add(cmd)
        Return cmd
    End Function

    ''' <summary>
    ''' Commands is served here only for enumeration: a call to Item, which Visual Studio's Commands
    ''' offers for finding a command by name, finds no method on this class, so Invoke fails it with
    ''' MissingMemberException.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator
        Return Proxies(List)
    End Function
End Class

Public Class HostCommand
    Inherits HostObject
    Public ReadOnly Property Name As String
    Public ReadOnly ButtonText As String
    Private ReadOnly Owner As HostCommands
    Private ReadOnly AddIn As HostAddIn

    Public Sub New(ByVal owner As HostCommands, ByVal addIn As HostAddIn, ByVal name As String, ByVal buttonText As String)
        MyBase.New(GetType(Command))
        Me.Owner = owner
        Me.AddIn = addIn
        Me.Name = name
        Me.ButtonText = buttonText
    End Sub

    Public Sub Delete()
        Owner.List.Remove(Me)
    End Sub

    Public Function AddControl(ByVal Owner As HostCommandBar, Optional ByVal Position As Integer = 1) As HostControl
        Return Owner.Controls.Insert(Position, ButtonText, Me, False)
    End Function

    Public Function QueryStatus() As vsCommandStatus
        Dim status As vsCommandStatus
        CType(AddIn.Object, IDTCommandTarget).QueryStatus(Name, vsCommandStatusTextWanted.vsCommandStatusTextWantedNone, status, Nothing)
        Return status
    End Function

    Public Sub Exec()
        CType(AddIn.Object, IDTCommandTarget).Exec(Name, vsCommandExecOption.vsCommandExecOptionDoDefault, Nothing, Nothing, False)
    End Sub
End Class

Public Class HostCommandBars
    Inherits HostObject
    Public ReadOnly List As New List(Of HostCommandBar)
    Public Form As HostForm

    Public Sub New()
        MyBase.New(GetType(CommandBars))
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Object) As HostCommandBar
        Get
            Dim bar As HostCommandBar = List.Find(Function(b) b.Name = Index)
            If bar Is Nothing Then Throw New ArgumentException("No command bar named " & Index)
            Return bar
        End Get
    End Property

    ''' <summary>
    ''' Position, MenuBar and Temporary are ignored and every bar is docked at the top under the
    ''' menu, unlike Office's CommandBars.Add, which places the new bar by its Position argument.
    ''' </summary>
    Public Function Add(Optional ByVal Name As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal MenuBar As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As HostCommandBar
        Dim bar As New HostCommandBar(Name, New ToolStrip With {.Visible = False, .Name = Name, .Dock = DockStyle.Top})
        List.Add(bar)
        Form.AddToolBar(bar.Strip)
        Return bar
    End Function
End Class

''' <summary>
''' Strip shows the bar: the main menu, a popup's drop-down, the Task List's context menu or a
''' toolbar. Before a drop-down opens, its commands are asked for their status.
''' </summary>
Public Class HostCommandBar
    Inherits HostObject
    Public ReadOnly Property Name As String
    Public ReadOnly Strip As ToolStrip
    Public ReadOnly Property Controls As HostControls
    Public Property Position As Object

    Public Sub New(ByVal name As String, ByVal strip As ToolStrip)
        MyBase.New(GetType(CommandBar))
        Me.Name = name
        Me.Strip = strip
        Controls = New HostControls(Me)
        ' Only a drop-down asks its commands for their status, and only as it opens, so toolbar
        ' buttons are never asked and stay shown and enabled, unlike Visual Studio, which also
        ' updates toolbar buttons from QueryStatus.
        If TypeOf strip Is ToolStripDropDown Then AddHandler CType(strip, ToolStripDropDown).Opening, AddressOf Controls.QueryStatus
    End Sub

    ''' <summary>
    ''' Visible can only be set here, whereas Office's CommandBar.Visible can also be read.
    ''' </summary>
    Public WriteOnly Property Visible As Boolean
        Set(ByVal value As Boolean)
            Strip.Visible = value
        End Set
    End Property
End Class

Public Class HostControls
    Inherits HostObject
    Public ReadOnly List As New List(Of HostControl)
    Public ReadOnly Bar As HostCommandBar

    Public Sub New(ByVal bar As HostCommandBar)
        MyBase.New(GetType(CommandBarControls))
        Me.Bar = bar
    End Sub

    ''' <summary>By caption, or by position from 1.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As HostControl
        Get
            If Not TypeOf Index Is String Then Return List(Index - 1)
            Dim ctl As HostControl = List.Find(Function(c) c.Caption = Index)
            If ctl Is Nothing Then Throw New ArgumentException("No control named " & Index)
            Return ctl
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    Public Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As HostControl
        ' Id, Parameter, Before and Temporary are ignored and the new control always goes last,
        ' unlike Office's CommandBarControls.Add, which puts it before the control at position
        ' Before when that argument is given.
        Return Insert(List.Count + 1, "", Nothing, Equals(Type, MsoControlType.msoControlPopup))
    End Function

    Public Function Insert(ByVal position As Integer, ByVal caption As String, ByVal command As HostCommand, ByVal popup As Boolean) As HostControl
        Dim ctl As New HostControl(Me, command, popup)
        ctl.Caption = caption
        Dim at As Integer = Math.Min(position - 1, List.Count)
        List.Insert(at, ctl)
        Bar.Strip.Items.Insert(at, ctl.Item)
        Return ctl
    End Function

    ''' <summary>Hides the items whose command is Unsupported and disables those not Enabled.</summary>
    Public Sub QueryStatus()
        For Each ctl As HostControl In List
            If ctl.Command Is Nothing Then Continue For
            Dim status As vsCommandStatus = ctl.Command.QueryStatus()
            ctl.Item.Available = (status And vsCommandStatus.vsCommandStatusSupported) <> 0
            ctl.Item.Enabled = (status And vsCommandStatus.vsCommandStatusEnabled) <> 0
        Next
    End Sub
End Class

''' <summary>
''' A button or popup. A click runs the command placed here, or else raises Click to the add-in.
''' </summary>
Public Class HostControl
    Inherits HostObject
    Public ReadOnly Item As ToolStripItem
    Public ReadOnly Command As HostCommand
    Public ReadOnly Property CommandBar As HostCommandBar
    Public Property Picture As Object
    Public Property Mask As Object
    Private ReadOnly Owner As HostControls
    Public Event Click As _CommandBarButtonEvents_ClickEventHandler

    Public Sub New(ByVal owner As HostControls, ByVal command As HostCommand, ByVal popup As Boolean)
        MyBase.New(If(popup, GetType(CommandBarPopup), GetType(CommandBarButton)))
        Me.Owner = owner
        Me.Command = command
        If popup Or owner.Bar.Strip.GetType() IsNot GetType(ToolStrip) Then Item = New ToolStripMenuItem Else Item = New ToolStripButton
        If popup Then CommandBar = New HostCommandBar("", CType(Item, ToolStripMenuItem).DropDown)
        AddHandler Item.Click, AddressOf OnClick
    End Sub

    Public Property Caption As String
        Get
            Return Item.Text
        End Get
        Set(ByVal value As String)
            Item.Text = value
        End Set
    End Property

    ' No picture can be made under Mono, so the button shows its tooltip as its text too.
    Public WriteOnly Property TooltipText As String
        Set(ByVal value As String)
            Item.ToolTipText = value
            Item.Text = value
        End Set
    End Property

    Public Sub Delete(Optional ByVal Temporary As Object = Nothing)
        Owner.List.Remove(Me)
        Owner.Bar.Strip.Items.Remove(Item)
    End Sub

    Private Sub OnClick(ByVal sender As Object, ByVal e As EventArgs)
        If Command IsNot Nothing Then
            Command.Exec()
        Else
            Dim cancel As Boolean
            RaiseEvent Click(Proxy, cancel)
        End If
    End Sub
End Class

Public Class HostWindows
    Inherits HostObject
    Public ReadOnly List As New List(Of HostWindow)
    Public ReadOnly Tabs As TabControl

    Public Sub New(ByVal tabs As TabControl)
        MyBase.New(GetType(Windows2))
        Me.Tabs = tabs
    End Sub

    ''' <summary>By kind (a GUID).</summary>
    Public Function Item(ByVal index As Object) As HostWindow
        Dim win As HostWindow = List.Find(Function(w) w.ObjectKind = index)
        If win Is Nothing Then Throw New ArgumentException("No window " & index)
        Return win
    End Function

    ''' <summary>
    ''' Class comes as the control's ToString(), e.g. "SynoNix.ctlIssueForm, Text: ", so the type
    ''' name is taken from before the comma.
    ''' </summary>
    Public Function CreateToolWindow2(ByVal Addin As Object, ByVal AssemblyPath As String, ByVal [Class] As String, ByVal Caption As String, ByVal GuidPosition As String, ByRef ControlObject As Object) As HostWindow
        Dim ctl As Control = Assembly.LoadFrom(AssemblyPath).CreateInstance([Class].Split(","c)(0).Trim())
        Dim win As New HostWindow(GuidPosition, ctl, New TabPage(Caption), Tabs)
        win.Page.Controls.Add(ctl)
        List.Add(win)
        ControlObject = ctl
        Return win
    End Function
End Class

''' <summary>A tool window's tab, or (without a Page) the Task List.</summary>
Public Class HostWindow
    Inherits HostObject
    Public ReadOnly Property ObjectKind As String
    Public ReadOnly Property [Object] As Object
    Public ReadOnly Page As TabPage
    Private ReadOnly Tabs As TabControl

    Public Sub New(ByVal kind As String, ByVal obj As Object, ByVal page As TabPage, ByVal tabs As TabControl)
        MyBase.New(GetType(Window))
        ObjectKind = kind
        [Object] = obj
        Me.Page = page
        Me.Tabs = tabs
    End Sub

    Public Property Caption As String
        Get
            Return Page.Text
        End Get
        Set(ByVal value As String)
            Page.Text = value
        End Set
    End Property

    Public WriteOnly Property Visible As Boolean
        Set(ByVal value As Boolean)
            If Not value Then
                Tabs.TabPages.Remove(Page)
                Return
            End If
            If Page.Parent Is Nothing Then Tabs.TabPages.Add(Page)
            Try
                Tabs.SelectedTab = Page
            Catch ex As NullReferenceException
                ' Mono's DataGrid throws on leaving before it has data; the focus has left it now.
                Tabs.SelectedTab = Page
            End Try
        End Set
    End Property
End Class

Public Class HostTaskList
    Inherits HostObject
    Private ReadOnly View As ListView

    Public Sub New(ByVal view As ListView)
        MyBase.New(GetType(TaskList))
        Me.View = view
    End Sub

    Public ReadOnly Property SelectedItems As HostTaskItems
        Get
            Return New HostTaskItems(From it As ListViewItem In View.SelectedItems Select CType(it.Tag, HostTaskItem))
        End Get
    End Property
End Class

Public Class HostTaskItems
    Inherits HostObject
    Private ReadOnly Items As List(Of HostTaskItem)

    Public Sub New(ByVal items As IEnumerable(Of HostTaskItem))
        MyBase.New(GetType(TaskItems))
        Me.Items = items.ToList()
    End Sub

    Public Function GetEnumerator() As IEnumerator
        Return Proxies(Items)
    End Function
End Class

Public Class HostTaskItem
    Inherits HostObject
    Public ReadOnly Property Description As String
    Public ReadOnly Property FileName As String
    Public ReadOnly Property Line As Integer

    Public Sub New(ByVal description As String, ByVal fileName As String, ByVal line As Integer)
        MyBase.New(GetType(TaskItem))
        Me.Description = description
        Me.FileName = fileName
        Me.Line = line
    End Sub
End Class

''' <summary>
''' The main window: menu, toolbars, tool window tabs and the Task List pane. The add-in is
''' connected when the form is made and disconnected when it closes.
''' </summary>
Public Class HostForm
    Inherits Form
    Public ReadOnly MainMenu As New MenuStrip
    Public ReadOnly ToolWindowTabs As New TabControl With {.Dock = DockStyle.Fill}
    Public ReadOnly TaskListView As New ListView With {.Dock = DockStyle.Bottom, .Height = 140, .View = System.Windows.Forms.View.Details, .FullRowSelect = True, .HideSelection = False, .ContextMenuStrip = New ContextMenuStrip}
    Public ReadOnly Dte As New HostDte(ToolWindowTabs)
    Public ReadOnly AddIn As New HostAddIn("SynoNix.Connect")
    Public ReadOnly Connect As Object
    Private custom As Array = New Object() {}

    ''' <summary>tasksFile has a task a line: description|file|line.</summary>
    Public Sub New(ByVal tasksFile As String)
        Text = "VsHost"
        Size = New Size(1000, 700)
        TaskListView.Columns.Add("Description", 520)
        TaskListView.Columns.Add("File", 300)
        TaskListView.Columns.Add("Line", 60)
        If tasksFile <> "" Then
            For Each line As String In File.ReadAllLines(tasksFile)
                Dim f() As String = line.Split("|"c)
                If f.Length < 3 Then Continue For
                TaskListView.Items.Add(New ListViewItem(f) With {.Tag = New HostTaskItem(f(0), f(1), CInt(f(2)))})
            Next
        End If
        Controls.AddRange(New Control() {ToolWindowTabs, New Splitter With {.Dock = DockStyle.Bottom}, TaskListView, MainMenu})
        MainMenuStrip = MainMenu
        Dte.CommandBars.Form = Me
        Dte.CommandBars.List.Add(New HostCommandBar("MenuBar", MainMenu))
        Dte.CommandBars.List.Add(New HostCommandBar("Task List", TaskListView.ContextMenuStrip))
        Dte.Windows.List.Add(New HostWindow(EnvDTE.Constants.vsWindowKindTaskList, New HostTaskList(TaskListView), Nothing, ToolWindowTabs))
        Connect = Assembly.LoadFrom(Path.Combine(Path.GetDirectoryName(GetType(HostForm).Assembly.Location), "SynoNix.dll")).CreateInstance(AddIn.ProgID)
        AddIn.Object = Connect
        CType(Connect, IDTExtensibility2).OnConnection(Dte.Proxy, ext_ConnectMode.ext_cm_Startup, AddIn.Proxy, custom)
    End Sub

    ''' <summary>Docks a toolbar below the menu; it shows once the add-in makes it visible.</summary>
    Public Sub AddToolBar(ByVal strip As ToolStrip)
        Controls.Add(strip)
        Controls.SetChildIndex(strip, Controls.GetChildIndex(MainMenu))
    End Sub

    ''' <summary>The item of a command bar (or of a popup on it) with this text or tooltip.</summary>
    Public Function FindItem(ByVal barName As String, ByVal text As String) As ToolStripItem
        Return FindIn(Dte.CommandBars(barName).Strip.Items, text)
    End Function

    Private Shared Function FindIn(ByVal items As ToolStripItemCollection, ByVal text As String) As ToolStripItem
        For Each it As ToolStripItem In items
            If it.Text = text OrElse it.ToolTipText = text Then Return it
            Dim found As ToolStripItem = Nothing
            If TypeOf it Is ToolStripMenuItem Then found = FindIn(CType(it, ToolStripMenuItem).DropDownItems, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        CType(Connect, IDTExtensibility2).OnStartupComplete(custom)
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        CType(Connect, IDTExtensibility2).OnBeginShutdown(custom)
        CType(Connect, IDTExtensibility2).OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, custom)
        MyBase.OnFormClosed(e)
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        ' Like Visual Studio, report an exception thrown by the add-in's command or window and go on.
        AddHandler Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message, e.Exception.GetType().Name)
        Application.Run(New HostForm(If(args.Length > 0, args(0), "")))
    End Sub
End Class
