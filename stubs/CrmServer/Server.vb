' Stand-in for the two SOAP servers the component talks to and that cannot be had here:
'  * the Salesforce partner API (SOAP 1.1) at /services/Soap/u/20.0 and below: login, create,
'    upsert, update, retrieve, query, convertLead, describeGlobal, describeSObject, as
'    src/SalesForceCRM.vb calls them through src/SalesForce/Reference.vb;
'  * the Dynamics CRM 4.0 discovery service at /MSCRMServices/2007/SPLA/CrmDiscoveryService.asmx
'    (Execute with RetrieveOrganizationsRequest / RetrieveCrmTicketRequest), as
'    src/MSDynamicsCRM.vb calls it through src/CRMDiscovery/Reference.vb.
' It listens on 127.0.0.1 only, keeps everything in memory and computes every answer from what
' it holds and what it was sent. GET or POST /endsessions ends every live partner session.
'
' Usage: CrmServer.exe [port] [username] [password] [token] [organization]
'        (defaults 8765 tester@sample.example secret TOKEN TEST)
' In process: Dim s As New CrmServer.Server : s.Start(port, user, password, token, org) ... s.Stop()

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Xml

Namespace CrmServer

    Public Module Program
        Public Sub Main(ByVal args() As String)
            Dim a() As String = {"8765", "tester@sample.example", "secret", "TOKEN", "TEST"}
            For i As Integer = 0 To Math.Min(args.Length, a.Length) - 1
                a(i) = args(i)
            Next
            Dim srv As New Server
            srv.Start(CInt(a(0)), a(1), a(2), a(3), a(4))
            Console.WriteLine("CrmServer listening on " & srv.BaseUrl)
            Thread.Sleep(Timeout.Infinite)
        End Sub
    End Module

    ''' <summary>The server. Start listens and answers on a background thread; Stop ends it.</summary>
    Partial Public Class Server
        Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const XsiNs As String = "http://www.w3.org/2001/XMLSchema-instance"
        Private Const CrmNs As String = "http://schemas.microsoft.com/crm/2007/CrmDiscoveryService"

        Private listener As HttpListener
        Private user, password, token, organization As String
        Private organizationId As Guid

        ''' <summary>http://127.0.0.1:port, without a trailing slash.</summary>
        Public ReadOnly Property BaseUrl As String

        Public Sub Start(ByVal port As Integer, ByVal username As String, ByVal password As String, ByVal token As String, ByVal organization As String)
            _BaseUrl = "http://127.0.0.1:" & port
            user = username
            Me.password = password
            Me.token = token
            Me.organization = organization
            organizationId = Guid.NewGuid()
            Reset()
            listener = New HttpListener
            listener.Prefixes.Add(BaseUrl & "/")
            listener.Start()
            Dim worker As New Thread(AddressOf Serve) With {.IsBackground = True, .Name = "CrmServer"}
            worker.Start(listener)
        End Sub

        Public Sub [Stop]()
            If listener IsNot Nothing Then listener.Close()
            listener = Nothing
        End Sub

        ' One request at a time, so the store needs no locks.
        Private Sub Serve(ByVal state As Object)
            Dim l As HttpListener = CType(state, HttpListener)
            Do
                Dim ctx As HttpListenerContext
                Try
                    ctx = l.GetContext()
                Catch
                    Return
                End Try
                Try
                    Handle(ctx)
                Catch ex As Exception
                    Try
                        Reply(ctx, 500, "text/plain; charset=utf-8", ex.ToString())
                    Catch
                    End Try
                End Try
            Loop
        End Sub

        Private Sub Handle(ByVal ctx As HttpListenerContext)
            Dim path As String = Regex.Replace(ctx.Request.RawUrl.Split("?"c)(0), "/+", "/").TrimEnd("/"c).ToLowerInvariant()
            Dim body As String
            Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                body = r.ReadToEnd()
            End Using
            Dim status As Integer = 200
            If path = "/endsessions" Then
                Dim n As Integer = sessions.Count
                sessions.Clear()
                Reply(ctx, 200, "text/plain; charset=utf-8", "ended " & n & " session(s)")
            ElseIf path = "/services/soap/u/20.0" OrElse path.StartsWith("/services/soap/u/20.0/") Then
                Dim answer As String = Partner(body, status)
                Reply(ctx, status, "text/xml; charset=utf-8", answer)
            ElseIf path = "/mscrmservices/2007/spla/crmdiscoveryservice.asmx" Then
                Dim answer As String = Discovery(body, status)
                Reply(ctx, status, "text/xml; charset=utf-8", answer)
            Else
                Reply(ctx, 404, "text/plain; charset=utf-8", "nothing at " & path)
            End If
        End Sub

        Private Shared Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal text As String)
            Dim bytes() As Byte = New UTF8Encoding(False).GetBytes(text)
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = contentType
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.OutputStream.Close()
        End Sub

#Region "Discovery (CRM 4.0)"

        Private Function Discovery(ByVal body As String, ByRef status As Integer) As String
            Dim doc As New XmlDocument
            doc.LoadXml(body)
            Dim req As XmlElement = Child(Child(Child(doc.DocumentElement, "Body"), "Execute"), "Request")
            Dim kind As String = If(req Is Nothing, "", req.GetAttribute("type", XsiNs))
            kind = kind.Substring(kind.IndexOf(":"c) + 1)
            Dim inner As String
            If Not String.Equals(Text(req, "UserId"), "\" & user, StringComparison.OrdinalIgnoreCase) OrElse Text(req, "Password") <> password Then
                Return DiscoveryFault("Invalid user name or password.", status)
            ElseIf kind = "RetrieveOrganizationsRequest" Then
                inner = "<OrganizationDetails>" & OrganizationDetail() & "</OrganizationDetails>"
            ElseIf kind = "RetrieveCrmTicketRequest" Then
                If Not String.Equals(Text(req, "OrganizationName"), organization, StringComparison.OrdinalIgnoreCase) Then
                    Return DiscoveryFault("The organization '" & Text(req, "OrganizationName") & "' does not exist.", status)
                End If
                inner = OrganizationDetail() & "<CrmTicket>" & Guid.NewGuid().ToString("N") & "</CrmTicket><ExpirationDate>" &
                    DateTime.UtcNow.AddHours(8).ToString("yyyy-MM-ddTHH:mm:ssZ") & "</ExpirationDate>"
            Else
                Return DiscoveryFault("Request type '" & kind & "' is not supported.", status)
            End If
            Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """ xmlns:xsi=""" & XsiNs &
                """><soap:Body><ExecuteResponse xmlns=""" & CrmNs & """><Response xsi:type=""" & kind.Replace("Request", "Response") & """>" &
                inner & "</Response></ExecuteResponse></soap:Body></soap:Envelope>"
        End Function

        ''' <summary>
        ''' OrganizationDetail points CrmMetadataServiceUrl and CrmServiceUrl at this server, but
        ''' Handle answers 404 for both paths, whereas a CRM 4.0 server serves those two services at
        ''' the URLs it hands out.
        ''' </summary>
        Private Function OrganizationDetail() As String
            Return "<OrganizationDetail><OrganizationId>" & organizationId.ToString() & "</OrganizationId>" & E("OrganizationName", organization) &
                E("FriendlyName", organization) & E("CrmMetadataServiceUrl", BaseUrl & "/MSCRMServices/2007/MetadataService.asmx") &
                E("CrmServiceUrl", BaseUrl & "/MSCRMServices/2007/CrmService.asmx") & E("WebApplicationUrl", BaseUrl & "/") & "</OrganizationDetail>"
        End Function

        Private Shared Function DiscoveryFault(ByVal message As String, ByRef status As Integer) As String
            status = 500
            Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """><soap:Body><soap:Fault>" &
                "<faultcode>soap:Server</faultcode><faultstring>" & Esc(message) & "</faultstring><detail><error><description>" &
                Esc(message) & "</description></error></detail></soap:Fault></soap:Body></soap:Envelope>"
        End Function

#End Region

#Region "XML helpers"

        ''' <summary>A SOAP fault of the partner API, or, per record, an errors entry.</summary>
        Private Class Fault
            Inherits Exception
            Public ReadOnly Code As String
            Public Sub New(ByVal code As String, ByVal message As String)
                MyBase.New(message)
                Me.Code = code
            End Sub
        End Class

        Private Shared Function Child(ByVal el As XmlElement, ByVal name As String) As XmlElement
            If el Is Nothing Then Return Nothing
            For Each n As XmlNode In el.ChildNodes
                If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = name Then Return CType(n, XmlElement)
            Next
            Return Nothing
        End Function

        Private Shared Function Children(ByVal el As XmlElement, ByVal name As String) As List(Of XmlElement)
            Dim list As New List(Of XmlElement)
            For Each n As XmlNode In el.ChildNodes
                If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = name Then list.Add(CType(n, XmlElement))
            Next
            Return list
        End Function

        ''' <summary>The text of a child element; Nothing when it is missing or nil.</summary>
        Private Shared Function Text(ByVal el As XmlElement, ByVal name As String) As String
            Dim c As XmlElement = Child(el, name)
            If c Is Nothing OrElse c.GetAttribute("nil", XsiNs) = "true" Then Return Nothing
            Return c.InnerText
        End Function

        Private Shared Function Esc(ByVal s As String) As String
            Return System.Security.SecurityElement.Escape(s).Replace(vbCr, "&#xD;")
        End Function

        ''' <summary>An element holding value, or an xsi:nil one when value is Nothing.</summary>
        Private Shared Function E(ByVal name As String, ByVal value As String) As String
            If value Is Nothing Then Return "<" & name & " xsi:nil=""true""/>"
            Return "<" & name & ">" & Esc(value) & "</" & name & ">"
        End Function

        Private Shared Function B(ByVal value As Boolean) As String
            Return If(value, "true", "false")
        End Function

        Private Shared Function Eq(ByVal a As String, ByVal b As String) As Boolean
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function

#End Region

    End Class

End Namespace
