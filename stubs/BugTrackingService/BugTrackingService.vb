' Stand-in for the bug-tracking SOAP service (proxy Calsatia.BugTrackingWse) and the version-check
' service (proxy Tools.Tools). A console program on HttpListener at the addresses My.MySettings
' defaults to (port 8080 unless the command line names another); it answers SOAP 1.1
' document/literal wrapped calls from the accounts in BugTrackingData.xml and the issues, history,
' remarks and attachments it keeps in memory, and serves each attachment's bytes at its address.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization
Imports SynoNix.Calsatia
Imports <xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/">
Imports <xmlns:wsse="http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd">
Imports <xmlns:wsu="http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-utility-1.0.xsd">
Imports <xmlns:att="urn:stubs:Microsoft.Web.Services2:Attachments">

''' <summary>
''' Main loads BugTrackingData.xml into Data once and copies each account's issue elements into
''' Issues, then hands each request to Answer or SendFile by its path. Answer makes a new
''' BugTracking (whose constructor checks the token in that call's SOAP header) or Tools object for
''' every call, invokes the named method through reflection, and builds its parameters and reply
''' with XmlSerializers cached in Serializers by type, namespace and element name. Issues and
''' FileCount are module-level, so issues, history, remarks and attachments added by one call are
''' seen by later calls until the process ends. StoredFile.Url builds addresses under BaseUrl that
''' SendFile resolves by the number before the comma alone.
''' </summary>
Module BugTrackingService

    Public Const BugNs As String = "http://www.calsatia.com/WebServices/BugTracking"
    Public Const ToolsNs As String = "http://tempuri.org/WebServices/Tools"
    Public Data As XElement
    Public BaseUrl As String
    Public Issues As New List(Of StoredIssue)
    Public FileCount As Integer
    Private Serializers As New Dictionary(Of String, XmlSerializer)

    Sub Main(ByVal args() As String)
        BaseUrl = "http://localhost:" & If(args.Length > 0, args(0), "8080") & "/"
        Data = XElement.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BugTrackingData.xml"))
        For Each acc As XElement In Data.<account>
            For Each el As XElement In acc.<issue>
                Issues.Add(New StoredIssue(acc.@name, el))
            Next
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add(BaseUrl)
        listener.Start()
        Console.WriteLine("listening on " & BaseUrl)
        ' One request at a time, so the state needs no locks.
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Select Case ctx.Request.Url.AbsolutePath
                Case "/WebServices/BugTracking.asmx"
                    Answer(ctx, BugNs)
                Case "/WebServices/Tools.asmx"
                    Answer(ctx, ToolsNs)
                Case Else
                    SendFile(ctx)
            End Select
            ctx.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' GET /attachments/ID,name answers the attachment's bytes.
    ''' </summary>
    Private Sub SendFile(ByVal ctx As HttpListenerContext)
        Dim id As String = ctx.Request.Url.AbsolutePath.Replace("/attachments/", "").Split(","c)(0)
        Dim file As StoredFile = Issues.SelectMany(Function(i) i.Files).FirstOrDefault(Function(f) f.Id.ToString() = id)
        If file Is Nothing Then
            ctx.Response.StatusCode = 404
        Else
            ctx.Response.ContentType = "application/octet-stream"
            ctx.Response.OutputStream.Write(file.Data, 0, file.Data.Length)
        End If
    End Sub

    ''' <summary>
    ''' Calls the method named by SOAPAction on the service's class: each parameter is read from the
    ''' element of its name, the result is sent as OpResult and ByRef parameters after it. Any error
    ''' becomes a SOAP fault whose faultstring is its message.
    ''' </summary>
    Private Sub Answer(ByVal ctx As HttpListenerContext, ByVal ns As String)
        Dim reply As XElement
        Try
            Dim env As XElement = XElement.Load(ctx.Request.InputStream)
            Dim action As String = ("" & ctx.Request.Headers("SOAPAction")).Trim(""""c)
            Dim op As String = action.Substring(action.LastIndexOf("/"c) + 1)
            Dim wrapper As XElement = env.<soap:Body>.Elements(XName.Get(op, ns)).FirstOrDefault()
            Dim svc As Object = If(ns = BugNs, New BugTracking(env.<soap:Header>.FirstOrDefault()), New Tools)
            Dim m As MethodInfo = svc.GetType().GetMethod(op, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If action <> ns & "/" & op OrElse wrapper Is Nothing OrElse m Is Nothing Then Throw New Exception("Unknown operation " & action)
            Dim pars() As ParameterInfo = m.GetParameters()
            Dim args(pars.Length - 1) As Object
            For i As Integer = 0 To pars.Length - 1
                Dim el As XElement = wrapper.Element(XName.Get(pars(i).Name, ns))
                If el IsNot Nothing Then args(i) = Serializer(pars(i).Name, pars(i).ParameterType, ns).Deserialize(el.CreateReader())
            Next
            reply = New XElement(XName.Get(op & "Response", ns), ToXml(op & "Result", m.ReturnType, m.Invoke(svc, args), ns))
            For i As Integer = 0 To pars.Length - 1
                If pars(i).ParameterType.IsByRef Then reply.Add(ToXml(pars(i).Name, pars(i).ParameterType, args(i), ns))
            Next
            reply = <soap:Envelope><soap:Body><%= reply %></soap:Body></soap:Envelope>
        Catch ex As Exception
            If TypeOf ex Is TargetInvocationException Then ex = ex.InnerException
            ctx.Response.StatusCode = 500
            reply = <soap:Envelope><soap:Body><soap:Fault><faultcode>soap:Server</faultcode><faultstring><%= ex.Message %></faultstring><detail/></soap:Fault></soap:Body></soap:Envelope>
        End Try
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        reply.Save(ctx.Response.OutputStream)
    End Sub

    Private Function Serializer(ByVal name As String, ByVal t As Type, ByVal ns As String) As XmlSerializer
        If t.IsByRef Then t = t.GetElementType()
        Dim key As String = t.FullName & " " & ns & " " & name
        If Not Serializers.ContainsKey(key) Then Serializers(key) = New XmlSerializer(t, Nothing, New Type() {}, New XmlRootAttribute(name) With {.Namespace = ns}, ns)
        Return Serializers(key)
    End Function

    ''' <summary>
    ''' Nothing (an element left out, which the proxy reads as Nothing) for a Nothing value.
    ''' </summary>
    Private Function ToXml(ByVal name As String, ByVal t As Type, ByVal value As Object, ByVal ns As String) As XElement
        If value Is Nothing Then Return Nothing
        Dim doc As New XDocument
        Using w As XmlWriter = doc.CreateWriter()
            Serializer(name, t, ns).Serialize(w, value)
        End Using
        Return doc.Root
    End Function

    Public Function Table(ByVal name As String, ByVal ParamArray columns() As String) As DataTable
        Dim t As New DataTable(name)
        For Each c As String In columns
            t.Columns.Add(c)
        Next
        Return t
    End Function

End Module

Public Class StoredIssue
    Public Account As String
    Public Number As Integer
    Public SubmittedOn As String
    Public Values As New Dictionary(Of String, String)
    Public History As DataTable = Table("History", "Date", "Time", "UserName", "FieldName", "Change")
    Public Remarks As DataTable = Table("Remarks", "Remarks", "Date", "time", "userName")
    Public Files As New List(Of StoredFile)

    ''' <summary>
    ''' From an issue element: number, submittedOn and one attribute per field value.
    ''' </summary>
    Public Sub New(ByVal account As String, ByVal el As XElement)
        Me.Account = account
        For Each a As XAttribute In el.Attributes
            Values(a.Name.LocalName) = a.Value
        Next
        Number = CInt(Value("number"))
        SubmittedOn = Value("submittedOn")
    End Sub

    Public Function Value(ByVal name As String) As String
        Return If(Values.ContainsKey(name), Values(name), "")
    End Function
End Class

Public Class StoredFile
    Public Id As Integer
    Public Name As String
    Public Owner As String
    Public Data As Byte()

    Public ReadOnly Property Url() As String
        Get
            Return BaseUrl & "attachments/" & Id & "," & Name
        End Get
    End Property
End Class

''' <summary>
''' The bug-tracking operations, for the account and user of the call's UsernameToken.
''' </summary>
Public Class BugTracking
    Private Acc As XElement
    Private User As XElement
    Private Attached As List(Of Byte())

    ''' <summary>
    ''' Checks the wsse:Security header: "account\user", Password = Base64(SHA-1(nonce + created +
    ''' password)), and a timestamp not expired. Takes the Attachments header's files.
    ''' </summary>
    Friend Sub New(ByVal header As XElement)
        Try
            Dim token As XElement = header.<wsse:Security>.<wsse:UsernameToken>.Single()
            Dim names() As String = token.<wsse:Username>.Value.ToLower().Split("\"c)
            Acc = Data.<account>.Single(Function(a) a.@name = names(0))
            User = Acc.<user>.Single(Function(u) u.@name = names(1))
            Dim digest() As Byte = SHA1.Create().ComputeHash(Convert.FromBase64String(token.<wsse:Nonce>.Value).Concat(Encoding.UTF8.GetBytes(token.<wsu:Created>.Value & User.@password)).ToArray())
            Dim expires As DateTime = XmlConvert.ToDateTime(header.<wsse:Security>.<wsu:Timestamp>.<wsu:Expires>.Value, XmlDateTimeSerializationMode.Utc)
            If Convert.ToBase64String(digest) = token.<wsse:Password>.Value AndAlso expires > DateTime.UtcNow Then
                Attached = header.<att:Attachments>.<att:Attachment>.Select(Function(a) Convert.FromBase64String(a.Value)).ToList()
                Return
            End If
        Catch
        End Try
        Throw New Exception("The security token could not be authenticated or authorized")
    End Sub

    Public Function LoginCheck() As Object
        Return True
    End Function

    Public Function GetAccountsList() As String()
        Return (From a In Data.<account> Where a.<user>.Any(Function(u) u.@name = User.@name) Select a.@name).ToArray()
    End Function

    Public Function GetDateFormat() As String
        Return Acc.@dateFormat
    End Function

    Public Function GetNewIssue() As BugTrackingIssue
        Return MakeIssue(New StoredIssue(Acc.@name, <issue number="0"/>))
    End Function

    Public Function GetIssueByNum(ByVal IssueNumber As Integer) As BugTrackingIssue
        Dim st As StoredIssue = Find(IssueNumber)
        Return If(st Is Nothing, Nothing, MakeIssue(st))
    End Function

    ''' <summary>
    ''' A new issue (number 0) gets the next number; for an existing one each changed field becomes a
    ''' history row. A remarks value becomes a remark and is never stored as the field's value.
    ''' </summary>
    Public Function SaveIssue(ByVal Issue As BugTrackingIssue) As BugTrackingIssue
        If User.@readOnly = "true" Then Throw New Exception("User " & User.@name & " may only read issues")
        Dim sent As New Dictionary(Of String, String)
        For Each f As IssueField In Issue.FieldsArray
            sent(f.SystemName) = "" & f.Value
        Next
        For Each f As XElement In Acc.<field>
            If Not sent.ContainsKey(f.@name) Then sent(f.@name) = ""
            If f.@required = "true" AndAlso sent(f.@name).Trim() = "" Then Throw New Exception(f.@caption & " must be filled")
        Next
        Dim st As StoredIssue = Find(Issue.IssueNumber)
        If st Is Nothing Then
            If Issue.IssueNumber <> 0 Then Throw New Exception("Issue number " & Issue.IssueNumber & " was not found")
            st = New StoredIssue(Acc.@name, <issue number=<%= Mine().Select(Function(i) i.Number).DefaultIfEmpty().Max() + 1 %> submittedOn=<%= DateText() & " " & Now.ToString("HH:mm") %>/>)
            Issues.Add(st)
        End If
        For Each f As XElement In Acc.<field>
            Dim old As String = st.Value(f.@name)
            If f.@name = "remarks" Then
                If sent(f.@name).Trim() <> "" Then st.Remarks.Rows.Add(sent(f.@name), DateText(), Now.ToString("HH:mm"), User.@name)
            ElseIf sent(f.@name) <> old Then
                If Issue.IssueNumber <> 0 Then st.History.Rows.Add(DateText(), Now.ToString("HH:mm:ss"), User.@name, f.@caption, "'" & old & "' -> '" & sent(f.@name) & "'")
                st.Values(f.@name) = sent(f.@name)
            End If
        Next
        Return MakeIssue(st)
    End Function

    Public Function GetIssueHistory(ByVal IssueNumber As Integer) As DataSet
        Return Wrap(Found(IssueNumber).History.Copy())
    End Function

    Public Function GetIssueRemarks(ByVal IssueNumber As Integer) As DataSet
        Return Wrap(Found(IssueNumber).Remarks.Copy())
    End Function

    Public Function GetIssueAttachments(ByVal IssueNumber As Integer) As String()
        Return Mine().Where(Function(i) i.Number = IssueNumber).SelectMany(Function(i) i.Files).Select(Function(f) f.Url).ToArray()
    End Function

    Public Function AddAttachment(ByVal IssueNumber As Integer, ByVal FileName As String) As AddAttachmentResult
        Dim st As StoredIssue = Find(IssueNumber)
        If st Is Nothing Then Return AddAttachmentResult.InvalidIssueNumber
        If Attached.Count = 0 Then Return AddAttachmentResult.NoFileRecieved
        If Attached.Count > 1 Then Return AddAttachmentResult.MoreThanOneFileRecieved
        If Attached(0).Length > GetMaxAttachmentSize() Then Return AddAttachmentResult.SizeTooBig
        If {".bat", ".exe", ".com", ".config", ".asp", ".aspx", ".asmx"}.Contains(Path.GetExtension(FileName).ToLower()) Then Return AddAttachmentResult.InvalidExtension
        FileCount += 1
        st.Files.Add(New StoredFile With {.Id = FileCount, .Name = FileName, .Owner = User.@name, .Data = Attached(0)})
        Return AddAttachmentResult.OK
    End Function

    Public Function DeleteAttachment(ByVal IssueNumber As Integer, ByVal FileUrl As String) As DeleteAttachmentResult
        Dim st As StoredIssue = Find(IssueNumber)
        Dim file As StoredFile = If(st Is Nothing, Nothing, st.Files.FirstOrDefault(Function(f) f.Url = FileUrl))
        If file Is Nothing OrElse file.Owner <> User.@name Then Return DeleteAttachmentResult.AccessDenied
        st.Files.Remove(file)
        Return DeleteAttachmentResult.OK
    End Function

    Public Function GetMaxAttachmentSize() As Integer
        Return CInt(Acc.@maxAttachmentSize)
    End Function

    Public Function GetQuickReportsList() As QuickReport()
        Return (From r In Acc.<report> Select New QuickReport With {.ID = CInt(r.@id), .Name = r.@name, .Description = r.@description}).ToArray()
    End Function

    Public Function ExecuteQuickReport(ByVal ReportID As Integer) As DataSet
        Dim rep As XElement = Acc.<report>.FirstOrDefault(Function(r) r.@id = ReportID.ToString())
        If rep Is Nothing Then Throw New Exception("Report " & ReportID & " was not found")
        Return Report(rep.@filter.Replace("$user", User.@name))
    End Function

    ''' <summary>
    ''' One table per welcome field, "1. Issues by ...": a row per value the issues hold, with the
    ''' count, the value and the report ID "field=value".
    ''' </summary>
    Public Function GetWelcomeReports() As DataSet
        Dim ds As New DataSet
        For Each w As XElement In Acc.<welcome>
            Dim f As XElement = Field(w.@field)
            Dim t As DataTable = ds.Tables.Add((ds.Tables.Count + 1) & ". Issues by " & f.@caption.ToLower())
            t.Columns.Add("Issues", GetType(Integer))
            t.Columns.Add(f.@caption)
            t.Columns.Add("ID")
            For Each g In Mine().GroupBy(Function(i) i.Value(f.@name))
                t.Rows.Add(g.Count(), If(g.Key = "", "(none)", g.Key), f.@name & "=" & g.Key)
            Next
        Next
        Return ds
    End Function

    Public Function ExecuteWelcomeReport(ByVal ReportID As String, ByRef Description As String) As DataSet
        Dim cond() As String = ReportID.Split(New Char() {"="c}, 2)
        Description = "Issues whose " & Field(cond(0)).@caption.ToLower() & " is " & If(cond(1) = "", "empty", cond(1))
        Return Report(ReportID)
    End Function

    ''' <summary>
    ''' The account's issues whose field equals the value of the filter "field=value" (all for ""):
    ''' the number first, then the account's report columns.
    ''' </summary>
    Private Function Report(ByVal filter As String) As DataSet
        Dim cond() As String = filter.Split(New Char() {"="c}, 2)
        Dim cols() As String = Acc.@reportColumns.Split(","c)
        Dim t As New DataTable("Issues")
        t.Columns.Add("Number", GetType(Integer))
        For Each c As String In cols
            t.Columns.Add(Field(c).@caption)
        Next
        For Each st As StoredIssue In Mine()
            If filter = "" OrElse st.Value(cond(0)) = cond(1) Then t.Rows.Add(New Object() {st.Number}.Concat(cols.Select(Function(c) st.Value(c))).ToArray())
        Next
        Return Wrap(t)
    End Function

    Private Function MakeIssue(ByVal st As StoredIssue) As BugTrackingIssue
        Return New BugTrackingIssue With {.IssueNumber = st.Number, .SubmittedOn = st.SubmittedOn, .IsReadOnly = User.@readOnly = "true", _
            .FieldsArray = (From f In Acc.<field> Select New IssueField With {.SystemName = f.@name, .Caption = f.@caption, .Value = st.Value(f.@name), _
                .IsRequired = f.@required = "true", .CanNotify = f.@notify = "true", .ValueList = f.@values?.Split(","c), _
                .Layout = New FieldLayout With {.Position = f.@position, .FieldType = f.@type, .LinesNum = Val(f.@lines)}}).ToArray()}
    End Function

    Private Function Mine() As IEnumerable(Of StoredIssue)
        Return Issues.Where(Function(i) i.Account = Acc.@name)
    End Function

    Private Function Find(ByVal number As Integer) As StoredIssue
        Return Mine().FirstOrDefault(Function(i) i.Number = number)
    End Function

    Private Function Found(ByVal number As Integer) As StoredIssue
        Found = Find(number)
        If Found Is Nothing Then Throw New Exception("Issue number " & number & " was not found")
    End Function

    Private Function Field(ByVal name As String) As XElement
        Return Acc.<field>.First(Function(f) f.@name = name)
    End Function

    ''' <summary>
    ''' Today in the account's format ("dd/mm/yyyy" is written dd/MM/yyyy).
    ''' </summary>
    Private Function DateText() As String
        Return Now.ToString(Acc.@dateFormat.Replace("mm", "MM"), Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function Wrap(ByVal t As DataTable) As DataSet
        Wrap = New DataSet
        Wrap.Tables.Add(t)
    End Function
End Class

''' <summary>
''' The version-check operation; it needs no login.
''' </summary>
Public Class Tools
    Public Function VsAddinVersionCheck(ByVal CurVersion As String, ByRef NewVersion As String, ByRef Link As String, ByRef Details As String) As Boolean
        Dim v As XElement = Data.<version>.Single()
        If v.@number = CurVersion Then Return False
        NewVersion = v.@number
        Link = v.@link
        Details = v.@details
        Return True
    End Function
End Class
