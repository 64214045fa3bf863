' Stand-in for Microsoft.Web.Services2 (WSE 2.0), which no package registry serves. It holds only
' the members the add-in calls. Every call made through WebServicesClientProtocol carries a
' wsse:Security SOAP header with the UsernameToken (WS-Security UsernameToken profile, hashed
' password) and a wsu:Timestamp; the attachments queued in RequestSoapContext travel base64-encoded
' in an Attachments header of this stand-in's own and are cleared after the call.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace Microsoft.Web.Services2

    Public Class WebServicesClientProtocol
        Inherits SoapHttpClientProtocol

        Public Const WsseNs As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd"
        Public Const WsuNs As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-utility-1.0.xsd"
        Public Const DigestType As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-username-token-profile-1.0#PasswordDigest"
        Public Const AttachmentsNs As String = "urn:stubs:Microsoft.Web.Services2:Attachments"

        Private ReadOnly _requestSoapContext As New SoapContext

        Public ReadOnly Property RequestSoapContext() As SoapContext
            Get
                Return _requestSoapContext
            End Get
        End Property

        Protected Overrides Function GetWriterForMessage(ByVal message As SoapClientMessage, ByVal bufferSize As Integer) As XmlWriter
            Dim doc As New XmlDocument
            message.Headers.Add(New SoapUnknownHeader With {.Element = _requestSoapContext.Security.ToXml(doc)})
            If _requestSoapContext.Attachments.Count > 0 Then
                message.Headers.Add(New SoapUnknownHeader With {.Element = _requestSoapContext.Attachments.ToXml(doc)})
                _requestSoapContext.Attachments.Clear()
            End If
            Return MyBase.GetWriterForMessage(message, bufferSize)
        End Function
    End Class

    Public Class SoapContext
        Private ReadOnly _security As New Security.Security
        Private ReadOnly _attachments As New Attachments.AttachmentCollection

        Public ReadOnly Property Security() As Security.Security
            Get
                Return _security
            End Get
        End Property

        Public ReadOnly Property Attachments() As Attachments.AttachmentCollection
            Get
                Return _attachments
            End Get
        End Property
    End Class

End Namespace

Namespace Microsoft.Web.Services2.Security

    Public Class Security
        Private ReadOnly _tokens As New System.Collections.ArrayList
        Private ReadOnly _elements As New System.Collections.ArrayList
        Private ReadOnly _timestamp As New Timestamp

        Public ReadOnly Property Tokens() As System.Collections.ArrayList
            Get
                Return _tokens
            End Get
        End Property

        Public ReadOnly Property Elements() As System.Collections.ArrayList
            Get
                Return _elements
            End Get
        End Property

        Public ReadOnly Property Timestamp() As Timestamp
            Get
                Return _timestamp
            End Get
        End Property

        ''' <summary>
        ''' The header written for one call: a fresh timestamp and, for each token, a fresh nonce
        ''' and digest.
        ''' </summary>
        Friend Function ToXml(ByVal doc As XmlDocument) As XmlElement
            Dim created As DateTime = DateTime.UtcNow
            Dim header As XmlElement = doc.CreateElement("wsse", "Security", WebServicesClientProtocol.WsseNs)
            Dim stamp As XmlElement = header.AppendChild(doc.CreateElement("wsu", "Timestamp", WebServicesClientProtocol.WsuNs))
            AddText(stamp, "wsu", "Created", WebServicesClientProtocol.WsuNs, XmlTime(created))
            AddText(stamp, "wsu", "Expires", WebServicesClientProtocol.WsuNs, XmlTime(created.AddSeconds(_timestamp.TtlInSeconds)))
            ' Only UsernameToken entries are handled here, and any other token placed in Tokens
            ' fails this cast. WSE also writes other kinds of token, such as X.509 tokens.
            For Each token As Tokens.UsernameToken In _tokens
                header.AppendChild(token.ToXml(doc, created))
            Next
            Return header
        End Function

        Friend Shared Function XmlTime(ByVal time As DateTime) As String
            Return time.ToString("yyyy-MM-dd'T'HH:mm:ss'Z'", Globalization.CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function AddText(ByVal parent As XmlElement, ByVal prefix As String, ByVal name As String, ByVal ns As String, ByVal text As String) As XmlElement
            Dim el As XmlElement = parent.OwnerDocument.CreateElement(prefix, name, ns)
            el.InnerText = text
            parent.AppendChild(el)
            Return el
        End Function
    End Class

    Public Class Timestamp
        Public TtlInSeconds As Integer = 300
    End Class

    ''' <summary>
    ''' Names the token the message is signed with; the header carries that token.
    ''' </summary>
    Public Class MessageSignature
        Friend ReadOnly Token As Tokens.UsernameToken

        ''' <summary>
        ''' A signature added to Security.Elements writes nothing in this stub, because ToXml never
        ''' reads the elements. WSE instead adds an XML signature made with the token to the
        ''' Security header.
        ''' </summary>
        Public Sub New(ByVal token As Tokens.UsernameToken)
            Me.Token = token
        End Sub
    End Class

End Namespace

Namespace Microsoft.Web.Services2.Security.Tokens

    Public Enum PasswordOption
        SendHashed = 1
    End Enum

    Public Class UsernameToken
        Private ReadOnly _username As String
        Private ReadOnly _password As String

        ''' <summary>
        ''' The password option is ignored, and the enum holds only SendHashed, so the password is
        ''' always sent as a digest. In WSE, SendPlainText sends it in clear and SendNone leaves it
        ''' out.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String, ByVal passwordOption As PasswordOption)
            _username = username
            _password = password
        End Sub

        ''' <summary>
        ''' Password = Base64(SHA-1(nonce + created + password)); the plain password is never sent.
        ''' </summary>
        Friend Function ToXml(ByVal doc As XmlDocument, ByVal created As DateTime) As XmlElement
            Const ns As String = WebServicesClientProtocol.WsseNs
            Dim nonce(15) As Byte
            RandomNumberGenerator.Create().GetBytes(nonce)
            Dim createdText As String = Security.XmlTime(created)
            Dim digestInput As New MemoryStream
            digestInput.Write(nonce, 0, nonce.Length)
            Dim rest As Byte() = Encoding.UTF8.GetBytes(createdText & _password)
            digestInput.Write(rest, 0, rest.Length)
            Dim digest As Byte() = SHA1.Create().ComputeHash(digestInput.ToArray())

            Dim token As XmlElement = doc.CreateElement("wsse", "UsernameToken", ns)
            Security.AddText(token, "wsse", "Username", ns, _username)
            Security.AddText(token, "wsse", "Password", ns, Convert.ToBase64String(digest)).SetAttribute("Type", WebServicesClientProtocol.DigestType)
            Security.AddText(token, "wsse", "Nonce", ns, Convert.ToBase64String(nonce))
            Security.AddText(token, "wsu", "Created", WebServicesClientProtocol.WsuNs, createdText)
            Return token
        End Function
    End Class

End Namespace

Namespace Microsoft.Web.Services2.Attachments

    Public Class Attachment
        Friend ReadOnly ContentType As String
        Friend ReadOnly Stream As Stream

        Public Sub New(ByVal contentType As String, ByVal stream As Stream)
            Me.ContentType = contentType
            Me.Stream = stream
        End Sub
    End Class

    Public Class AttachmentCollection
        Inherits System.Collections.ObjectModel.Collection(Of Attachment)

        Friend Function ToXml(ByVal doc As XmlDocument) As XmlElement
            Dim header As XmlElement = doc.CreateElement("Attachments", WebServicesClientProtocol.AttachmentsNs)
            For Each att As Attachment In Me
                Dim data As New MemoryStream
                att.Stream.CopyTo(data)
                att.Stream.Close()
                Dim el As XmlElement = Security.Security.AddText(header, "", "Attachment", WebServicesClientProtocol.AttachmentsNs, Convert.ToBase64String(data.ToArray()))
                el.SetAttribute("ContentType", att.ContentType)
            Next
            Return header
        End Function
    End Class

End Namespace
