Imports System.IO
Imports SynoNix.Calsatia

Module Utils

    ''' <summary>
    ''' VersionCheck passes this to VsAddinVersionCheck as the installed version to compare against.
    ''' </summary>
    Public Const AddinVersion As String = "1.02 VS2005 beta"

    Public Const RegisterUrl As String = "http://www.bugtracker.example/Services/joinPage/joinPage.aspx"

    ''' <summary>
    ''' Hosts the given user control in a new Visual Studio tool window. ctlType picks the window's
    ''' class GUID. For the welcome and quick-report controls, it also decides which control
    ''' receives the DTE and add-in references. Any other value leaves the GUID empty and wires
    ''' nothing.
    ''' </summary>
    Public Function CreateToolWindow(ByVal clsCn As Connect, ByRef my_control As System.Windows.Forms.UserControl, ByVal caption As String, ByRef _applicationObject As EnvDTE80.DTE2, ByRef _addInInstance As EnvDTE.AddIn, ByRef BTService As Calsatia.BugTrackingWse, ByVal ctlType As String) As EnvDTE.Window

        Dim progid As String = ""
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim windows2 As EnvDTE80.Windows2 = CType(_applicationObject.Windows, EnvDTE80.Windows2)

        Select Case ctlType
            Case "SynoNix.ctlIssueForm"
                progid = "{439bc5e4-6ec1-491f-adc9-fffe36776c2e}"
            Case "SynoNix.ctlQuickReport"
                progid = "{D088825D-67E2-4454-8A8A-7927412B1945}"
            Case "SynoNix.ctlWelcomeReports"
                progid = "{772167DE-0B14-401a-95CE-662C5DD80662}"
        End Select

        ' The control's ToString is passed as the class name, and the add-in's own assembly path
        ' as its location.
        Dim toolWindow As EnvDTE.Window = windows2.CreateToolWindow2(_addInInstance, _
                asm.Location, _
                 my_control.ToString(), _
                 caption, _
                 progid, _
                 my_control)

        Dim uWelcome As ctlWelcomeReports
        Dim uQuickReport As ctlQuickReport

        If ctlType = "SynoNix.ctlWelcomeReports" Then
            ' This is an implicit narrowing cast: my_control must actually be a ctlWelcomeReports,
            ' or this assignment throws InvalidCastException. The same holds for ctlQuickReport
            ' below.
            uWelcome = my_control
            uWelcome._applicationObject = _applicationObject
            uWelcome._addInInstance = _addInInstance
            uWelcome.Dock = DockStyle.Fill

        ElseIf ctlType = "SynoNix.ctlQuickReport" Then
            uQuickReport = my_control
            uQuickReport._applicationObject = _applicationObject
            uQuickReport._addInInstance = _addInInstance
            uQuickReport.Dock = DockStyle.Fill
        End If


        ' The window is shown first. The docking settings after it run inside a Try whose failures
        ' are ignored, so the window is returned even if they cannot be applied.
        toolWindow.Visible = True

        Try
            toolWindow.IsFloating = False
            toolWindow.Linkable = False
            toolWindow.WindowState = EnvDTE.vsWindowState.vsWindowStateMaximize
        Catch : End Try

        Return toolWindow

    End Function

    Public Function GetImg(ByVal name As String) As System.Drawing.Image
        ' Looks up "<name>.Image" in the resources tied to ctlPics. A name that is not found
        ' yields Nothing.
        Return CType(New System.Resources.ResourceManager(GetType(ctlPics)).GetObject(name & ".Image"), System.Drawing.Image)
    End Function

    Public Function GetAddinPath() As String
        ' Gives the directory of the running add-in assembly, which is not necessarily the current
        ' working directory.
        Dim pth As New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)

        Return pth.DirectoryName

    End Function

    Public Function ReadFile(ByVal fileName As String) As String
        Dim ss As String
        Dim sReader As IO.StreamReader = New IO.StreamReader(fileName)
        ss = sReader.ReadToEnd
        sReader.Close()
        Return ss
    End Function

    Public Sub WriteFile(ByVal fileName As String, ByVal str As String)
        ' Passing False overwrites an existing file instead of appending to it.
        Dim sWriter As IO.StreamWriter = New IO.StreamWriter(fileName, False)
        sWriter.Write(str)
        sWriter.Close()
    End Sub

    'Login check to see if the user choice is verified 
    Public Function DoLogin(ByVal BTService As Calsatia.BugTrackingWse, ByVal Acc As String, ByVal User As String, ByVal Pass As String, Optional ByVal showErr As Boolean = False) As Boolean
        ' Builds a username token for "Acc\User" with a hashed password, signs the request with it
        ' and calls LoginCheck. Any exception, including a rejected login, makes the function
        ' return False.
        Try

            Dim myToken As Microsoft.Web.Services2.Security.Tokens.UsernameToken

            myToken = New Microsoft.Web.Services2.Security.Tokens.UsernameToken(Acc & "\" & User, Pass, Microsoft.Web.Services2.Security.Tokens.PasswordOption.SendHashed)
            ' Clearing tokens and elements first keeps repeated calls on the same proxy from
            ' stacking old credentials and signatures.
            BTService.RequestSoapContext.Security.Tokens.Clear()
            BTService.RequestSoapContext.Security.Tokens.Add(myToken)
            BTService.RequestSoapContext.Security.Elements.Clear()
            BTService.RequestSoapContext.Security.Elements.Add(New Microsoft.Web.Services2.Security.MessageSignature(myToken))
            'message time-to-live of 1 day
            BTService.RequestSoapContext.Security.Timestamp.TtlInSeconds = 86400

            BTService.LoginCheck()

            Return True
        Catch ex As Exception
            If showErr = True Then
                Dim errStr As String = "Login Failed"
                ' A plain authentication rejection shows only "Login Failed"; any other error adds
                ' the full exception text.
                If ex.Message <> "The security token could not be authenticated or authorized" Then
                    errStr &= vbNewLine & vbNewLine & ex.ToString & vbNewLine
                End If
                MsgBox(errStr, MsgBoxStyle.Exclamation, "Login error")
            End If

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when VsAddinVersionCheck does. In that case it first shows frmNewVersion
    ''' with the path, description and URL strings that were handed to the check.
    ''' </summary>
    Public Function VersionCheck() As Boolean
        Dim addinTools As New Tools.Tools
        Dim path As String = ""
        Dim Descrip As String = ""
        Dim Url As String = ""

        If addinTools.VsAddinVersionCheck(AddinVersion, path, Descrip, Url) Then
            Dim frm As New frmNewVersion
            frm.Show(path, Descrip, Url)

            Return True
        End If

        Return False
    End Function

End Module
