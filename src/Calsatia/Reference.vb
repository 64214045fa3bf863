' Calls a bug-tracking SOAP web service, offering each remote operation as a blocking method plus
' two asynchronous overloads that report back through an event. Blocking methods pack their
' arguments into an Object array in parameter order, pass it to the base Invoke with the operation
' name, and cast the returned elements. Asynchronous overloads lazily cache one SendOrPostCallback
' per operation and hand it to InvokeAsync. That callback's private handler wraps the
' InvokeCompletedEventArgs in a typed argument and raises the matching Completed event. The
' constructor reads the endpoint from application settings, and the shadowed Url and
' UseDefaultCredentials properties share a private flag so that credentials switched on
' automatically for a localhost endpoint are switched off again when the endpoint moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Calsatia
    
    ''' <summary>
    ''' The binding name and namespace here must agree with the SOAP actions and request/response
    ''' namespaces on every method below, since together they form the messages sent to the service.
    ''' The WebServicesClientProtocol base class supplies Invoke, InvokeAsync, CancelAsync, Url and
    ''' UseDefaultCredentials, which the members here call or shadow. DebuggerStepThrough makes the
    ''' debugger step over these members, and the designer category keeps the class opening in code
    ''' view.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BugTrackingSoap", [Namespace]:="http://www.calsatia.com/WebServices/BugTracking")>  _
    Public Class BugTrackingWse
        Inherits Microsoft.Web.Services2.WebServicesClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field holds the completion delegate for one operation. It stays
        ''' Nothing until the first Async call for that operation and is then reused for every later
        ''' call, so each delegate is built at most once per instance.
        ''' </summary>
        Private LoginCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNewIssueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetIssueByNumOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveIssueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExecuteQuickReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetIssueHistoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetIssueRemarksOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetIssueAttachmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMaxAttachmentSizeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWelcomeReportsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExecuteWelcomeReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomReportQueryFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExecuteCustomReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetQuickReportsListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDateFormatOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Adding an operation takes one callback field like this, one event, and the group of
        ''' members that use them, all using the same operation name.
        ''' </summary>
        Private GetAccountsListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only in the case where the constructor itself turned default credentials on for a
        ''' localhost endpoint. It becomes True once anything assigns UseDefaultCredentials through
        ''' this class, or when the constructor found a non-local endpoint. The Url setter reads it
        ''' to decide whether that automatic choice may be undone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order of steps matters here: the URL is stored first, and only then is the
        ''' credential decision made from that stored value.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Me.Url is the shadowed property, so its setter logic runs here as well, before the
            ' flag has been given a value by the lines below.
            Me.Url = Global.SynoNix.My.MySettings.Default.SynoNix_Calsatia_BugTracking
            ' Worked case: a configured host of localhost with port 8080 passes the check (8080 is
            ' at least 1024) and gets the current user's credentials. A remote host, or localhost
            ' on the default port 80, takes the Else branch instead.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Assigning through Me.UseDefaultCredentials on the line above set the flag to
                ' True, so it is reset here to mark the credentials as chosen automatically.
                ' Swapping these two lines would leave the flag True and stop the Url setter from
                ' ever reverting the choice.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the base credential setting is left untouched and counted
                ' as already decided, so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides: the extra logic runs only when the object is referenced as this
        ''' class. Code holding it as the base type sets the base URL directly and skips the
        ''' credential handling.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when all three conditions hold: the current URL
                ' is local, the flag is False, and the new URL is not local. Moving from
                ' localhost:8080 to a remote host clears them, while moving from localhost:8080 to
                ' localhost:9090 keeps them. Any explicit assignment of UseDefaultCredentials
                ' disables this path entirely. Because AndAlso short-circuits, the new value is
                ' parsed only when the first two conditions hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark the setting as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored after the check because the check must compare the old URL in MyBase.Url
                ' with the new one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property records the choice as deliberate, whether True or
        ''' False, so the Url setter stops adjusting credentials from then on.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event fires once per finished asynchronous call, whether it succeeded,
        ''' failed or was cancelled. The base class posts the callback through the synchronization
        ''' context that was current when the Async method was called, so in a forms application
        ''' handlers run on the UI thread.
        ''' </summary>
        Public Event LoginCheckCompleted As LoginCheckCompletedEventHandler
        
        Public Event GetNewIssueCompleted As GetNewIssueCompletedEventHandler
        
        Public Event GetIssueByNumCompleted As GetIssueByNumCompletedEventHandler
        
        Public Event SaveIssueCompleted As SaveIssueCompletedEventHandler
        
        Public Event ExecuteQuickReportCompleted As ExecuteQuickReportCompletedEventHandler
        
        Public Event GetIssueHistoryCompleted As GetIssueHistoryCompletedEventHandler
        
        Public Event GetIssueRemarksCompleted As GetIssueRemarksCompletedEventHandler
        
        Public Event GetIssueAttachmentsCompleted As GetIssueAttachmentsCompletedEventHandler
        
        ''' <summary>
        ''' Attachment, report and lookup events follow the same pattern; each is raised only by its
        ''' own operation's completion handler.
        ''' </summary>
        Public Event DeleteAttachmentCompleted As DeleteAttachmentCompletedEventHandler
        
        Public Event AddAttachmentCompleted As AddAttachmentCompletedEventHandler
        
        Public Event GetMaxAttachmentSizeCompleted As GetMaxAttachmentSizeCompletedEventHandler
        
        Public Event GetWelcomeReportsCompleted As GetWelcomeReportsCompletedEventHandler
        
        Public Event ExecuteWelcomeReportCompleted As ExecuteWelcomeReportCompletedEventHandler
        
        Public Event GetCustomReportQueryFieldsCompleted As GetCustomReportQueryFieldsCompletedEventHandler
        
        Public Event ExecuteCustomReportCompleted As ExecuteCustomReportCompletedEventHandler
        
        Public Event GetQuickReportsListCompleted As GetQuickReportsListCompletedEventHandler
        
        Public Event GetDateFormatCompleted As GetDateFormatCompletedEventHandler
        
        Public Event GetAccountsListCompleted As GetAccountsListCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style means the request is a single element named after the
        ''' operation, wrapping the parameters in this namespace. The first attribute argument is
        ''' the SOAPAction value sent with the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/LoginCheck", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoginCheck() As Object
            ' New Object(-1) {} is a zero-length array (VB arrays are declared by upper bound) and
            ' serves as the argument list for an operation without parameters. Invoke blocks until
            ' the response arrives and throws on a SOAP fault or a transport error. The name
            ' string must equal this method's own name, because the base class finds the method
            ' and its attribute by that name.
            Dim results() As Object = Me.Invoke("LoginCheck", New Object(-1) {})
            ' Element 0 carries the return value; with an Object return type it is passed on
            ' without any cast.
            Return results(0)
        End Function
        
        Public Overloads Sub LoginCheckAsync()
            ' The userState overload does the work. This one passes Nothing, so calls started this
            ' way carry no token to tell them apart in the completion handler.
            Me.LoginCheckAsync(Nothing)
        End Sub
        
        Public Overloads Sub LoginCheckAsync(ByVal userState As Object)
            ' Lazy creation means the delegate is built on the first asynchronous LoginCheck and
            ' shared by every later one on this instance.
            If (Me.LoginCheckOperationCompleted Is Nothing) Then
                Me.LoginCheckOperationCompleted = AddressOf Me.OnLoginCheckOperationCompleted
            End If
            ' Returns without waiting; the base class later calls the cached callback with an
            ' InvokeCompletedEventArgs. When several calls overlap, each needs its own non-Nothing
            ' userState, because the base class refuses a new call whose userState matches one
            ' still pending.
            Me.InvokeAsync("LoginCheck", New Object(-1) {}, Me.LoginCheckOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for every asynchronous LoginCheck, so it must not assume any particular call's
        ''' state beyond what arrives in arg.
        ''' </summary>
        Private Sub OnLoginCheckOperationCompleted(ByVal arg As Object)
            ' LoginCheckCompletedEvent is the hidden delegate field that VB declares behind the
            ' LoginCheckCompleted event. When nothing has subscribed, the outcome is dropped
            ' without building event arguments.
            If (Not (Me.LoginCheckCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs here, which is why the
                ' cast is unchecked.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the same array Invoke would return from a blocking call. Error is set
                ' when the call failed, Cancelled after CancelAsync, and UserState is the token
                ' the caller supplied.
                RaiseEvent LoginCheckCompleted(Me, New LoginCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetNewIssue", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNewIssue() As BugTrackingIssue
            Dim results() As Object = Me.Invoke("GetNewIssue", New Object(-1) {})
            ' CType yields Nothing when element 0 is Nothing, and throws InvalidCastException if
            ' the deserialized object is of another type.
            Return CType(results(0),BugTrackingIssue)
        End Function
        
        Public Overloads Sub GetNewIssueAsync()
            Me.GetNewIssueAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetNewIssueAsync(ByVal userState As Object)
            If (Me.GetNewIssueOperationCompleted Is Nothing) Then
                Me.GetNewIssueOperationCompleted = AddressOf Me.OnGetNewIssueOperationCompleted
            End If
            ' The parameterless argument array is shared by GetNewIssue and GetNewIssueAsync,
            ' keeping both paths on the same wire message.
            Me.InvokeAsync("GetNewIssue", New Object(-1) {}, Me.GetNewIssueOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNewIssueOperationCompleted(ByVal arg As Object)
            ' Same subscriber check as the other handlers: without a GetNewIssueCompleted
            ' subscriber, the completed call leaves no trace.
            If (Not (Me.GetNewIssueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNewIssueCompleted(Me, New GetNewIssueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetIssueByNum", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIssueByNum(ByVal IssueNumber As Integer) As BugTrackingIssue
            ' IssueNumber is boxed into the array. The base class maps array elements to
            ' parameters by position, so the element order must match this method's parameter
            ' list.
            Dim results() As Object = Me.Invoke("GetIssueByNum", New Object() {IssueNumber})
            Return CType(results(0),BugTrackingIssue)
        End Function
        
        Public Overloads Sub GetIssueByNumAsync(ByVal IssueNumber As Integer)
            ' Forwards with Nothing as userState, which the handler passes on unchanged.
            Me.GetIssueByNumAsync(IssueNumber, Nothing)
        End Sub
        
        Public Overloads Sub GetIssueByNumAsync(ByVal IssueNumber As Integer, ByVal userState As Object)
            If (Me.GetIssueByNumOperationCompleted Is Nothing) Then
                Me.GetIssueByNumOperationCompleted = AddressOf Me.OnGetIssueByNumOperationCompleted
            End If
            ' The same boxed single-element array as the blocking call, so both paths send an
            ' identical request.
            Me.InvokeAsync("GetIssueByNum", New Object() {IssueNumber}, Me.GetIssueByNumOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetIssueByNumOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetIssueByNumCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetIssueByNumCompleted(Me, New GetIssueByNumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/SaveIssue", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveIssue(ByVal Issue As BugTrackingIssue) As BugTrackingIssue
            ' The issue is serialized into the request, and the return value is deserialized from
            ' the response, not taken from the Issue argument. Callers that need the server's
            ' version of the issue should use the returned object.
            Dim results() As Object = Me.Invoke("SaveIssue", New Object() {Issue})
            Return CType(results(0),BugTrackingIssue)
        End Function
        
        Public Overloads Sub SaveIssueAsync(ByVal Issue As BugTrackingIssue)
            Me.SaveIssueAsync(Issue, Nothing)
        End Sub
        
        Public Overloads Sub SaveIssueAsync(ByVal Issue As BugTrackingIssue, ByVal userState As Object)
            If (Me.SaveIssueOperationCompleted Is Nothing) Then
                Me.SaveIssueOperationCompleted = AddressOf Me.OnSaveIssueOperationCompleted
            End If
            ' The Issue reference is placed in the argument array when the call starts; the base
            ' class serializes it when it sends the request.
            Me.InvokeAsync("SaveIssue", New Object() {Issue}, Me.SaveIssueOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveIssueOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveIssueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveIssueCompleted(Me, New SaveIssueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/ExecuteQuickReport", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExecuteQuickReport(ByVal ReportID As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ExecuteQuickReport", New Object() {ReportID})
            ' The DataSet is rebuilt from the response; a missing element produces Nothing rather
            ' than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ExecuteQuickReportAsync(ByVal ReportID As Integer)
            Me.ExecuteQuickReportAsync(ReportID, Nothing)
        End Sub
        
        Public Overloads Sub ExecuteQuickReportAsync(ByVal ReportID As Integer, ByVal userState As Object)
            If (Me.ExecuteQuickReportOperationCompleted Is Nothing) Then
                Me.ExecuteQuickReportOperationCompleted = AddressOf Me.OnExecuteQuickReportOperationCompleted
            End If
            ' ReportID is the only argument; the handler below reports the DataSet result through
            ' ExecuteQuickReportCompleted.
            Me.InvokeAsync("ExecuteQuickReport", New Object() {ReportID}, Me.ExecuteQuickReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnExecuteQuickReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecuteQuickReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExecuteQuickReportCompleted(Me, New ExecuteQuickReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetIssueHistory", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIssueHistory(ByVal IssueNumber As Integer) As System.Data.DataSet
            ' Sends the issue number and receives a DataSet, following the same positional packing
            ' as GetIssueByNum.
            Dim results() As Object = Me.Invoke("GetIssueHistory", New Object() {IssueNumber})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetIssueHistoryAsync(ByVal IssueNumber As Integer)
            Me.GetIssueHistoryAsync(IssueNumber, Nothing)
        End Sub
        
        Public Overloads Sub GetIssueHistoryAsync(ByVal IssueNumber As Integer, ByVal userState As Object)
            If (Me.GetIssueHistoryOperationCompleted Is Nothing) Then
                Me.GetIssueHistoryOperationCompleted = AddressOf Me.OnGetIssueHistoryOperationCompleted
            End If
            ' The history DataSet reaches subscribers only through the Results array in the
            ' completed event arguments.
            Me.InvokeAsync("GetIssueHistory", New Object() {IssueNumber}, Me.GetIssueHistoryOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetIssueHistoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetIssueHistoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetIssueHistoryCompleted(Me, New GetIssueHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetIssueRemarks", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIssueRemarks(ByVal IssueNumber As Integer) As System.Data.DataSet
            ' Same request shape as GetIssueHistory; only the operation name and the SOAP action
            ' differ.
            Dim results() As Object = Me.Invoke("GetIssueRemarks", New Object() {IssueNumber})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetIssueRemarksAsync(ByVal IssueNumber As Integer)
            Me.GetIssueRemarksAsync(IssueNumber, Nothing)
        End Sub
        
        Public Overloads Sub GetIssueRemarksAsync(ByVal IssueNumber As Integer, ByVal userState As Object)
            If (Me.GetIssueRemarksOperationCompleted Is Nothing) Then
                Me.GetIssueRemarksOperationCompleted = AddressOf Me.OnGetIssueRemarksOperationCompleted
            End If
            ' Callbacks are per operation, so remarks and history requests running at once
            ' complete through separate handlers.
            Me.InvokeAsync("GetIssueRemarks", New Object() {IssueNumber}, Me.GetIssueRemarksOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetIssueRemarksOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetIssueRemarksCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetIssueRemarksCompleted(Me, New GetIssueRemarksCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetIssueAttachments", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIssueAttachments(ByVal IssueNumber As Integer) As String()
            Dim results() As Object = Me.Invoke("GetIssueAttachments", New Object() {IssueNumber})
            ' CType on an array type checks the runtime type, so element 0 must be a String array
            ' or the cast throws.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetIssueAttachmentsAsync(ByVal IssueNumber As Integer)
            Me.GetIssueAttachmentsAsync(IssueNumber, Nothing)
        End Sub
        
        Public Overloads Sub GetIssueAttachmentsAsync(ByVal IssueNumber As Integer, ByVal userState As Object)
            If (Me.GetIssueAttachmentsOperationCompleted Is Nothing) Then
                Me.GetIssueAttachmentsOperationCompleted = AddressOf Me.OnGetIssueAttachmentsOperationCompleted
            End If
            ' Attachment listings started here finish in OnGetIssueAttachmentsOperationCompleted,
            ' which raises GetIssueAttachmentsCompleted.
            Me.InvokeAsync("GetIssueAttachments", New Object() {IssueNumber}, Me.GetIssueAttachmentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetIssueAttachmentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetIssueAttachmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetIssueAttachmentsCompleted(Me, New GetIssueAttachmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/DeleteAttachment", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteAttachment(ByVal IssueNumber As Integer, ByVal FileUrl As String) As DeleteAttachmentResult
            ' Two arguments go in parameter order, IssueNumber first and FileUrl second; swapping
            ' them would send each value under the other element.
            Dim results() As Object = Me.Invoke("DeleteAttachment", New Object() {IssueNumber, FileUrl})
            Return CType(results(0),DeleteAttachmentResult)
        End Function
        
        Public Overloads Sub DeleteAttachmentAsync(ByVal IssueNumber As Integer, ByVal FileUrl As String)
            Me.DeleteAttachmentAsync(IssueNumber, FileUrl, Nothing)
        End Sub
        
        Public Overloads Sub DeleteAttachmentAsync(ByVal IssueNumber As Integer, ByVal FileUrl As String, ByVal userState As Object)
            If (Me.DeleteAttachmentOperationCompleted Is Nothing) Then
                Me.DeleteAttachmentOperationCompleted = AddressOf Me.OnDeleteAttachmentOperationCompleted
            End If
            ' The array order matches the blocking call, which the base class relies on when it
            ' maps elements to parameters by position.
            Me.InvokeAsync("DeleteAttachment", New Object() {IssueNumber, FileUrl}, Me.DeleteAttachmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteAttachmentCompleted(Me, New DeleteAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/AddAttachment", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddAttachment(ByVal IssueNumber As Integer, ByVal FileName As String) As AddAttachmentResult
            ' IssueNumber then FileName, the same two-element layout as DeleteAttachment but under
            ' the AddAttachment action.
            Dim results() As Object = Me.Invoke("AddAttachment", New Object() {IssueNumber, FileName})
            Return CType(results(0),AddAttachmentResult)
        End Function
        
        Public Overloads Sub AddAttachmentAsync(ByVal IssueNumber As Integer, ByVal FileName As String)
            Me.AddAttachmentAsync(IssueNumber, FileName, Nothing)
        End Sub
        
        Public Overloads Sub AddAttachmentAsync(ByVal IssueNumber As Integer, ByVal FileName As String, ByVal userState As Object)
            If (Me.AddAttachmentOperationCompleted Is Nothing) Then
                Me.AddAttachmentOperationCompleted = AddressOf Me.OnAddAttachmentOperationCompleted
            End If
            ' The result object arrives later in the event's Results array rather than as a return
            ' value.
            Me.InvokeAsync("AddAttachment", New Object() {IssueNumber, FileName}, Me.AddAttachmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddAttachmentCompleted(Me, New AddAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetMaxAttachmentSize", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMaxAttachmentSize() As Integer
            Dim results() As Object = Me.Invoke("GetMaxAttachmentSize", New Object(-1) {})
            ' In VB, CType of Nothing to Integer gives 0, so an absent value reads as 0 instead of
            ' throwing.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub GetMaxAttachmentSizeAsync()
            Me.GetMaxAttachmentSizeAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetMaxAttachmentSizeAsync(ByVal userState As Object)
            If (Me.GetMaxAttachmentSizeOperationCompleted Is Nothing) Then
                Me.GetMaxAttachmentSizeOperationCompleted = AddressOf Me.OnGetMaxAttachmentSizeOperationCompleted
            End If
            ' The size comes back to subscribers as the boxed Integer in element 0 of Results.
            Me.InvokeAsync("GetMaxAttachmentSize", New Object(-1) {}, Me.GetMaxAttachmentSizeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMaxAttachmentSizeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMaxAttachmentSizeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMaxAttachmentSizeCompleted(Me, New GetMaxAttachmentSizeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetWelcomeReports", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWelcomeReports() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("GetWelcomeReports", New Object(-1) {})
            ' Element 0 is the DataSet; there are no ByRef parameters, so the array has nothing
            ' else of use.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetWelcomeReportsAsync()
            Me.GetWelcomeReportsAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetWelcomeReportsAsync(ByVal userState As Object)
            If (Me.GetWelcomeReportsOperationCompleted Is Nothing) Then
                Me.GetWelcomeReportsOperationCompleted = AddressOf Me.OnGetWelcomeReportsOperationCompleted
            End If
            ' Completion is reported through GetWelcomeReportsCompleted; without a subscriber the
            ' result is discarded.
            Me.InvokeAsync("GetWelcomeReports", New Object(-1) {}, Me.GetWelcomeReportsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWelcomeReportsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWelcomeReportsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWelcomeReportsCompleted(Me, New GetWelcomeReportsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/ExecuteWelcomeReport", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExecuteWelcomeReport(ByVal ReportID As String, ByRef Description As String) As System.Data.DataSet
            ' Description goes out in the request and also comes back. The base class puts the
            ' return value at index 0, followed by ByRef parameters in order, so results(1) is the
            ' returned description.
            Dim results() As Object = Me.Invoke("ExecuteWelcomeReport", New Object() {ReportID, Description})
            ' Overwrites the caller's variable because Description is ByRef. This happens before
            ' the DataSet cast below, so the variable changes even if that cast throws.
            Description = CType(results(1),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The Async overloads take Description ByVal, so no caller variable is ever updated. The
        ''' returned description exists only in the Results array handed to the completion event.
        ''' </summary>
        Public Overloads Sub ExecuteWelcomeReportAsync(ByVal ReportID As String, ByVal Description As String)
            Me.ExecuteWelcomeReportAsync(ReportID, Description, Nothing)
        End Sub
        
        Public Overloads Sub ExecuteWelcomeReportAsync(ByVal ReportID As String, ByVal Description As String, ByVal userState As Object)
            If (Me.ExecuteWelcomeReportOperationCompleted Is Nothing) Then
                Me.ExecuteWelcomeReportOperationCompleted = AddressOf Me.OnExecuteWelcomeReportOperationCompleted
            End If
            ' Same two-element layout as the blocking call; the response's second element reaches
            ' the handler as part of Results.
            Me.InvokeAsync("ExecuteWelcomeReport", New Object() {ReportID, Description}, Me.ExecuteWelcomeReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnExecuteWelcomeReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecuteWelcomeReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on, including both the DataSet and the
                ' returned description.
                RaiseEvent ExecuteWelcomeReportCompleted(Me, New ExecuteWelcomeReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetCustomReportQueryFields", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomReportQueryFields(ByVal UserDefinedFieldsOnly As Boolean) As IssueField()
            ' A single Boolean argument; True and False send different requests, and the matching
            ' IssueField array is cast from element 0.
            Dim results() As Object = Me.Invoke("GetCustomReportQueryFields", New Object() {UserDefinedFieldsOnly})
            Return CType(results(0),IssueField())
        End Function
        
        Public Overloads Sub GetCustomReportQueryFieldsAsync(ByVal UserDefinedFieldsOnly As Boolean)
            Me.GetCustomReportQueryFieldsAsync(UserDefinedFieldsOnly, Nothing)
        End Sub
        
        Public Overloads Sub GetCustomReportQueryFieldsAsync(ByVal UserDefinedFieldsOnly As Boolean, ByVal userState As Object)
            If (Me.GetCustomReportQueryFieldsOperationCompleted Is Nothing) Then
                Me.GetCustomReportQueryFieldsOperationCompleted = AddressOf Me.OnGetCustomReportQueryFieldsOperationCompleted
            End If
            ' The Boolean is boxed into the array exactly as in the blocking call.
            Me.InvokeAsync("GetCustomReportQueryFields", New Object() {UserDefinedFieldsOnly}, Me.GetCustomReportQueryFieldsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomReportQueryFieldsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCustomReportQueryFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomReportQueryFieldsCompleted(Me, New GetCustomReportQueryFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/ExecuteCustomReport", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExecuteCustomReport(ByVal QueryFields() As IssueField, ByRef Description As String) As System.Data.DataSet
            ' The IssueField array and the description are sent together. As with
            ' ExecuteWelcomeReport, results(0) is the DataSet and results(1) the returned
            ' description.
            Dim results() As Object = Me.Invoke("ExecuteCustomReport", New Object() {QueryFields, Description})
            ' Written back through ByRef before the return value is cast, so the caller's
            ' Description changes even when the cast below fails.
            Description = CType(results(1),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ExecuteCustomReportAsync(ByVal QueryFields() As IssueField, ByVal Description As String)
            Me.ExecuteCustomReportAsync(QueryFields, Description, Nothing)
        End Sub
        
        ''' <summary>
        ''' Description is ByVal here too, so the server's updated description is available only in
        ''' the completion event's Results.
        ''' </summary>
        Public Overloads Sub ExecuteCustomReportAsync(ByVal QueryFields() As IssueField, ByVal Description As String, ByVal userState As Object)
            If (Me.ExecuteCustomReportOperationCompleted Is Nothing) Then
                Me.ExecuteCustomReportOperationCompleted = AddressOf Me.OnExecuteCustomReportOperationCompleted
            End If
            ' The QueryFields array reference is placed in the argument array when the call starts
            ' and serialized when the request is sent.
            Me.InvokeAsync("ExecuteCustomReport", New Object() {QueryFields, Description}, Me.ExecuteCustomReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnExecuteCustomReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecuteCustomReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExecuteCustomReportCompleted(Me, New ExecuteCustomReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetQuickReportsList", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetQuickReportsList() As QuickReport()
            Dim results() As Object = Me.Invoke("GetQuickReportsList", New Object(-1) {})
            ' The QuickReport array from this call is the same type passed by the event for the
            ' asynchronous form.
            Return CType(results(0),QuickReport())
        End Function
        
        Public Overloads Sub GetQuickReportsListAsync()
            Me.GetQuickReportsListAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetQuickReportsListAsync(ByVal userState As Object)
            If (Me.GetQuickReportsListOperationCompleted Is Nothing) Then
                Me.GetQuickReportsListOperationCompleted = AddressOf Me.OnGetQuickReportsListOperationCompleted
            End If
            ' Uses the zero-length argument array because the operation takes no parameters.
            Me.InvokeAsync("GetQuickReportsList", New Object(-1) {}, Me.GetQuickReportsListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetQuickReportsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetQuickReportsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetQuickReportsListCompleted(Me, New GetQuickReportsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetDateFormat", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDateFormat() As String
            Dim results() As Object = Me.Invoke("GetDateFormat", New Object(-1) {})
            ' CType of Nothing to String gives Nothing, so a response without a value yields
            ' Nothing, not an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetDateFormatAsync()
            Me.GetDateFormatAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetDateFormatAsync(ByVal userState As Object)
            If (Me.GetDateFormatOperationCompleted Is Nothing) Then
                Me.GetDateFormatOperationCompleted = AddressOf Me.OnGetDateFormatOperationCompleted
            End If
            ' The format string is delivered through GetDateFormatCompleted once the response
            ' arrives.
            Me.InvokeAsync("GetDateFormat", New Object(-1) {}, Me.GetDateFormatOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDateFormatOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDateFormatCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDateFormatCompleted(Me, New GetDateFormatCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.calsatia.com/WebServices/BugTracking/GetAccountsList", RequestNamespace:="http://www.calsatia.com/WebServices/BugTracking", ResponseNamespace:="http://www.calsatia.com/WebServices/BugTracking", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAccountsList() As String()
            Dim results() As Object = Me.Invoke("GetAccountsList", New Object(-1) {})
            ' Same String array cast as GetIssueAttachments, with the same InvalidCastException on
            ' a mismatched type.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetAccountsListAsync()
            Me.GetAccountsListAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetAccountsListAsync(ByVal userState As Object)
            If (Me.GetAccountsListOperationCompleted Is Nothing) Then
                Me.GetAccountsListOperationCompleted = AddressOf Me.OnGetAccountsListOperationCompleted
            End If
            ' The last operation; like the others, it reuses one callback per instance across all
            ' its calls.
            Me.InvokeAsync("GetAccountsList", New Object(-1) {}, Me.GetAccountsListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAccountsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAccountsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The base arguments are forwarded unchanged, so Error and Cancelled reach
                ' subscribers exactly as the base class reported them.
                RaiseEvent GetAccountsListCompleted(Me, New GetAccountsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with this userState. Its
        ''' completion handler still runs, with Cancelled set, so the matching Completed event still
        ''' fires.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host is localhost, compared ignoring case,
        ''' and whose port is at least 1024. Nothing returns False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a string that is not an absolute URI, so
            ' such a value makes the constructor or the Url setter throw.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port comes from the URL or the scheme's default. A localhost URL with no explicit
            ' port uses 80 for http and so returns False, while localhost:1024 returns True.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, including a remote name or a loopback address written as an IP,
            ' falls through to False.
            Return false
        End Function
    End Class
    
End Namespace
