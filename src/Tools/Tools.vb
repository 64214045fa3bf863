' Client proxy for a tools SOAP service that asks whether a newer add-in version exists, callable
' synchronously or asynchronously with a completion event. The constructor reads the endpoint from
' application settings and turns on default credentials when the endpoint is localhost on a port
' of 1024 or above. The Url and UseDefaultCredentials properties share a flag, so credentials
' turned on automatically are turned off again when the endpoint leaves that local host, while a
' caller's explicit choice is never overridden. Asynchronous results arrive in
' VsAddinVersionCheckCompletedEventArgs, whose getters rethrow any failure.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace Tools

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Web.Services.WebServiceBindingAttribute(Name:="ToolsSoap", [Namespace]:="http://tempuri.org/WebServices/Tools")> _
	Public Class Tools
		Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

		''' <summary>
		''' Created on the first asynchronous call and reused for every later one.
		''' </summary>
		Private VsAddinVersionCheckOperationCompleted As System.Threading.SendOrPostCallback

		''' <summary>
		''' True once a caller chose the credentials, or when the endpoint was remote at
		''' construction; while it is False, changing Url may switch default credentials off.
		''' </summary>
		Private useDefaultCredentialsSetExplicitly As Boolean

		Public Sub New()
			MyBase.New()
			Me.Url = My.MySettings.Default.SynoNix_Tools_Tools
			If (Me.IsLocalFileSystemWebService(Me.Url) = True) Then
				' This assignment goes through the shadowing property, which sets the flag to
				' True, so the next line has to come after it to mark the choice as automatic.
				Me.UseDefaultCredentials = True
				Me.useDefaultCredentialsSetExplicitly = False
			Else
				' The endpoint is remote at start, so the choice counts as explicit and later Url
				' changes never alter credentials.
				Me.useDefaultCredentialsSetExplicitly = True
			End If
		End Sub

		Public Shadows Property Url() As String
			Get
				Return MyBase.Url
			End Get
			Set(ByVal value As String)
				' The check runs before assignment, so MyBase.Url is still the old address.
				' Example: with the flag False, moving from localhost:8080 to a remote host clears
				' default credentials, while moving between two local addresses keeps them.
				If (((Me.IsLocalFileSystemWebService(MyBase.Url) = True) _
							AndAlso (Me.useDefaultCredentialsSetExplicitly = False)) _
							AndAlso (Me.IsLocalFileSystemWebService(value) = False)) Then
					' Writes the base property directly so the flag stays False.
					MyBase.UseDefaultCredentials = False
				End If
				MyBase.Url = value
			End Set
		End Property

		Public Shadows Property UseDefaultCredentials() As Boolean
			Get
				Return MyBase.UseDefaultCredentials
			End Get
			Set(ByVal value As Boolean)
				MyBase.UseDefaultCredentials = value
				Me.useDefaultCredentialsSetExplicitly = True
			End Set
		End Property

		Public Event VsAddinVersionCheckCompleted As VsAddinVersionCheckCompletedEventHandler

		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WebServices/Tools/VsAddinVersionCheck", _
		   RequestNamespace:="http://tempuri.org/WebServices/Tools", ResponseNamespace:="http://tempuri.org/WebServices/Tools", _
		   Use:=System.Web.Services.Description.SoapBindingUse.Literal, _
		   ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
		Public Function VsAddinVersionCheck(ByVal CurVersion As String, ByRef NewVersion As String, ByRef Link As String, ByRef Details As String) As Boolean
			' The request carries all four arguments, including the current ByRef values. The
			' response array holds the Boolean result at index 0 and the three output strings at
			' indexes 1 to 3, in parameter order.
			Dim results() As Object = Me.Invoke("VsAddinVersionCheck", New Object() {CurVersion, NewVersion, Link, Details})
			NewVersion = CType(results(1), String)
			Link = CType(results(2), String)
			Details = CType(results(3), String)
			Return CType(results(0), Boolean)
		End Function

		Public Overloads Sub VsAddinVersionCheckAsync(ByVal CurVersion As String, ByVal NewVersion As String, ByVal Link As String, ByVal Details As String)
			Me.VsAddinVersionCheckAsync(CurVersion, NewVersion, Link, Details, Nothing)
		End Sub

		Public Overloads Sub VsAddinVersionCheckAsync(ByVal CurVersion As String, ByVal NewVersion As String, ByVal Link As String, ByVal Details As String, ByVal userState As Object)
			If (Me.VsAddinVersionCheckOperationCompleted Is Nothing) Then
				Me.VsAddinVersionCheckOperationCompleted = AddressOf Me.OnVsAddinVersionCheckOperationCompleted
			End If
			' The same userState can later be passed to CancelAsync to stop this call.
			Me.InvokeAsync("VsAddinVersionCheck", New Object() {CurVersion, NewVersion, Link, Details}, Me.VsAddinVersionCheckOperationCompleted, userState)
		End Sub

		Private Sub OnVsAddinVersionCheckOperationCompleted(ByVal arg As Object)
			' VsAddinVersionCheckCompletedEvent is the backing field Visual Basic creates for the
			' event. It is Nothing when no handler is attached, and the result is then dropped.
			If (Not (Me.VsAddinVersionCheckCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent VsAddinVersionCheckCompleted(Me, New VsAddinVersionCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub

		''' <summary>
		''' Cancels a pending asynchronous call that was started with the same userState object.
		''' </summary>
		Public Shadows Sub CancelAsync(ByVal userState As Object)
			MyBase.CancelAsync(userState)
		End Sub

		Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
			' Nothing and String.Empty count as not local. Any other string goes to New Uri, which
			' throws UriFormatException for a relative or malformed address.
			If ((url Is Nothing) _
						OrElse (url Is String.Empty)) Then
				Return False
			End If
			Dim wsUri As System.Uri = New System.Uri(url)
			If ((wsUri.Port >= 1024) _
						AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
				Return True
			End If
			Return False
		End Function
	End Class

	''' <summary>
	''' Carries the four values of a finished version check, in the same order the synchronous
	''' method reads them.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class VsAddinVersionCheckCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, _
					   ByVal exception As System.Exception, _
					   ByVal cancelled As Boolean, _
					   ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Boolean
			Get
				' Throws first if the call failed or was cancelled, so none of the four getters
				' reads results in that case.
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(0), Boolean)
			End Get
		End Property

		Public ReadOnly Property NewVersion() As String
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(1), String)
			End Get
		End Property

		Public ReadOnly Property Link() As String
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(2), String)
			End Get
		End Property

		Public ReadOnly Property Details() As String
			Get
				Me.RaiseExceptionIfNecessary()
				Return CType(Me.results(3), String)
			End Get
		End Property
	End Class

	''' <summary>
	''' Handler signature for the version-check completion; read e.Error before the value getters.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")> _
	Public Delegate Sub VsAddinVersionCheckCompletedEventHandler(ByVal sender As Object, ByVal e As VsAddinVersionCheckCompletedEventArgs)

End Namespace
