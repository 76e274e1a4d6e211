Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesForce
    
    ''' <summary>
    ''' Client for the partner SOAP binding. Each synchronous operation hands its arguments to
    ''' SoapHttpClientProtocol.Invoke, which writes a document/literal request, posts it to Url and
    ''' returns the reply parts as an object array; the first entry is cast to the declared result
    ''' type. The three header properties are instance state: every call whose method carries a
    ''' matching SoapHeader attribute sends whatever those properties hold when the call starts, so
    ''' one instance carries a login session across many calls. The Async variants send the same
    ''' request shape and report back through the events declared below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SoapBinding", [Namespace]:="urn:partner.soap.sforce.com")>  _
    Public Class SforceService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing field for SessionHeaderValue. It starts as Nothing, and login never fills it. A
        ''' caller copies LoginResult.sessionId into a new SessionHeader and assigns it here before
        ''' calling any other operation; otherwise those calls go out with no session header at all,
        ''' because the protocol writes no header for a property that holds Nothing.
        ''' </summary>
        Private sessionHeaderValueField As SessionHeader
        
        ''' <summary>
        ''' Backing field for AssignmentRuleHeaderValue, which only create, upsert and update read.
        ''' While it is Nothing the protocol writes no assignment rule header, so those three calls
        ''' state no rule choice at all.
        ''' </summary>
        Private assignmentRuleHeaderValueField As AssignmentRuleHeader
        
        ''' <summary>
        ''' Backing field for EmailHeaderValue, read by create, upsert, update and convertLead.
        ''' EmailHeader holds a plain Boolean, so once any header object is assigned here it always
        ''' states triggerUserEmail, including an explicit false.
        ''' </summary>
        Private emailHeaderValueField As EmailHeader
        
        ''' <summary>
        ''' Completion callbacks, one per async operation. Each starts as Nothing, is built on the
        ''' first call to its Async method and is then kept, so every later call of that operation
        ''' passes the same delegate to InvokeAsync.
        ''' </summary>
        Private loginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private createOperationCompleted As System.Threading.SendOrPostCallback
        
        Private upsertOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private retrieveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private queryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private convertLeadOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            ' The endpoint is read from application settings once, here. Url stays writable, and
            ' each call builds its request from the value Url holds when that call starts, so
            ' reassigning it redirects all later calls, sync and async alike. Timeout is left at
            ' the base default of 100,000 milliseconds, that is 100 seconds, for synchronous
            ' calls.
            Me.Url = Global.LANRATIX.My.MySettings.Default.LANRATIX_SalesForce_SforceService
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attributes on the operations name this property by the string
        ''' SessionHeaderValue, and the protocol finds it by that string through reflection when it
        ''' first inspects this class. Renaming the property without changing those strings makes
        ''' that inspection throw, so the proxy can no longer be constructed.
        ''' </summary>
        Public Property SessionHeaderValue() As SessionHeader
            Get
                Return Me.sessionHeaderValueField
            End Get
            Set
                Me.sessionHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Whatever object sits here is serialized into the header of every create, upsert and
        ''' update request until it is replaced. The same instance is read on each call rather than
        ''' a copy taken at assignment, so changing its members between calls changes what the next
        ''' call sends.
        ''' </summary>
        Public Property AssignmentRuleHeaderValue() As AssignmentRuleHeader
            Get
                Return Me.assignmentRuleHeaderValueField
            End Get
            Set
                Me.assignmentRuleHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Named by the string EmailHeaderValue in the attributes of create, upsert, update and
        ''' convertLead, so the same renaming rule as SessionHeaderValue applies here.
        ''' </summary>
        Public Property EmailHeaderValue() As EmailHeader
            Get
                Return Me.emailHeaderValueField
            End Get
            Set
                Me.emailHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each completion event is raised by its matching On...OperationCompleted method. The
        ''' check for attached handlers happens when the call completes, not when it starts, so a
        ''' handler attached after an Async call begins still receives that call's outcome.
        ''' </summary>
        Public Event loginCompleted As loginCompletedEventHandler
        
        Public Event createCompleted As createCompletedEventHandler
        
        Public Event upsertCompleted As upsertCompletedEventHandler
        
        Public Event updateCompleted As updateCompletedEventHandler
        
        Public Event retrieveCompleted As retrieveCompletedEventHandler
        
        Public Event queryCompleted As queryCompletedEventHandler
        
        Public Event convertLeadCompleted As convertLeadCompletedEventHandler
        
        ''' <summary>
        ''' The empty action string sends an empty SOAPAction header. With Wrapped style the body is
        ''' one element named after the method, holding one child per parameter, named after that
        ''' parameter and written in declaration order: username, then password. Renaming a
        ''' parameter therefore changes the XML. No SoapHeader attribute appears here, so none of
        ''' the three header properties is sent with login, even when set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function login(ByVal username As String, ByVal password As String) As <System.Xml.Serialization.XmlElementAttribute("result")> LoginResult
            ' Invoke blocks the calling thread while it serializes the arguments, posts them and
            ' decodes the reply into parts in order. A SOAP fault is thrown as a SoapException
            ' instead of being returned, so the next line only runs for a normal reply.
            Dim results() As Object = Me.Invoke("login", New Object() {username, password})
            ' The reply part is matched by the element name result. An element under any other
            ' name would be skipped on read and leave index 0 as Nothing, so this would return
            ' Nothing rather than throw. The sessionId and serverUrl inside the returned object
            ' are not applied to this instance.
            Return CType(results(0),LoginResult)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking and reports through loginCompleted. userState
        ''' comes back unchanged in the event args. The base class also keys pending calls by it, so
        ''' two calls pending at once on one instance cannot share a non-Nothing userState, and
        ''' CancelAsync with that state cancels the call started with it.
        ''' </summary>
        Public Sub loginAsync(ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' Lazy creation keeps a single delegate per operation for the life of the instance
            ' instead of allocating one per call.
            If (Me.loginOperationCompleted Is Nothing) Then
                Me.loginOperationCompleted = AddressOf Me.OnloginOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply, a fault or a cancellation arrives, the
            ' callback is posted to the synchronization context that was current at this call; in
            ' a UI application that is the thread that made the call, so handlers may touch
            ' controls directly.
            Me.InvokeAsync("login", New Object() {username, password}, Me.loginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives an InvokeCompletedEventArgs holding Results, Error, Cancelled and UserState,
        ''' and repackages them as loginCompletedEventArgs so handlers read a typed Result instead
        ''' of an object array.
        ''' </summary>
        Private Sub OnloginOperationCompleted(ByVal arg As Object)
            ' loginCompletedEvent is the hidden delegate field Visual Basic declares for the
            ' loginCompleted event. When it is Nothing no handler is attached, and the completion,
            ' along with any error it carries, is dropped without building event args.
            If (Not (Me.loginCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs as the Object argument to this
                ' callback, which is why this cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' After a fault or a cancellation Results is Nothing. Building the args still
                ' succeeds here; the failure only surfaces when a handler reads Result.
                RaiseEvent loginCompleted(Me, New loginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Before writing the body, the protocol reads each property named in these three
        ''' SoapHeader attributes and writes a header for each one that is not Nothing. The strings
        ''' must match the property names exactly, including case.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AssignmentRuleHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function create(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
            ' Each entry of sObjects becomes its own sObjects element, in array order. That
            ' XmlElement has no IsNullable, so a Nothing entry is skipped: the request then holds
            ' fewer records than the array, and every later record moves up one position compared
            ' with its array index.
            Dim results() As Object = Me.Invoke("create", New Object() {sObjects})
            ' One SaveResult per result element in the reply, kept in reply order. Check the
            ' returned array for Nothing as well as for length before indexing it.
            Return CType(results(0),SaveResult())
        End Function
        
        ''' <summary>
        ''' Same flow as loginAsync, with its own cached callback and event. The sObjects array is
        ''' held by reference and may be written after this method returns, so the caller should
        ''' leave the array and its records unchanged until createCompleted fires.
        ''' </summary>
        Public Sub createAsync(ByVal sObjects() As sObject, ByVal userState As Object)
            If (Me.createOperationCompleted Is Nothing) Then
                Me.createOperationCompleted = AddressOf Me.OncreateOperationCompleted
            End If
            ' The array is wrapped in a one-element object array, so Invoke treats sObjects as the
            ' single parameter rather than spreading its records across several parameters.
            Me.InvokeAsync("create", New Object() {sObjects}, Me.createOperationCompleted, userState)
        End Sub
        
        Private Sub OncreateOperationCompleted(ByVal arg As Object)
            If (Not (Me.createCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args later cast index 0 to SaveResult(), the same type create returns
                ' synchronously.
                RaiseEvent createCompleted(Me, New createCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same three headers as create. The extra externalIDFieldName parameter is written in
        ''' the body ahead of the records, because Wrapped style writes parameters in declaration
        ''' order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AssignmentRuleHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function upsert(ByVal externalIDFieldName As String, <System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> UpsertResult()
            ' Invoke maps these values to message parts by position, so this order must match the
            ' parameter list in the signature: the field name first, the records second.
            Dim results() As Object = Me.Invoke("upsert", New Object() {externalIDFieldName, sObjects})
            ' The result type is UpsertResult rather than SaveResult, which adds the created flag
            ' to id, success and errors.
            Return CType(results(0),UpsertResult())
        End Function
        
        ''' <summary>
        ''' Argument order mirrors upsert. The state object comes last and stays on this side; it is
        ''' never written into the request.
        ''' </summary>
        Public Sub upsertAsync(ByVal externalIDFieldName As String, ByVal sObjects() As sObject, ByVal userState As Object)
            If (Me.upsertOperationCompleted Is Nothing) Then
                Me.upsertOperationCompleted = AddressOf Me.OnupsertOperationCompleted
            End If
            Me.InvokeAsync("upsert", New Object() {externalIDFieldName, sObjects}, Me.upsertOperationCompleted, userState)
        End Sub
        
        Private Sub OnupsertOperationCompleted(ByVal arg As Object)
            If (Not (Me.upsertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent upsertCompleted(Me, New upsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request differs from create only in its wrapper element name, update, since both
        ''' take the same single array parameter with the same element name and send the same three
        ''' headers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AssignmentRuleHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function update(<System.Xml.Serialization.XmlElementAttribute("sObjects")> ByVal sObjects() As sObject) As <System.Xml.Serialization.XmlElementAttribute("result")> SaveResult()
            Dim results() As Object = Me.Invoke("update", New Object() {sObjects})
            Return CType(results(0),SaveResult())
        End Function
        
        Public Sub updateAsync(ByVal sObjects() As sObject, ByVal userState As Object)
            If (Me.updateOperationCompleted Is Nothing) Then
                Me.updateOperationCompleted = AddressOf Me.OnupdateOperationCompleted
            End If
            Me.InvokeAsync("update", New Object() {sObjects}, Me.updateOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateCompleted(Me, New updateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only the session header is attached, so any assignment rule or email header set on this
        ''' instance stays out of this request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function retrieve(ByVal fieldList As String, ByVal sObjectType As String, <System.Xml.Serialization.XmlElementAttribute("ids")> ByVal ids() As String) As <System.Xml.Serialization.XmlElementAttribute("result", IsNullable:=true)> sObject()
            ' fieldList and sObjectType go out as single elements. ids becomes one ids element per
            ' entry, and a Nothing entry in ids is skipped because that XmlElement has no
            ' IsNullable.
            Dim results() As Object = Me.Invoke("retrieve", New Object() {fieldList, sObjectType, ids})
            ' The result element allows nil, so an entry in the returned array can be Nothing
            ' while its neighbours hold records. Check each entry before reading type, Id or Any.
            Return CType(results(0),sObject())
        End Function
        
        Public Sub retrieveAsync(ByVal fieldList As String, ByVal sObjectType As String, ByVal ids() As String, ByVal userState As Object)
            If (Me.retrieveOperationCompleted Is Nothing) Then
                Me.retrieveOperationCompleted = AddressOf Me.OnretrieveOperationCompleted
            End If
            Me.InvokeAsync("retrieve", New Object() {fieldList, sObjectType, ids}, Me.retrieveOperationCompleted, userState)
        End Sub
        
        Private Sub OnretrieveOperationCompleted(ByVal arg As Object)
            If (Not (Me.retrieveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent retrieveCompleted(Me, New retrieveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Session header only, as for retrieve; the assignment rule and email headers are never
        ''' written with a query.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function query(ByVal queryString As String) As <System.Xml.Serialization.XmlElementAttribute("result")> QueryResult
            ' queryString travels in one queryString element as given. The serializer escapes
            ' characters such as less-than and ampersand as XML requires, and nothing else in this
            ' path changes, checks or parses the text.
            Dim results() As Object = Me.Invoke("query", New Object() {queryString})
            ' Returns one QueryResult as received. Its done flag and queryLocator are handed back
            ' untouched, and this method requests no further batches.
            Return CType(results(0),QueryResult)
        End Function
        
        Public Sub queryAsync(ByVal queryString As String, ByVal userState As Object)
            If (Me.queryOperationCompleted Is Nothing) Then
                Me.queryOperationCompleted = AddressOf Me.OnqueryOperationCompleted
            End If
            Me.InvokeAsync("query", New Object() {queryString}, Me.queryOperationCompleted, userState)
        End Sub
        
        Private Sub OnqueryOperationCompleted(ByVal arg As Object)
            If (Not (Me.queryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent queryCompleted(Me, New queryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Email and session headers go with this call; the assignment rule header does not, even
        ''' when AssignmentRuleHeaderValue is set.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("EmailHeaderValue"),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function convertLead(<System.Xml.Serialization.XmlElementAttribute("leadConverts")> ByVal leadConverts() As LeadConvert) As <System.Xml.Serialization.XmlElementAttribute("result")> LeadConvertResult()
            ' Each LeadConvert becomes one leadConverts element whose children follow
            ' LeadConvert's declaration order. A Nothing entry is skipped, as with create, which
            ' shifts the positions of later entries.
            Dim results() As Object = Me.Invoke("convertLead", New Object() {leadConverts})
            ' One LeadConvertResult per result element in the reply, kept in reply order.
            Return CType(results(0),LeadConvertResult())
        End Function
        
        Public Sub convertLeadAsync(ByVal leadConverts() As LeadConvert, ByVal userState As Object)
            If (Me.convertLeadOperationCompleted Is Nothing) Then
                Me.convertLeadOperationCompleted = AddressOf Me.OnconvertLeadOperationCompleted
            End If
            Me.InvokeAsync("convertLead", New Object() {leadConverts}, Me.convertLeadOperationCompleted, userState)
        End Sub
        
        Private Sub OnconvertLeadOperationCompleted(ByVal arg As Object)
            If (Not (Me.convertLeadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent convertLeadCompleted(Me, New convertLeadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Session header only. The method has no parameters, so the body is an empty
        ''' describeGlobal element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function describeGlobal() As <System.Xml.Serialization.XmlElementAttribute("result")> DescribeGlobalResult
            ' An empty argument array still produces a request, since the wrapper element is
            ' written regardless of how many parameters there are.
            Dim results() As Object = Me.Invoke("describeGlobal", New Object() {})
            Return CType(results(0),DescribeGlobalResult)
        End Function
        
        ''' <summary>
        ''' Session header only. sObjectType is sent as one sObjectType element holding the given
        ''' name unchanged; nothing here checks it against describeGlobal output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("SessionHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("", RequestNamespace:="urn:partner.soap.sforce.com", ResponseNamespace:="urn:partner.soap.sforce.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function describeSObject(ByVal sObjectType As String) As <System.Xml.Serialization.XmlElementAttribute("result")> DescribeSObjectResult
            Dim results() As Object = Me.Invoke("describeSObject", New Object() {sObjectType})
            ' Only fields, name and retrieveable are read from the reply into
            ' DescribeSObjectResult; every other element in it is skipped.
            Return CType(results(0),DescribeSObjectResult)
        End Function
    End Class
    
    ''' <summary>
    ''' AnonymousType together with XmlRoot makes this a top-level element in the partner namespace.
    ''' As a SoapHeader subclass it is written into the SOAP header, not the message body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginScopeHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Neither property here carries IsNullable, so a value left as Nothing is omitted from the
        ''' header rather than sent as nil.
        ''' </summary>
        Private organizationIdField As String
        
        Private portalIdField As String
        
        Public Property organizationId() As String
            Get
                Return Me.organizationIdField
            End Get
            Set
                Me.organizationIdField = value
            End Set
        End Property
        
        Public Property portalId() As String
            Get
                Return Me.portalIdField
            End Get
            Set
                Me.portalIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One failure reported for an email: message text, a StatusCode, the fields involved and a
    ''' target id. The serializer fills it from replies, and its members are independent of each
    ''' other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendEmailError
        
        ''' <summary>
        ''' XmlSerializer writes members in declaration order. Moving a property changes the element
        ''' order in the XML, and this holds for every class here.
        ''' </summary>
        Private fieldsField() As String
        
        ''' <summary>
        ''' Text kept as received; it is not parsed into statusCode or fields, so it can disagree
        ''' with them.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' An enum value in the response that matches no StatusCode member makes deserialization
        ''' throw InvalidOperationException. A missing element leaves the enum at its zero value.
        ''' </summary>
        Private statusCodeField As StatusCode
        
        Private targetObjectIdField As String
        
        ''' <summary>
        ''' On an array, IsNullable applies to its entries: each Nothing item is written as its own
        ''' nil fields element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=true)>  _
        Public Property fields() As String()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This follows the same enum rule as StatusCode in SendEmailError: unknown text throws on
        ''' read, and a missing element leaves the zero value.
        ''' </summary>
        Public Property statusCode() As StatusCode
            Get
                Return Me.statusCodeField
            End Get
            Set
                Me.statusCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing here is written as a nil element instead of being left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property targetObjectId() As String
            Get
                Return Me.targetObjectIdField
            End Get
            Set
                Me.targetObjectIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one email. success and errors arrive as separate elements, and nothing here makes
    ''' errors empty when success is True or non-empty when it is False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendEmailResult
        
        Private errorsField() As SendEmailError
        
        ''' <summary>
        ''' A plain Boolean with no matching Specified flag, so writing this class always emits a
        ''' success element.
        ''' </summary>
        Private successField As Boolean
        
        ''' <summary>
        ''' The named XmlElement makes each error a repeated sibling element with no wrapper. When
        ''' the response carries none, the array can be Nothing rather than empty, so check it
        ''' before iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As SendEmailError()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' If the success element is missing on read, this stays False, so such a reply reads as a
        ''' failure.
        ''' </summary>
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One file sent through SingleEmailMessage.fileAttachments. The whole file sits in memory as
    ''' body. Children are written in declaration order: body, contentType, fileName, then inline
    ''' only when inlineSpecified allows it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EmailFileAttachment
        
        Private bodyField() As Byte
        
        ''' <summary>
        ''' Sent as given; nothing checks that it describes the bytes held in body.
        ''' </summary>
        Private contentTypeField As String
        
        Private fileNameField As String
        
        Private inlineField As Boolean
        
        Private inlineFieldSpecified As Boolean
        
        ''' <summary>
        ''' The bytes travel as base64 text, which grows the payload by a third: a 3,000-byte file
        ''' becomes 4,000 characters in the request. A Nothing body is sent as a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public Property body() As Byte()
            Get
                Return Me.bodyField
            End Get
            Set
                Me.bodyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nillable, so a Nothing content type goes out as a nil element, while a Nothing fileName
        ''' below is left out entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property contentType() As String
            Get
                Return Me.contentTypeField
            End Get
            Set
                Me.contentTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' There is no IsNullable here, so a Nothing file name is omitted from the request.
        ''' </summary>
        Public Property fileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This has no effect on the wire unless inlineSpecified is also True. A Boolean cannot be
        ''' Nothing, so that flag is the only way to tell "not sent" apart from False.
        ''' </summary>
        Public Property inline() As Boolean
            Get
                Return Me.inlineField
            End Get
            Set
                Me.inlineField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer pairs this flag with inline by name. While it is False the inline element
        ''' is left out of the request whatever inline holds, so setting inline to True alone sends
        ''' nothing. On reading, the serializer sets it True only when the element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property inlineSpecified() As Boolean
            Get
                Return Me.inlineFieldSpecified
            End Get
            Set
                Me.inlineFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The XmlInclude entries let a SingleEmailMessage or MassEmailMessage be written where an
    ''' Email is declared, tagged with xsi:type. A new subclass with no XmlInclude here makes
    ''' serialization fail with InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SingleEmailMessage)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MassEmailMessage)),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Email
        
        ''' <summary>
        ''' The Nullable types let each option stay unset instead of defaulting to False. Whether an
        ''' unset value is omitted or sent as nil depends on the IsNullable setting of each
        ''' property.
        ''' </summary>
        Private bccSenderField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' EmailPriority's zero value is Highest, but an unset Nullable holds no value at all, so a
        ''' new message sends a nil priority rather than Highest.
        ''' </summary>
        Private emailPriorityField As System.Nullable(Of EmailPriority)
        
        ''' <summary>
        ''' A plain string; nothing here checks that it is a well-formed address.
        ''' </summary>
        Private replyToField As String
        
        Private saveAsActivityField As System.Nullable(Of Boolean)
        
        Private senderDisplayNameField As String
        
        Private subjectField As String
        
        Private useSignatureField As System.Nullable(Of Boolean)
        
        ''' <summary>
        ''' With IsNullable, a Nothing here is still written, as an empty element marked
        ''' xsi:nil="true", and is not left out. Every IsNullable member in this file behaves the
        ''' same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property bccSender() As System.Nullable(Of Boolean)
            Get
                Return Me.bccSenderField
            End Get
            Set
                Me.bccSenderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing priority is sent as a nil element. An unknown priority name in a response
        ''' makes deserialization throw.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property emailPriority() As System.Nullable(Of EmailPriority)
            Get
                Return Me.emailPriorityField
            End Get
            Set
                Me.emailPriorityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property replyTo() As String
            Get
                Return Me.replyToField
            End Get
            Set
                Me.replyToField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property saveAsActivity() As System.Nullable(Of Boolean)
            Get
                Return Me.saveAsActivityField
            End Get
            Set
                Me.saveAsActivityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property senderDisplayName() As String
            Get
                Return Me.senderDisplayNameField
            End Get
            Set
                Me.senderDisplayNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property subject() As String
            Get
                Return Me.subjectField
            End Get
            Set
                Me.subjectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property useSignature() As System.Nullable(Of Boolean)
            Get
                Return Me.useSignatureField
            End Get
            Set
                Me.useSignatureField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Inherits Email, so the base members are written first and these after, each group in
    ''' declaration order. Sent where Email is declared, the element carries xsi:type naming this
    ''' class, which the XmlInclude on Email allows.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SingleEmailMessage
        Inherits Email
        
        ''' <summary>
        ''' The address arrays hold plain strings. Nothing here checks address format or removes
        ''' duplicates, so an address listed twice is sent twice, and the same address may appear in
        ''' to, cc and bcc at once.
        ''' </summary>
        Private bccAddressesField() As String
        
        Private ccAddressesField() As String
        
        Private charsetField As String
        
        ''' <summary>
        ''' Ids passed through as strings without any check; a Nothing array writes nothing, as the
        ''' property comment notes.
        ''' </summary>
        Private documentAttachmentsField() As String
        
        Private htmlBodyField As String
        
        Private inReplyToField As String
        
        ''' <summary>
        ''' Attachments are held in memory in full, so a message with several large files holds all
        ''' their bytes at once, and again as base64 text while the request is written.
        ''' </summary>
        Private fileAttachmentsField() As EmailFileAttachment
        
        Private orgWideEmailAddressIdField As String
        
        Private plainTextBodyField As String
        
        Private referencesField As String
        
        ''' <summary>
        ''' Email, the base class, has no target id of its own, so this field belongs to single
        ''' messages only.
        ''' </summary>
        Private targetObjectIdField As String
        
        Private templateIdField As String
        
        Private toAddressesField() As String
        
        Private whatIdField As String
        
        ''' <summary>
        ''' Each address is a separate bccAddresses element. IsNullable lets a Nothing entry go out
        ''' as a nil element, and ccAddresses and toAddresses behave the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("bccAddresses", IsNullable:=true)>  _
        Public Property bccAddresses() As String()
            Get
                Return Me.bccAddressesField
            End Get
            Set
                Me.bccAddressesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ccAddresses", IsNullable:=true)>  _
        Public Property ccAddresses() As String()
            Get
                Return Me.ccAddressesField
            End Get
            Set
                Me.ccAddressesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent as given. It does not change how this client encodes the bodies, which are written
        ''' as XML text in the request's own encoding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property charset() As String
            Get
                Return Me.charsetField
            End Get
            Set
                Me.charsetField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This has no IsNullable, so it differs from the address arrays, and a Nothing array
        ''' writes no documentAttachments elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("documentAttachments")>  _
        Public Property documentAttachments() As String()
            Get
                Return Me.documentAttachmentsField
            End Get
            Set
                Me.documentAttachmentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' htmlBody and plainTextBody are independent; setting one does not clear the other, and
        ''' both may be sent together on one message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property htmlBody() As String
            Get
                Return Me.htmlBodyField
            End Get
            Set
                Me.htmlBodyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property inReplyTo() As String
            Get
                Return Me.inReplyToField
            End Get
            Set
                Me.inReplyToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each attachment is written as its own fileAttachments element, which carries the nested
        ''' body, contentType, fileName and inline children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fileAttachments")>  _
        Public Property fileAttachments() As EmailFileAttachment()
            Get
                Return Me.fileAttachmentsField
            End Get
            Set
                Me.fileAttachmentsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property orgWideEmailAddressId() As String
            Get
                Return Me.orgWideEmailAddressIdField
            End Get
            Set
                Me.orgWideEmailAddressIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property plainTextBody() As String
            Get
                Return Me.plainTextBodyField
            End Get
            Set
                Me.plainTextBodyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent as one string; nothing here splits it into parts or checks its form.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property references() As String
            Get
                Return Me.referencesField
            End Get
            Set
                Me.referencesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property targetObjectId() As String
            Get
                Return Me.targetObjectIdField
            End Get
            Set
                Me.targetObjectIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property templateId() As String
            Get
                Return Me.templateIdField
            End Get
            Set
                Me.templateIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("toAddresses", IsNullable:=true)>  _
        Public Property toAddresses() As String()
            Get
                Return Me.toAddressesField
            End Get
            Set
                Me.toAddressesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property whatId() As String
            Get
                Return Me.whatIdField
            End Get
            Set
                Me.whatIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Inherits Email; sent where Email is declared it carries xsi:type naming this class. Its id
    ''' arrays are separate, and nothing here checks that targetObjectIds and whatIds have matching
    ''' lengths.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MassEmailMessage
        Inherits Email
        
        Private descriptionField As String
        
        Private targetObjectIdsField() As String
        
        Private templateIdField As String
        
        Private whatIdsField() As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This has no IsNullable. A Nothing array writes no targetObjectIds elements, and whatIds
        ''' follows the same rule.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("targetObjectIds")>  _
        Public Property targetObjectIds() As String()
            Get
                Return Me.targetObjectIdsField
            End Get
            Set
                Me.targetObjectIdsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike SingleEmailMessage.templateId, this property has no IsNullable. Nothing omits the
        ''' element rather than sending xsi:nil.
        ''' </summary>
        Public Property templateId() As String
            Get
                Return Me.templateIdField
            End Get
            Set
                Me.templateIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("whatIds")>  _
        Public Property whatIds() As String()
            Get
                Return Me.whatIdsField
            End Get
            Set
                Me.whatIdsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one string from a reply and nothing else.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResetPasswordResult
        
        ''' <summary>
        ''' The password text is held as a plain string in this object for as long as the object
        ''' lives.
        ''' </summary>
        Private passwordField As String
        
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This class has no members. It serializes as an empty element and carries nothing beyond the
    ''' call having returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetPasswordResult
    End Class
    
    ''' <summary>
    ''' One timestamp from a reply, wrapped in its own class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetServerTimestampResult
        
        ''' <summary>
        ''' A missing timestamp element leaves Date.MinValue rather than Nothing.
        ''' </summary>
        Private timestampField As Date
        
        ''' <summary>
        ''' The serializer parses the value from xs:dateTime text. Check Date.Kind before comparing
        ''' it with local times.
        ''' </summary>
        Public Property timestamp() As Date
            Get
                Return Me.timestampField
            End Get
            Set
                Me.timestampField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps one sObject found by a search, one per searchRecords element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchRecord
        
        ''' <summary>
        ''' This property is declared as sObject, so the wrapped record's own children follow the
        ''' sobject namespace rule given on that class.
        ''' </summary>
        Private recordField As sObject
        
        ''' <summary>
        ''' Can be Nothing when the element is missing. The record's field values sit in record.Any
        ''' as raw XML, not in typed properties.
        ''' </summary>
        Public Property record() As sObject
            Get
                Return Me.recordField
            End Get
            Set
                Me.recordField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This type's namespace differs from the rest. Its own child elements (type, fieldsToNull, Id)
    ''' are read and written in the sobject namespace, while the element that holds a record
    ''' (record, records) stays in the partner namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:sobject.partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class sObject
        
        ''' <summary>
        ''' There is no IsNullable here, so a Nothing type is omitted from the record instead of
        ''' being sent as nil.
        ''' </summary>
        Private typeField As String
        
        ''' <summary>
        ''' Backing field for fieldsToNull. The names are sent as given, with no check that they
        ''' exist on the record's type.
        ''' </summary>
        Private fieldsToNullField() As String
        
        ''' <summary>
        ''' Backing field for Id. It is nillable through its property, unlike type.
        ''' </summary>
        Private idField As String
        
        Private anyField() As System.Xml.XmlElement
        
        ''' <summary>
        ''' A plain String here, unlike Field.type, which uses the fieldType enum; the two are not
        ''' linked.
        ''' </summary>
        Public Property type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each name in this array becomes its own fieldsToNull element. A Nothing entry is written
        ''' as a nil element, and a Nothing array writes no elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fieldsToNull", IsNullable:=true)>  _
        Public Property fieldsToNull() As String()
            Get
                Return Me.fieldsToNullField
            End Get
            Set
                Me.fieldsToNullField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Element names come from property names and are case-sensitive, so this one is matched as
        ''' "Id" while DeletedRecord and the result classes use "id". Renaming a property that has
        ''' no explicit element name changes the XML it reads and writes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Every child element that does not match type, fieldsToNull or Id in the sobject
        ''' namespace lands here as raw XML. Record field values must be read and built as
        ''' XmlElement nodes. On output they follow Id, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute()>  _
        Public Property Any() As System.Xml.XmlElement()
            Get
                Return Me.anyField
            End Get
            Set
                Me.anyField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Results of one search: one SearchRecord per searchRecords element, kept in reply order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SearchResult
        
        Private searchRecordsField() As SearchRecord
        
        Private sforceReservedField As String
        
        ''' <summary>
        ''' These are repeated searchRecords elements with no wrapper. The array can be Nothing when
        ''' the response holds no matches.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("searchRecords")>  _
        Public Property searchRecords() As SearchRecord()
            Get
                Return Me.searchRecordsField
            End Get
            Set
                Me.searchRecordsField = value
            End Set
        End Property
        
        Public Property sforceReserved() As String
            Get
                Return Me.sforceReservedField
            End Get
            Set
                Me.sforceReservedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One batch of query rows: records holds the rows, size the count the reply states, and done
    ''' and queryLocator the paging state. Like every class here it relies on the implicit
    ''' parameterless constructor, which XmlSerializer needs to create it; adding a constructor with
    ''' parameters and no parameterless one breaks reading.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryResult
        
        ''' <summary>
        ''' Backing field for done; a new instance starts False.
        ''' </summary>
        Private doneField As Boolean
        
        ''' <summary>
        ''' A plain string passed back as received; nothing here parses it or uses it to fetch
        ''' anything.
        ''' </summary>
        Private queryLocatorField As String
        
        Private recordsField() As sObject
        
        ''' <summary>
        ''' Backing field for size. Integer caps the read at Integer.MaxValue: a size such as
        ''' 3000000000 in the reply makes the read throw rather than wrap to a negative number.
        ''' </summary>
        Private sizeField As Integer
        
        ''' <summary>
        ''' A response without this element leaves it False.
        ''' </summary>
        Public Property done() As Boolean
            Get
                Return Me.doneField
            End Get
            Set
                Me.doneField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Nothing here is sent as a nil element rather than omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property queryLocator() As String
            Get
                Return Me.queryLocatorField
            End Get
            Set
                Me.queryLocatorField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Records arrive as repeated records elements with no wrapper. With IsNullable, a nil
        ''' entry becomes a Nothing item, so check each element as well as the array itself.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("records", IsNullable:=true)>  _
        Public Property records() As sObject()
            Get
                Return Me.recordsField
            End Get
            Set
                Me.recordsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This count is taken from the response as sent and is never compared with records. With
        ''' no size element it stays 0.
        ''' </summary>
        Public Property size() As Integer
            Get
                Return Me.sizeField
            End Get
            Set
                Me.sizeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Ids from a reply plus a latestDateCovered date. They are stored as received, and nothing
    ''' checks one against the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUpdatedResult
        
        ''' <summary>
        ''' This can be Nothing when no ids are returned, so check it before iterating.
        ''' </summary>
        Private idsField() As String
        
        ''' <summary>
        ''' Date is a value type. A missing element leaves Date.MinValue, which callers cannot tell
        ''' apart from a real value without checking for it.
        ''' </summary>
        Private latestDateCoveredField As Date
        
        Private sforceReservedField As String
        
        <System.Xml.Serialization.XmlElementAttribute("ids")>  _
        Public Property ids() As String()
            Get
                Return Me.idsField
            End Get
            Set
                Me.idsField = value
            End Set
        End Property
        
        Public Property latestDateCovered() As Date
            Get
                Return Me.latestDateCoveredField
            End Get
            Set
                Me.latestDateCoveredField = value
            End Set
        End Property
        
        Public Property sforceReserved() As String
            Get
                Return Me.sforceReservedField
            End Get
            Set
                Me.sforceReservedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One deleted record: its id and deletedDate as received from the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeletedRecord
        
        Private deletedDateField As Date
        
        Private idField As String
        
        ''' <summary>
        ''' A missing deletedDate element leaves Date.MinValue. The id element matched here is
        ''' lowercase "id", unlike sObject.Id.
        ''' </summary>
        Public Property deletedDate() As Date
            Get
                Return Me.deletedDateField
            End Get
            Set
                Me.deletedDateField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Ids and dates for deleted records. Nothing here checks that earliestDateAvailable comes
    ''' before latestDateCovered.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDeletedResult
        
        ''' <summary>
        ''' This can be Nothing when the response lists no deleted records, so check it before
        ''' iterating.
        ''' </summary>
        Private deletedRecordsField() As DeletedRecord
        
        ''' <summary>
        ''' Both dates in this class fall back to Date.MinValue when their elements are absent.
        ''' </summary>
        Private earliestDateAvailableField As Date
        
        Private latestDateCoveredField As Date
        
        Private sforceReservedField As String
        
        <System.Xml.Serialization.XmlElementAttribute("deletedRecords")>  _
        Public Property deletedRecords() As DeletedRecord()
            Get
                Return Me.deletedRecordsField
            End Get
            Set
                Me.deletedRecordsField = value
            End Set
        End Property
        
        Public Property earliestDateAvailable() As Date
            Get
                Return Me.earliestDateAvailableField
            End Get
            Set
                Me.earliestDateAvailableField = value
            End Set
        End Property
        
        Public Property latestDateCovered() As Date
            Get
                Return Me.latestDateCoveredField
            End Get
            Set
                Me.latestDateCoveredField = value
            End Set
        End Property
        
        Public Property sforceReserved() As String
            Get
                Return Me.sforceReservedField
            End Get
            Set
                Me.sforceReservedField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of a session invalidation: a success flag plus optional errors, both read as
    ''' received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InvalidateSessionsResult
        
        ''' <summary>
        ''' This can be Nothing when no errors are reported. A True success alone gives no error
        ''' details.
        ''' </summary>
        Private errorsField() As [Error]
        
        Private successField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The brackets let the class take the name Error, which is a Visual Basic keyword. The XML
    ''' type name is plain Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class [Error]
        
        ''' <summary>
        ''' Backing field for fields. IsNullable on the property lets nil entries come back as
        ''' Nothing items inside the array.
        ''' </summary>
        Private fieldsField() As String
        
        Private messageField As String
        
        ''' <summary>
        ''' The zero value of StatusCode is ALL_OR_NONE_OPERATION_ROLLED_BACK, so an error whose
        ''' statusCode element is missing reads as that code. Check message too before acting on the
        ''' code alone.
        ''' </summary>
        Private statusCodeField As StatusCode
        
        <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=true)>  _
        Public Property fields() As String()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        Public Property statusCode() As StatusCode
            Get
                Return Me.statusCodeField
            End Get
            Set
                Me.statusCodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one lead conversion: the ids produced, errors and success, all read as received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LeadConvertResult
        
        Private accountIdField As String
        
        Private contactIdField As String
        
        Private errorsField() As [Error]
        
        Private leadIdField As String
        
        Private opportunityIdField As String
        
        Private successField As Boolean
        
        ''' <summary>
        ''' Each of the four ids in this class is marked IsNullable, so the response can carry nil
        ''' for any of them and the property then reads as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property accountId() As String
            Get
                Return Me.accountIdField
            End Get
            Set
                Me.accountIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property contactId() As String
            Get
                Return Me.contactIdField
            End Get
            Set
                Me.contactIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property leadId() As String
            Get
                Return Me.leadIdField
            End Get
            Set
                Me.leadIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property opportunityId() As String
            Get
                Return Me.opportunityIdField
            End Get
            Set
                Me.opportunityIdField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One conversion request. Children are written in declaration order: accountId, contactId,
    ''' convertedStatus, doNotCreateOpportunity, leadId, opportunityName, overwriteLeadSource,
    ''' ownerId, sendNotificationEmail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LeadConvert
        
        Private accountIdField As String
        
        Private contactIdField As String
        
        ''' <summary>
        ''' A plain string; nothing here checks it against any list of status values.
        ''' </summary>
        Private convertedStatusField As String
        
        ''' <summary>
        ''' The three Booleans in this class cannot be Nothing and have no Specified flag, so they
        ''' are always sent. A caller that never sets them sends false for each.
        ''' </summary>
        Private doNotCreateOpportunityField As Boolean
        
        Private leadIdField As String
        
        ''' <summary>
        ''' Nillable through its property, so a Nothing name goes out as a nil element.
        ''' </summary>
        Private opportunityNameField As String
        
        Private overwriteLeadSourceField As Boolean
        
        Private ownerIdField As String
        
        Private sendNotificationEmailField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property accountId() As String
            Get
                Return Me.accountIdField
            End Get
            Set
                Me.accountIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property contactId() As String
            Get
                Return Me.contactIdField
            End Get
            Set
                Me.contactIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This has no IsNullable, and neither does leadId. Leaving either as Nothing drops the
        ''' element entirely instead of sending nil.
        ''' </summary>
        Public Property convertedStatus() As String
            Get
                Return Me.convertedStatusField
            End Get
            Set
                Me.convertedStatusField = value
            End Set
        End Property
        
        Public Property doNotCreateOpportunity() As Boolean
            Get
                Return Me.doNotCreateOpportunityField
            End Get
            Set
                Me.doNotCreateOpportunityField = value
            End Set
        End Property
        
        Public Property leadId() As String
            Get
                Return Me.leadIdField
            End Get
            Set
                Me.leadIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property opportunityName() As String
            Get
                Return Me.opportunityNameField
            End Get
            Set
                Me.opportunityNameField = value
            End Set
        End Property
        
        Public Property overwriteLeadSource() As Boolean
            Get
                Return Me.overwriteLeadSourceField
            End Get
            Set
                Me.overwriteLeadSourceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ownerId() As String
            Get
                Return Me.ownerIdField
            End Get
            Set
                Me.ownerIdField = value
            End Set
        End Property
        
        Public Property sendNotificationEmail() As Boolean
            Get
                Return Me.sendNotificationEmailField
            End Get
            Set
                Me.sendNotificationEmailField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of one approval process request. Its id arrays and strings are read as received, and
    ''' success and errors are independent elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProcessResult
        
        Private actorIdsField() As String
        
        Private entityIdField As String
        
        Private errorsField() As [Error]
        
        Private instanceIdField As String
        
        ''' <summary>
        ''' A plain string, not an enum, so any value is accepted on read without throwing.
        ''' </summary>
        Private instanceStatusField As String
        
        Private newWorkitemIdsField() As String
        
        Private successField As Boolean
        
        ''' <summary>
        ''' This has no IsNullable, unlike newWorkitemIds below. A Nothing array writes no actorIds
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("actorIds")>  _
        Public Property actorIds() As String()
            Get
                Return Me.actorIdsField
            End Get
            Set
                Me.actorIdsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property entityId() As String
            Get
                Return Me.entityIdField
            End Get
            Set
                Me.entityIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property instanceId() As String
            Get
                Return Me.instanceIdField
            End Get
            Set
                Me.instanceIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property instanceStatus() As String
            Get
                Return Me.instanceStatusField
            End Get
            Set
                Me.instanceStatusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable applies to the entries: a Nothing item is written as a nil newWorkitemIds
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("newWorkitemIds", IsNullable:=true)>  _
        Public Property newWorkitemIds() As String()
            Get
                Return Me.newWorkitemIdsField
            End Get
            Set
                Me.newWorkitemIdsField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This follows the same rule as Email. Each subclass passed where a ProcessRequest is declared
    ''' must be listed in an XmlInclude, or the serializer rejects it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProcessWorkitemRequest)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProcessSubmitRequest)),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProcessRequest
        
        ''' <summary>
        ''' Backing field for comments; the text is sent as given.
        ''' </summary>
        Private commentsField As String
        
        Private nextApproverIdsField() As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each approver id becomes its own nextApproverIds element. A Nothing entry goes out as
        ''' nil, while a Nothing array sends no element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nextApproverIds", IsNullable:=true)>  _
        Public Property nextApproverIds() As String()
            Get
                Return Me.nextApproverIdsField
            End Get
            Set
                Me.nextApproverIdsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A ProcessRequest variant that acts on an existing work item. Sent where ProcessRequest is
    ''' declared it carries xsi:type naming this class, with the base members comments and
    ''' nextApproverIds written before action and workitemId.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProcessWorkitemRequest
        Inherits ProcessRequest
        
        ''' <summary>
        ''' Neither action nor workitemId carries IsNullable, so leaving either as Nothing omits
        ''' that element from the request.
        ''' </summary>
        Private actionField As String
        
        Private workitemIdField As String
        
        ''' <summary>
        ''' A plain string sent as given; no set of allowed actions is checked here.
        ''' </summary>
        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
            End Set
        End Property
        
        Public Property workitemId() As String
            Get
                Return Me.workitemIdField
            End Get
            Set
                Me.workitemIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A ProcessRequest variant naming one object by id. The base members are written first, then
    ''' objectId.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProcessSubmitRequest
        Inherits ProcessRequest
        
        Private objectIdField As String
        
        ''' <summary>
        ''' There is no IsNullable here, so a Nothing objectId is omitted rather than sent as nil.
        ''' </summary>
        Public Property objectId() As String
            Get
                Return Me.objectIdField
            End Get
            Set
                Me.objectIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome for one id emptied from the recycle bin: id, success and errors, read as received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EmptyRecycleBinResult
        
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private successField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' As in the other result classes, a missing success element leaves False.
        ''' </summary>
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome for one undeleted id, with the same three members as EmptyRecycleBinResult.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UndeleteResult
        
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private successField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome for one deleted id; its errors array differs from the other result classes as its
    ''' property comment notes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteResult
        
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private successField As Boolean
        
        ''' <summary>
        ''' Unlike the other errors arrays, this one has IsNullable, so a Nothing entry inside the
        ''' array is written and read as a nil element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=true)>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Written into the SOAP header because it derives from SoapHeader and is attached through
    ''' SforceService.SessionHeaderValue. sessionId has no IsNullable, so a header whose sessionId
    ''' is Nothing still writes the SessionHeader element, with no child. The inherited
    ''' MustUnderstand stays False unless set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SessionHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Holds the value copied from LoginResult.sessionId; it is sent verbatim on each call that
        ''' carries this header.
        ''' </summary>
        Private sessionIdField As String
        
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Both members are nillable: one left as Nothing is still written into the header, as a
    ''' nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AssignmentRuleHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Backing field for assignmentRuleId, written as the header's first child.
        ''' </summary>
        Private assignmentRuleIdField As String
        
        ''' <summary>
        ''' Nullable(Of Boolean) gives useDefaultRule three states: True, False and unset, with
        ''' unset sent as nil rather than as false.
        ''' </summary>
        Private useDefaultRuleField As System.Nullable(Of Boolean)
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property assignmentRuleId() As String
            Get
                Return Me.assignmentRuleIdField
            End Get
            Set
                Me.assignmentRuleIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property useDefaultRule() As System.Nullable(Of Boolean)
            Get
                Return Me.useDefaultRuleField
            End Get
            Set
                Me.useDefaultRuleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Header for the email flag sent with create, upsert, update and convertLead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="urn:partner.soap.sforce.com", IsNullable:=false),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EmailHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' A plain Boolean, so a new EmailHeader sends triggerUserEmail as false until set.
        ''' </summary>
        Private triggerUserEmailField As Boolean
        
        Public Property triggerUserEmail() As Boolean
            Get
                Return Me.triggerUserEmailField
            End Get
            Set
                Me.triggerUserEmailField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to login. sessionId and serverUrl are what later calls depend on, yet nothing in
    ''' SforceService applies them; a caller that skips that step keeps posting to the Url the
    ''' instance already had, with no session header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LoginResult
        
        ''' <summary>
        ''' Reads False when the element is absent.
        ''' </summary>
        Private passwordExpiredField As Boolean
        
        ''' <summary>
        ''' Kept as a string; nothing here parses it or assigns it to SforceService.Url.
        ''' </summary>
        Private serverUrlField As String
        
        Private sessionIdField As String
        
        Private userIdField As String
        
        Public Property passwordExpired() As Boolean
            Get
                Return Me.passwordExpiredField
            End Get
            Set
                Me.passwordExpiredField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property serverUrl() As String
            Get
                Return Me.serverUrlField
            End Get
            Set
                Me.serverUrlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property sessionId() As String
            Get
                Return Me.sessionIdField
            End Get
            Set
                Me.sessionIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property userId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Only the members read here are declared. Any other element in the response is skipped
    ''' on read, in this class and in the describe classes below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DescribeGlobalResult
        
        ''' <summary>
        ''' Backing field for sobjects; Nothing when the reply lists none.
        ''' </summary>
        Private sobjectsField() As DescribeGlobalSObjectResult
        
        <System.Xml.Serialization.XmlElementAttribute("sobjects")>  _
        Public Property sobjects() As DescribeGlobalSObjectResult()
            Get
                Return Me.sobjectsField
            End Get
            Set
                Me.sobjectsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One entry of describeGlobal: name, label and four capability flags, each flag False when its
    ''' element is absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DescribeGlobalSObjectResult
        
        Private createableField As Boolean
        
        Private labelField As String
        
        Private nameField As String
        
        Private retrieveableField As Boolean
        
        Private searchableField As Boolean
        
        Private updateableField As Boolean
        
        Public Property createable() As Boolean
            Get
                Return Me.createableField
            End Get
            Set
                Me.createableField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property retrieveable() As Boolean
            Get
                Return Me.retrieveableField
            End Get
            Set
                Me.retrieveableField = value
            End Set
        End Property
        
        Public Property searchable() As Boolean
            Get
                Return Me.searchableField
            End Get
            Set
                Me.searchableField = value
            End Set
        End Property
        
        Public Property updateable() As Boolean
            Get
                Return Me.updateableField
            End Get
            Set
                Me.updateableField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to describeSObject, narrowed to fields, name and retrieveable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DescribeSObjectResult
        
        Private fieldsField() As Field
        
        Private nameField As String
        
        Private retrieveableField As Boolean
        
        ''' <summary>
        ''' Nillable entries: a nil fields element becomes a Nothing item, so loops must check each
        ''' Field as well as the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("fields", IsNullable:=true)>  _
        Public Property fields() As Field()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property retrieveable() As Boolean
            Get
                Return Me.retrieveableField
            End Get
            Set
                Me.retrieveableField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One field description. Its type uses the fieldType enum, so a single field whose type is not
    ''' listed there makes the whole describeSObject reply fail to read, not just this entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com"),  _
     System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Field
        
        ''' <summary>
        ''' The capability flags each read False when absent, so a missing flag looks the same as a
        ''' denied capability.
        ''' </summary>
        Private createableField As Boolean
        
        Private filterableField As Boolean
        
        Private labelField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' The zero value of fieldType is [string], so a field whose type element is absent reads
        ''' as a string field.
        ''' </summary>
        Private typeField As fieldType
        
        Private updateableField As Boolean
        
        Public Property createable() As Boolean
            Get
                Return Me.createableField
            End Get
            Set
                Me.createableField = value
            End Set
        End Property
        
        Public Property filterable() As Boolean
            Get
                Return Me.filterableField
            End Get
            Set
                Me.filterableField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property type() As fieldType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property updateable() As Boolean
            Get
                Return Me.updateableField
            End Get
            Set
                Me.updateableField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class MergeResult
        
        ''' <summary>
        ''' MergeResult is read from a merge response in urn:partner.soap.sforce.com. Each property
        ''' name is also its XML element name, case included. Renaming a property stops that element
        ''' from being read. The private fields are what Serializable binary serialization stores,
        ''' so renaming them breaks data already serialized that way. Error is a Visual Basic
        ''' keyword, so the element type is written in brackets.
        ''' </summary>
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private mergedRecordIdsField() As String
        
        Private successField As Boolean
        
        Private updatedRelatedIdsField() As String
        
        ''' <summary>
        ''' XmlElement on an array means there is no wrapper element. Each error is its own errors
        ''' element directly inside the result, in array order. When no such element arrives the
        ''' array can be Nothing, so test for Nothing as well as for zero length.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With IsNullable, a Nothing id is written as an element marked xsi:nil instead of being
        ''' left out, and a nil id is read back as Nothing. Check success before relying on id.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A flattened array like errors: one mergedRecordIds element per id. It can be Nothing
        ''' when the response has none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mergedRecordIds")>  _
        Public Property mergedRecordIds() As String()
            Get
                Return Me.mergedRecordIdsField
            End Get
            Set
                Me.mergedRecordIdsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' success is a Boolean with no matching successSpecified member. It is therefore always
        ''' written, and a response that lacks the element reads as False.
        ''' </summary>
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Another flattened array, and it can be Nothing rather than empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("updatedRelatedIds")>  _
        Public Property updatedRelatedIds() As String()
            Get
                Return Me.updatedRelatedIdsField
            End Get
            Set
                Me.updatedRelatedIdsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class MergeRequest
        
        ''' <summary>
        ''' MergeRequest is sent to the service. The serializer writes properties in the order they
        ''' are declared, so moving masterRecord below recordToMergeIds changes the XML the service
        ''' receives.
        ''' </summary>
        Private masterRecordField As sObject
        
        Private recordToMergeIdsField() As String
        
        ''' <summary>
        ''' Written as a masterRecord element; the record's own children follow the sobject
        ''' namespace rule given on sObject.
        ''' </summary>
        Public Property masterRecord() As sObject
            Get
                Return Me.masterRecordField
            End Get
            Set
                Me.masterRecordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each id becomes its own recordToMergeIds element. An empty or Nothing array writes no
        ''' element at all, and the request then names no records to merge.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recordToMergeIds")>  _
        Public Property recordToMergeIds() As String()
            Get
                Return Me.recordToMergeIdsField
            End Get
            Set
                Me.recordToMergeIdsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class UpsertResult
        
        ''' <summary>
        ''' UpsertResult holds two plain Booleans, created and success. Missing elements read as
        ''' False, so a default instance looks like a failed call rather than a successful one.
        ''' </summary>
        Private createdField As Boolean
        
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private successField As Boolean
        
        ''' <summary>
        ''' created and success are independent Booleans; nothing here ties created to a successful
        ''' row.
        ''' </summary>
        Public Property created() As Boolean
            Get
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nillable like the id in MergeResult: xsi:nil is read back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class SaveResult
        
        ''' <summary>
        ''' SaveResult follows the same rules as MergeResult. id may be written and read as xsi:nil,
        ''' errors may be Nothing, and success is False when absent.
        ''' </summary>
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private successField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeTab
        
        ''' <summary>
        ''' custom reads as False when absent. The URL properties are kept as plain strings exactly
        ''' as sent, and nothing here parses them.
        ''' </summary>
        Private customField As Boolean
        
        Private iconUrlField As String
        
        Private labelField As String
        
        Private miniIconUrlField As String
        
        Private sobjectNameField As String
        
        Private urlField As String
        
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set
                Me.customField = value
            End Set
        End Property
        
        Public Property iconUrl() As String
            Get
                Return Me.iconUrlField
            End Get
            Set
                Me.iconUrlField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property miniIconUrl() As String
            Get
                Return Me.miniIconUrlField
            End Get
            Set
                Me.miniIconUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only sobjectName is nillable in this class. The other strings are simply omitted from
        ''' the XML when they are Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property sobjectName() As String
            Get
                Return Me.sobjectNameField
            End Get
            Set
                Me.sobjectNameField = value
            End Set
        End Property
        
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeTabSetResult
        
        ''' <summary>
        ''' selected reads as False when absent. tabs is a flattened array of tabs elements and can
        ''' be Nothing.
        ''' </summary>
        Private labelField As String
        
        Private logoUrlField As String
        
        Private namespaceField As String
        
        Private selectedField As Boolean
        
        Private tabsField() As DescribeTab
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property logoUrl() As String
            Get
                Return Me.logoUrlField
            End Get
            Set
                Me.logoUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' namespace is a Visual Basic keyword, so the brackets let it be used as a property name.
        ''' The XML element name is still namespace.
        ''' </summary>
        Public Property [namespace]() As String
            Get
                Return Me.namespaceField
            End Get
            Set
                Me.namespaceField = value
            End Set
        End Property
        
        Public Property selected() As Boolean
            Get
                Return Me.selectedField
            End Get
            Set
                Me.selectedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("tabs")>  _
        Public Property tabs() As DescribeTab()
            Get
                Return Me.tabsField
            End Get
            Set
                Me.tabsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutItem
        
        ''' <summary>
        ''' A single name string; nothing checks it against any entity.
        ''' </summary>
        Private itemApiNameField As String
        
        Public Property itemApiName() As String
            Get
                Return Me.itemApiNameField
            End Get
            Set
                Me.itemApiNameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutSection
        
        ''' <summary>
        ''' items is a flattened array of items elements and can be Nothing for a section with no
        ''' items.
        ''' </summary>
        Private entityApiNameField As String
        
        Private itemsField() As DescribeSoftphoneLayoutItem
        
        Public Property entityApiName() As String
            Get
                Return Me.entityApiNameField
            End Get
            Set
                Me.entityApiNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("items")>  _
        Public Property items() As DescribeSoftphoneLayoutItem()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneScreenPopOption
        
        ''' <summary>
        ''' matchType and screenPopType are plain strings, not enums. Any value the service sends is
        ''' kept as is, and no set of allowed values is checked here.
        ''' </summary>
        Private matchTypeField As String
        
        Private screenPopDataField As String
        
        Private screenPopTypeField As String
        
        Public Property matchType() As String
            Get
                Return Me.matchTypeField
            End Get
            Set
                Me.matchTypeField = value
            End Set
        End Property
        
        Public Property screenPopData() As String
            Get
                Return Me.screenPopDataField
            End Get
            Set
                Me.screenPopDataField = value
            End Set
        End Property
        
        Public Property screenPopType() As String
            Get
                Return Me.screenPopTypeField
            End Get
            Set
                Me.screenPopTypeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutInfoField
        
        Private nameField As String
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutCallType
        
        ''' <summary>
        ''' A call type owns three separate flattened arrays: infoFields, screenPopOptions and
        ''' sections. Any of them can be Nothing independently of the others.
        ''' </summary>
        Private infoFieldsField() As DescribeSoftphoneLayoutInfoField
        
        Private nameField As String
        
        Private screenPopOptionsField() As DescribeSoftphoneScreenPopOption
        
        ''' <summary>
        ''' Also a plain string, stored without checking against any list of values.
        ''' </summary>
        Private screenPopsOpenWithinField As String
        
        Private sectionsField() As DescribeSoftphoneLayoutSection
        
        <System.Xml.Serialization.XmlElementAttribute("infoFields")>  _
        Public Property infoFields() As DescribeSoftphoneLayoutInfoField()
            Get
                Return Me.infoFieldsField
            End Get
            Set
                Me.infoFieldsField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("screenPopOptions")>  _
        Public Property screenPopOptions() As DescribeSoftphoneScreenPopOption()
            Get
                Return Me.screenPopOptionsField
            End Get
            Set
                Me.screenPopOptionsField = value
            End Set
        End Property
        
        Public Property screenPopsOpenWithin() As String
            Get
                Return Me.screenPopsOpenWithinField
            End Get
            Set
                Me.screenPopsOpenWithinField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sections")>  _
        Public Property sections() As DescribeSoftphoneLayoutSection()
            Get
                Return Me.sectionsField
            End Get
            Set
                Me.sectionsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutResult
        
        ''' <summary>
        ''' A softphone layout forms a tree: the result holds call types, call types hold sections,
        ''' and sections hold items. Each level's array is flattened and can be Nothing.
        ''' </summary>
        Private callTypesField() As DescribeSoftphoneLayoutCallType
        
        ''' <summary>
        ''' Not nillable, so a Nothing id is omitted when written.
        ''' </summary>
        Private idField As String
        
        Private nameField As String
        
        <System.Xml.Serialization.XmlElementAttribute("callTypes")>  _
        Public Property callTypes() As DescribeSoftphoneLayoutCallType()
            Get
                Return Me.callTypesField
            End Get
            Set
                Me.callTypesField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class PicklistForRecordType
        
        ''' <summary>
        ''' picklistName pairs with picklistValues, but nothing here checks that the entries belong
        ''' to that name.
        ''' </summary>
        Private picklistNameField As String
        
        Private picklistValuesField() As PicklistEntry
        
        Public Property picklistName() As String
            Get
                Return Me.picklistNameField
            End Get
            Set
                Me.picklistNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable on an array element means each Nothing entry is written as its own
        ''' picklistValues element marked xsi:nil, instead of being dropped. A nil element read from
        ''' the service becomes a Nothing entry. Loops over this array must allow for Nothing
        ''' entries, not only for a Nothing array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("picklistValues", IsNullable:=true)>  _
        Public Property picklistValues() As PicklistEntry()
            Get
                Return Me.picklistValuesField
            End Get
            Set
                Me.picklistValuesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class PicklistEntry
        
        ''' <summary>
        ''' active and defaultValue read as False when absent. Nothing here stops more than one
        ''' entry from having defaultValue set.
        ''' </summary>
        Private activeField As Boolean
        
        Private defaultValueField As Boolean
        
        Private labelField As String
        
        Private validForField() As Byte
        
        Private valueField As String
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property defaultValue() As Boolean
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A nil label is read as Nothing. value is not nillable, so a Nothing value is omitted
        ''' when written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The base64Binary data type makes the serializer carry these bytes as base64 text. For
        ''' example, the three bytes 1, 2, 3 travel as "AQID". The property holds the decoded bytes,
        ''' and nothing here checks their length or content.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property validFor() As Byte()
            Get
                Return Me.validForField
            End Get
            Set
                Me.validForField = value
            End Set
        End Property
        
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside a Set block, value names the setter's parameter, not this property. This
                ' line stores the incoming string and does not call the property again.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RecordTypeMapping
        
        ''' <summary>
        ''' available and defaultRecordTypeMapping read as False when absent. recordTypeId is
        ''' nillable, but layoutId is not, so a Nothing layoutId is left out when written.
        ''' </summary>
        Private availableField As Boolean
        
        Private defaultRecordTypeMappingField As Boolean
        
        Private layoutIdField As String
        
        Private nameField As String
        
        Private picklistsForRecordTypeField() As PicklistForRecordType
        
        Private recordTypeIdField As String
        
        Public Property available() As Boolean
            Get
                Return Me.availableField
            End Get
            Set
                Me.availableField = value
            End Set
        End Property
        
        Public Property defaultRecordTypeMapping() As Boolean
            Get
                Return Me.defaultRecordTypeMappingField
            End Get
            Set
                Me.defaultRecordTypeMappingField = value
            End Set
        End Property
        
        Public Property layoutId() As String
            Get
                Return Me.layoutIdField
            End Get
            Set
                Me.layoutIdField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' As with picklistValues, each Nothing entry here travels as a nil picklistsForRecordType
        ''' element, and a nil element comes back as a Nothing entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("picklistsForRecordType", IsNullable:=true)>  _
        Public Property picklistsForRecordType() As PicklistForRecordType()
            Get
                Return Me.picklistsForRecordTypeField
            End Get
            Set
                Me.picklistsForRecordTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property recordTypeId() As String
            Get
                Return Me.recordTypeIdField
            End Get
            Set
                Me.recordTypeIdField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RelatedListSort
        
        ''' <summary>
        ''' ascending reads as False when absent, which is indistinguishable from a descending sort.
        ''' </summary>
        Private ascendingField As Boolean
        
        ''' <summary>
        ''' A column name as sent; nothing checks that it appears among the list's columns.
        ''' </summary>
        Private columnField As String
        
        Public Property ascending() As Boolean
            Get
                Return Me.ascendingField
            End Get
            Set
                Me.ascendingField = value
            End Set
        End Property
        
        Public Property column() As String
            Get
                Return Me.columnField
            End Get
            Set
                Me.columnField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RelatedListColumn
        
        Private fieldField As String
        
        Private formatField As String
        
        Private labelField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' field and format are nillable, while label and name are not. A Nothing label or name is
        ''' omitted rather than sent as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property format() As String
            Get
                Return Me.formatField
            End Get
            Set
                Me.formatField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RelatedList
        
        ''' <summary>
        ''' The columns array is flattened and can be Nothing.
        ''' </summary>
        Private columnsField() As RelatedListColumn
        
        ''' <summary>
        ''' Reads False when absent.
        ''' </summary>
        Private customField As Boolean
        
        Private fieldField As String
        
        Private labelField As String
        
        ''' <summary>
        ''' limitRows reads as 0 when absent. The setter stores any Integer, including negative
        ''' ones.
        ''' </summary>
        Private limitRowsField As Integer
        
        Private nameField As String
        
        Private sobjectField As String
        
        ''' <summary>
        ''' sort holds several sort keys in the order their elements appear, and can be Nothing when
        ''' there is no sort.
        ''' </summary>
        Private sortField() As RelatedListSort
        
        <System.Xml.Serialization.XmlElementAttribute("columns")>  _
        Public Property columns() As RelatedListColumn()
            Get
                Return Me.columnsField
            End Get
            Set
                Me.columnsField = value
            End Set
        End Property
        
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set
                Me.customField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property limitRows() As Integer
            Get
                Return Me.limitRowsField
            End Get
            Set
                Me.limitRowsField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sort")>  _
        Public Property sort() As RelatedListSort()
            Get
                Return Me.sortField
            End Get
            Set
                Me.sortField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutComponent
        
        ''' <summary>
        ''' displayLines and tabOrder read as 0 when absent, and the setters accept any Integer.
        ''' </summary>
        Private displayLinesField As Integer
        
        Private tabOrderField As Integer
        
        ''' <summary>
        ''' layoutComponentType's zero value is Field, so a component whose type element is absent
        ''' reads as a Field component.
        ''' </summary>
        Private typeField As layoutComponentType
        
        ''' <summary>
        ''' A plain string; nothing here parses it or ties it to type.
        ''' </summary>
        Private valueField As String
        
        Public Property displayLines() As Integer
            Get
                Return Me.displayLinesField
            End Get
            Set
                Me.displayLinesField = value
            End Set
        End Property
        
        Public Property tabOrder() As Integer
            Get
                Return Me.tabOrderField
            End Get
            Set
                Me.tabOrderField = value
            End Set
        End Property
        
        Public Property type() As layoutComponentType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutItem
        
        ''' <summary>
        ''' editable, placeholder and required read as False when absent. Nothing here ties them to
        ''' each other or to layoutComponents.
        ''' </summary>
        Private editableField As Boolean
        
        Private labelField As String
        
        Private layoutComponentsField() As DescribeLayoutComponent
        
        Private placeholderField As Boolean
        
        Private requiredField As Boolean
        
        Public Property editable() As Boolean
            Get
                Return Me.editableField
            End Get
            Set
                Me.editableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("layoutComponents")>  _
        Public Property layoutComponents() As DescribeLayoutComponent()
            Get
                Return Me.layoutComponentsField
            End Get
            Set
                Me.layoutComponentsField = value
            End Set
        End Property
        
        Public Property placeholder() As Boolean
            Get
                Return Me.placeholderField
            End Get
            Set
                Me.placeholderField = value
            End Set
        End Property
        
        Public Property required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutRow
        
        ''' <summary>
        ''' numItems is sent separately from layoutItems, and the setters never keep the two in
        ''' step. Use layoutItems, checked for Nothing, when looping.
        ''' </summary>
        Private layoutItemsField() As DescribeLayoutItem
        
        Private numItemsField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute("layoutItems")>  _
        Public Property layoutItems() As DescribeLayoutItem()
            Get
                Return Me.layoutItemsField
            End Get
            Set
                Me.layoutItemsField = value
            End Set
        End Property
        
        Public Property numItems() As Integer
            Get
                Return Me.numItemsField
            End Get
            Set
                Me.numItemsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutSection
        
        ''' <summary>
        ''' columns and rows are plain counts that read as 0 when absent. They are not derived from
        ''' layoutRows, and nothing keeps them in step with it. The name columns is an Integer here
        ''' but an array in RelatedList.
        ''' </summary>
        Private columnsField As Integer
        
        ''' <summary>
        ''' Not nillable, so a Nothing heading is omitted. useHeading is stored separately, and
        ''' nothing ties the two together.
        ''' </summary>
        Private headingField As String
        
        Private layoutRowsField() As DescribeLayoutRow
        
        Private rowsField As Integer
        
        Private useCollapsibleSectionField As Boolean
        
        Private useHeadingField As Boolean
        
        Public Property columns() As Integer
            Get
                Return Me.columnsField
            End Get
            Set
                Me.columnsField = value
            End Set
        End Property
        
        Public Property heading() As String
            Get
                Return Me.headingField
            End Get
            Set
                Me.headingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("layoutRows")>  _
        Public Property layoutRows() As DescribeLayoutRow()
            Get
                Return Me.layoutRowsField
            End Get
            Set
                Me.layoutRowsField = value
            End Set
        End Property
        
        Public Property rows() As Integer
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        Public Property useCollapsibleSection() As Boolean
            Get
                Return Me.useCollapsibleSectionField
            End Get
            Set
                Me.useCollapsibleSectionField = value
            End Set
        End Property
        
        Public Property useHeading() As Boolean
            Get
                Return Me.useHeadingField
            End Get
            Set
                Me.useHeadingField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutButton
        
        ''' <summary>
        ''' Reads False when absent.
        ''' </summary>
        Private customField As Boolean
        
        Private labelField As String
        
        Private nameField As String
        
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set
                Me.customField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayout
        
        ''' <summary>
        ''' detailLayoutSections and editLayoutSections share the DescribeLayoutSection type but
        ''' come from separate elements. Either one can be Nothing while the other is filled.
        ''' </summary>
        Private buttonLayoutSectionField() As DescribeLayoutButton
        
        Private detailLayoutSectionsField() As DescribeLayoutSection
        
        Private editLayoutSectionsField() As DescribeLayoutSection
        
        ''' <summary>
        ''' Not nillable: a Nothing id is omitted when written. RecordTypeMapping.layoutId holds
        ''' values compared with this one by callers.
        ''' </summary>
        Private idField As String
        
        ''' <summary>
        ''' Related lists for this layout, flattened; Nothing when none are sent.
        ''' </summary>
        Private relatedListsField() As RelatedList
        
        ''' <summary>
        ''' XmlArrayItem, unlike the XmlElement arrays elsewhere in these classes, adds a wrapper.
        ''' One buttonLayoutSection element holds the buttons, and each child element is named
        ''' detailButtons. IsNullable is false, so Nothing entries are skipped when writing, and
        ''' fewer buttons can be written than the array holds.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("detailButtons", IsNullable:=false)>  _
        Public Property buttonLayoutSection() As DescribeLayoutButton()
            Get
                Return Me.buttonLayoutSectionField
            End Get
            Set
                Me.buttonLayoutSectionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("detailLayoutSections")>  _
        Public Property detailLayoutSections() As DescribeLayoutSection()
            Get
                Return Me.detailLayoutSectionsField
            End Get
            Set
                Me.detailLayoutSectionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("editLayoutSections")>  _
        Public Property editLayoutSections() As DescribeLayoutSection()
            Get
                Return Me.editLayoutSectionsField
            End Get
            Set
                Me.editLayoutSectionsField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("relatedLists")>  _
        Public Property relatedLists() As RelatedList()
            Get
                Return Me.relatedListsField
            End Get
            Set
                Me.relatedListsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutResult
        
        ''' <summary>
        ''' layouts and recordTypeMappings are separate arrays. Any link between
        ''' RecordTypeMapping.layoutId and DescribeLayout.id is made by callers, and nothing here
        ''' checks that the two match. recordTypeSelectorRequired reads as False when absent.
        ''' </summary>
        Private layoutsField() As DescribeLayout
        
        Private recordTypeMappingsField() As RecordTypeMapping
        
        Private recordTypeSelectorRequiredField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("layouts")>  _
        Public Property layouts() As DescribeLayout()
            Get
                Return Me.layoutsField
            End Get
            Set
                Me.layoutsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("recordTypeMappings")>  _
        Public Property recordTypeMappings() As RecordTypeMapping()
            Get
                Return Me.recordTypeMappingsField
            End Get
            Set
                Me.recordTypeMappingsField = value
            End Set
        End Property
        
        Public Property recordTypeSelectorRequired() As Boolean
            Get
                Return Me.recordTypeSelectorRequiredField
            End Get
            Set
                Me.recordTypeSelectorRequiredField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DataCategory
        
        ''' <summary>
        ''' DataCategory holds an array of itself, so a category group forms a tree with no depth
        ''' limit in the type. Code walking it has to expect childCategories to be Nothing or empty
        ''' at the leaves. A graph that points back to an ancestor makes the serializer fail with a
        ''' circular reference error when writing.
        ''' </summary>
        Private childCategoriesField() As DataCategory
        
        Private labelField As String
        
        ''' <summary>
        ''' name and label are independent strings; nothing here enforces unique names across the
        ''' tree.
        ''' </summary>
        Private nameField As String
        
        <System.Xml.Serialization.XmlElementAttribute("childCategories")>  _
        Public Property childCategories() As DataCategory()
            Get
                Return Me.childCategoriesField
            End Get
            Set
                Me.childCategoriesField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeDataCategoryGroupStructureResult
        
        ''' <summary>
        ''' topCategories holds the root categories of the group's tree. It can be Nothing when the
        ''' group sends none.
        ''' </summary>
        Private descriptionField As String
        
        Private labelField As String
        
        Private nameField As String
        
        Private sobjectField As String
        
        Private topCategoriesField() As DataCategory
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("topCategories")>  _
        Public Property topCategories() As DataCategory()
            Get
                Return Me.topCategoriesField
            End Get
            Set
                Me.topCategoriesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DataCategoryGroupSobjectTypePair
        
        ''' <summary>
        ''' A pair of names sent or read as given; nothing checks that the group applies to the
        ''' sobject.
        ''' </summary>
        Private dataCategoryGroupNameField As String
        
        Private sobjectField As String
        
        Public Property dataCategoryGroupName() As String
            Get
                Return Me.dataCategoryGroupNameField
            End Get
            Set
                Me.dataCategoryGroupNameField = value
            End Set
        End Property
        
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeDataCategoryGroupResult
        
        ''' <summary>
        ''' categoryCount reads as 0 when absent. It is stored as sent, and nothing here checks it
        ''' against any category array.
        ''' </summary>
        Private categoryCountField As Integer
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private nameField As String
        
        Private sobjectField As String
        
        Public Property categoryCount() As Integer
            Get
                Return Me.categoryCountField
            End Get
            Set
                Me.categoryCountField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The bracketed members are Visual Basic keywords; their XML names are written without
    ''' brackets. A type name the server sends that is not listed here makes the read throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Public Enum fieldType
        
        ''' <summary>
        ''' First member, so its underlying value is 0, and a Field whose type element is absent
        ''' reads as [string]. XML carries the name, not the number, so reordering members leaves
        ''' the XML unchanged but changes the stored Integer seen by binary serialization and any
        ''' code that saved numbers.
        ''' </summary>
        [string]
        
        picklist
        
        multipicklist
        
        combobox
        
        reference
        
        base64
        
        [boolean]
        
        currency
        
        textarea
        
        ''' <summary>
        ''' Not bracketed, since int is not a Visual Basic keyword; the XML name is int as written.
        ''' </summary>
        int
        
        [double]
        
        percent
        
        phone
        
        id
        
        [date]
        
        datetime
        
        time
        
        url
        
        email
        
        encryptedstring
        
        anyType
    End Enum
    
    ''' <summary>
    ''' Member names are written and matched exactly, case included.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Public Enum EmailPriority
        
        ''' <summary>
        ''' The zero value. Email.emailPriority is Nullable, so an unset priority there is no value
        ''' rather than Highest.
        ''' </summary>
        Highest
        
        High
        
        Normal
        
        Low
        
        Lowest
    End Enum
    
    ''' <summary>
    ''' Kinds of layout component; a name in the reply that is not listed here makes the read throw.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Public Enum layoutComponentType
        
        ''' <summary>
        ''' Shares its name with the Field class. Unqualified Field in this namespace means the
        ''' class, so this member is written layoutComponentType.Field.
        ''' </summary>
        Field
        
        Separator
        
        SControl
        
        EmptySpace
    End Enum
    
    ''' <summary>
    ''' The codes a server may put in an Error or SendEmailError. This is not the full list: a
    ''' code missing here makes the whole response fail to read, so add any new one the server
    ''' sends.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Public Enum StatusCode
        
        ''' <summary>
        ''' First member, value 0. Matching against reply text is exact and case-sensitive, so
        ''' member names must not be edited, and a member's position only matters to code that
        ''' stores the numeric value.
        ''' </summary>
        ALL_OR_NONE_OPERATION_ROLLED_BACK
        
        ALREADY_IN_PROCESS
        
        ASSIGNEE_TYPE_REQUIRED
        
        CANNOT_CASCADE_PRODUCT_ACTIVE
        
        CANNOT_DISABLE_LAST_ADMIN
        
        CANNOT_INSERT_UPDATE_ACTIVATE_ENTITY
        
        CANNOT_MODIFY_MANAGED_OBJECT
        
        CANNOT_REPARENT_RECORD
        
        CANNOT_UPDATE_CONVERTED_LEAD
        
        CIRCULAR_DEPENDENCY
        
        DELETE_FAILED
        
        DEPENDENCY_EXISTS
        
        DUPLICATE_COMM_NICKNAME
        
        DUPLICATE_EXTERNAL_ID
        
        DUPLICATE_USERNAME
        
        DUPLICATE_VALUE
        
        EMAIL_NOT_PROCESSED_DUE_TO_PRIOR_ERROR
        
        ENTITY_FAILED_IFLASTMODIFIED_ON_UPDATE
        
        ENTITY_IS_ARCHIVED
        
        ENTITY_IS_DELETED
        
        ENTITY_IS_LOCKED
        
        ERROR_IN_MAILER
        
        FIELD_CUSTOM_VALIDATION_EXCEPTION
        
        FIELD_FILTER_VALIDATION_EXCEPTION
        
        FIELD_INTEGRITY_EXCEPTION
        
        INACTIVE_OWNER_OR_USER
        
        INSUFFICIENT_ACCESS_ON_CROSS_REFERENCE_ENTITY
        
        INSUFFICIENT_ACCESS_OR_READONLY
        
        INVALID_ASSIGNEE_TYPE
        
        INVALID_ASSIGNMENT_RULE
        
        INVALID_BATCH_OPERATION
        
        INVALID_CROSS_REFERENCE_KEY
        
        INVALID_CROSS_REFERENCE_TYPE_FOR_FIELD
        
        INVALID_CURRENCY_ISO
        
        INVALID_EMAIL_ADDRESS
        
        INVALID_EMPTY_KEY_OWNER
        
        INVALID_FIELD
        
        INVALID_FIELD_FOR_INSERT_UPDATE
        
        INVALID_FIELD_WHEN_USING_TEMPLATE
        
        INVALID_ID_FIELD
        
        INVALID_OPERATION
        
        INVALID_OR_NULL_FOR_RESTRICTED_PICKLIST
        
        INVALID_SAVE_AS_ACTIVITY_FLAG
        
        INVALID_SESSION_ID
        
        INVALID_STATUS
        
        INVALID_TYPE
        
        INVALID_TYPE_FOR_OPERATION
        
        INVALID_TYPE_ON_FIELD_IN_RECORD
        
        LICENSE_LIMIT_EXCEEDED
        
        LIMIT_EXCEEDED
        
        MALFORMED_ID
        
        MAXIMUM_SIZE_OF_ATTACHMENT
        
        MAXIMUM_SIZE_OF_DOCUMENT
        
        MAX_TASK_DESCRIPTION_EXCEEEDED
        
        MERGE_FAILED
        
        MISSING_ARGUMENT
        
        MIXED_DML_OPERATION
        
        NO_APPLICABLE_PROCESS
        
        NO_MASS_MAIL_PERMISSION
        
        NUMBER_OUTSIDE_VALID_RANGE
        
        OP_WITH_INVALID_USER_TYPE_EXCEPTION
        
        PRIVATE_CONTACT_ON_ASSET
        
        REQUEST_RUNNING_TOO_LONG
        
        REQUIRED_FIELD_MISSING
        
        SELF_REFERENCE_FROM_TRIGGER
        
        SHARE_NEEDED_FOR_CHILD_OWNER
        
        SINGLE_EMAIL_LIMIT_EXCEEDED
        
        STANDARD_PRICE_NOT_DEFINED
        
        STORAGE_LIMIT_EXCEEDED
        
        STRING_TOO_LONG
        
        TEMPLATE_NOT_ACTIVE
        
        TEXT_DATA_OUTSIDE_SUPPORTED_CHARSET
        
        TOO_MANY_ENUM_VALUE
        
        TRANSFER_REQUIRES_READ
        
        UNABLE_TO_LOCK_ROW
        
        UNAVAILABLE_RECORDTYPE_EXCEPTION
        
        UNDELETE_FAILED
        
        UNKNOWN_EXCEPTION
        
        UNSPECIFIED_EMAIL_ADDRESS
        
        UNVERIFIED_SENDER_ADDRESS
    End Enum
    
    ''' <summary>
    ''' Signature for loginCompleted handlers; sender is the SforceService that made the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub loginCompletedEventHandler(ByVal sender As Object, ByVal e As loginCompletedEventArgs)
    
    ''' <summary>
    ''' Completion data for loginAsync. Error, Cancelled and UserState come from
    ''' AsyncCompletedEventArgs; this class adds only the typed Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class loginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw reply parts, which are Nothing after a fault or cancellation.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create these args; the proxy does so in
        ''' OnloginOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result when Error is set throws TargetInvocationException with the original
        ''' exception as InnerException, and after a cancellation it throws
        ''' InvalidOperationException, so handlers should test Error and Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As LoginResult
            Get
                ' This check runs before the cast, so index 0 is never read from a Nothing array.
                Me.RaiseExceptionIfNecessary
                ' The same cast as the synchronous login.
                Return CType(Me.results(0),LoginResult)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature for createCompleted handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub createCompletedEventHandler(ByVal sender As Object, ByVal e As createCompletedEventArgs)
    
    ''' <summary>
    ''' Completion data for createAsync. Error holds any SoapException or transport failure from the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class createCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the SaveResult array from results(0). Reading it throws first if the call failed
        ''' or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As SaveResult()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SaveResult())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub upsertCompletedEventHandler(ByVal sender As Object, ByVal e As upsertCompletedEventArgs)
    
    ''' <summary>
    ''' Completion data for upsertAsync, built the same way as the create args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class upsertCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Each UpsertResult carries created as well as success.
        ''' </summary>
        Public ReadOnly Property Result() As UpsertResult()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UpsertResult())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub updateCompletedEventHandler(ByVal sender As Object, ByVal e As updateCompletedEventArgs)
    
    ''' <summary>
    ''' Same Result type as createCompletedEventArgs but a separate class, so the two handler types
    ''' are not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class updateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SaveResult()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SaveResult())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub retrieveCompletedEventHandler(ByVal sender As Object, ByVal e As retrieveCompletedEventArgs)
    
    ''' <summary>
    ''' Result entries can be Nothing, as with the synchronous retrieve.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class retrieveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As sObject()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),sObject())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub queryCompletedEventHandler(ByVal sender As Object, ByVal e As queryCompletedEventArgs)
    
    ''' <summary>
    ''' Result is one QueryResult, not an array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class queryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As QueryResult
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryResult)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub convertLeadCompletedEventHandler(ByVal sender As Object, ByVal e As convertLeadCompletedEventArgs)
    
    ''' <summary>
    ''' Completion data for convertLeadAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class convertLeadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' One LeadConvertResult per result element in the reply, in reply order.
        ''' </summary>
        Public ReadOnly Property Result() As LeadConvertResult()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),LeadConvertResult())
            End Get
        End Property
    End Class
End Namespace
