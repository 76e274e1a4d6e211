Option Strict Off
Option Explicit On


Namespace CRMDiscovery
    
    ''' <summary>
    ''' SOAP client for the discovery service. Each Execute call posts to Url with the SOAPAction
    ''' given on Execute, and XmlSerializer builds and reads the message body from the Request and
    ''' Response class families below. The binding name and namespace here are the ones the message
    ''' elements are qualified with, so they must match what the service expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CrmDiscoveryServiceSoap", [Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public Class CrmDiscoveryService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Points the proxy at the address stored in application settings. Invoke reads Url on
        ''' every call, so a caller can overwrite it after construction, for example with an address
        ''' chosen at run time, as long as that happens before Execute.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Read once per construction. A changed setting only affects proxies created after the
            ' change.
            Me.Url = Global.LANRATIX.My.MySettings.Default.LANRATIX_WebReference1_CrmDiscoveryService
        End Sub
        
        ''' <summary>
        ''' The one operation of the service. The request goes out as a Request element marked with
        ''' the xsi:type of the derived class, and the reply is read back by the xsi:type on its
        ''' Response element, so the caller casts the result to the matching response class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/crm/2007/CrmDiscoveryService/Execute", RequestNamespace:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService", ResponseNamespace:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Execute(ByVal Request As Request) As <System.Xml.Serialization.XmlElementAttribute("Response")> Response
            ' Invoke serializes Request into the SOAP body inside a wrapping Execute element,
            ' sends it synchronously and blocks until the reply arrives. It returns the outputs as
            ' an array, and slot 0 holds the return value. A SOAP fault from the server is thrown
            ' here as a SoapException instead of coming back as a result.
            Dim results() As Object = Me.Invoke("Execute", New Object() {Request})
            ' The cast only narrows from Object. The object is already an instance of whichever
            ' Response subclass the reply's xsi:type named, so the caller's later cast to that
            ' subclass is what exposes its data.
            Return CType(results(0),Response)
        End Function
    End Class
    
    ''' <summary>
    ''' A request class missing from the XmlInclude list here cannot be sent: the serializer
    ''' rejects a derived type it was not told about.
    ''' </summary>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(RetrieveCrmTicketRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RetrieveOrganizationsRequest)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public MustInherit Class Request
    End Class
    
    ''' <summary>
    ''' Sends UserId and Password as child elements of the Request element. Because XmlSerializer
    ''' drops a string property that is Nothing, an unset value is missing from the message rather
    ''' than sent as an empty element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public Class RetrieveOrganizationsRequest
        Inherits Request
        
        Private userIdField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' A plain backing-field property with no validation, so any string, including Nothing,
        ''' passes straight into the request.
        ''' </summary>
        Public Property UserId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds an organization name alongside the same UserId and Password pair. The two request
    ''' classes share no members through Request, so any change to how credentials are carried has
    ''' to be made in both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public Class RetrieveCrmTicketRequest
        Inherits Request
        
        Private organizationNameField As String
        
        Private userIdField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' Same rule as the credentials: if this is left Nothing, the element is left out of the
        ''' request entirely.
        ''' </summary>
        Public Property OrganizationName() As String
            Get
                Return Me.organizationNameField
            End Get
            Set
                Me.organizationNameField = value
            End Set
        End Property
        
        Public Property UserId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A reply whose Response element carries an xsi:type not listed here fails to read.
    ''' </summary>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(RetrieveCrmTicketResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(RetrieveOrganizationsResponse)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public MustInherit Class Response
    End Class
    
    ''' <summary>
    ''' Produced only when the reply's Response element carries this type's xsi:type. Its sole
    ''' content is the organization list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public Class RetrieveOrganizationsResponse
        Inherits Response
        
        ''' <summary>
        ''' Stays Nothing when the reply has no OrganizationDetails element, while an empty wrapper
        ''' element gives a zero-length array. Check for Nothing before looping.
        ''' </summary>
        Private organizationDetailsField() As OrganizationDetail
        
        ''' <summary>
        ''' The details arrive inside one OrganizationDetails element, one OrganizationDetail
        ''' element each.
        ''' </summary>
        Public Property OrganizationDetails() As OrganizationDetail()
            Get
                Return Me.organizationDetailsField
            End Get
            Set
                Me.organizationDetailsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One entry in the organization list: a name plus two service addresses. All three are kept as
    ''' plain strings and nothing here parses or checks them, so a malformed address only shows up
    ''' when something tries to use it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public Class OrganizationDetail
        
        Private organizationNameField As String
        
        Private crmServiceUrlField As String
        
        Private crmMetadataServiceUrlField As String
        
        Public Property OrganizationName() As String
            Get
                Return Me.organizationNameField
            End Get
            Set
                Me.organizationNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any element missing from the entry leaves its property Nothing, so check each value
        ''' before using it as an address.
        ''' </summary>
        Public Property CrmServiceUrl() As String
            Get
                Return Me.crmServiceUrlField
            End Get
            Set
                Me.crmServiceUrlField = value
            End Set
        End Property
        
        Public Property CrmMetadataServiceUrl() As String
            Get
                Return Me.crmMetadataServiceUrlField
            End Get
            Set
                Me.crmMetadataServiceUrlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Produced only when the reply's Response element carries this type's xsi:type. If the server
    ''' omits the ticket element, CrmTicket stays Nothing instead of raising an error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/crm/2007/CrmDiscoveryService")>  _
    Public Class RetrieveCrmTicketResponse
        Inherits Response
        
        Private crmTicketField As String
        
        ''' <summary>
        ''' Kept as an opaque string. Nothing in these classes parses it, checks its form or tracks
        ''' when it expires.
        ''' </summary>
        Public Property CrmTicket() As String
            Get
                Return Me.crmTicketField
            End Get
            Set
                Me.crmTicketField = value
            End Set
        End Property
    End Class
End Namespace
