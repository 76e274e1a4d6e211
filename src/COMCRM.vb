Imports Microsoft.Win32
Imports System.Runtime.InteropServices

''' <summary>
''' The COMComponent allows access to the functions provided by the CRM wrapper
''' </summary>
<ComClass(COMCRM.ClassId, COMCRM.InterfaceId, COMCRM.EventsId)> _
Public Class COMCRM
    '<summary>
    ' Registers the assembly as a component. Should be done for this component via
    ' RegSvcs to set up the interop stuff
    ' </summary>
    <ComRegisterFunction()> _
    Public Shared Sub RegisterClass(ByVal t As Type)
        Dim key As RegistryKey
        ' The "B" format gives the GUID in braces, the form used for CLSID key names.
        Dim keyName As String = "CLSID\" & t.GUID.ToString("B")

        ' Opened writable because subkeys and values are added below it.
        key = Registry.ClassesRoot.OpenSubKey(keyName, True)
        ' Add the Control key in
        ' HKEY_CLASSES_ROOT/CLSID/{guid}/Control
        key.CreateSubKey("Control").Close()

        ' Add the MiscStatus key in
        ' HKEY_CLASSES_ROOT/CLSID/{guid}/Control
        Dim misc As RegistryKey = key.CreateSubKey("MiscStatus")
        ' The empty value name sets the key's default value.
        misc.SetValue("", "131201")
        misc.Close()

        ' Add the TypeLib key.
        misc = key.CreateSubKey("TypeLib")
        ' The TypeLib entry uses the type library GUID derived from this assembly, so it matches
        ' the exported library.
        Dim aGuid As Guid = Marshal.GetTypeLibGuidForAssembly(t.Assembly)
        misc.SetValue("", aGuid.ToString("B"))
        misc.Close()

        ' Add the Version key.
        misc = key.CreateSubKey("Version")
        Dim version As Version = t.Assembly.GetName().Version
        Dim sVersion As String = version.ToString(2)
        If (sVersion = "0.0") Then sVersion = "1.0"
        misc.SetValue("", sVersion)
        misc.Close()
        key.Close()
    End Sub
    '<summary>
    ' Unregisters the assembly as a component. Should be done for this component via
    ' RegSvcs to set up the interop stuff
    '</summary>
    <ComUnregisterFunction()> _
    Public Shared Sub UnregisterClass(ByVal t As Type)
        Dim keyName As String = "CLSID\" & t.GUID.ToString("B")

        ' Removes the whole CLSID key, including the Control, MiscStatus, TypeLib and Version
        ' subkeys written by RegisterClass.
        Registry.ClassesRoot.DeleteSubKeyTree(keyName)
    End Sub

    ' Main CRM class
    ' The COMCRM class acts as a wrapper for the component providing a COM Component
    ' interface to allow usage in Word, PHP or other COM compliant language
    ' The component can be dropped into the bin directory and register with
    ' RegSvcs to enable quick deployment and to avoid create COM interface code for
    ' deployment. Uses a late binding methodology to reduce footprint and allow 
    ' for maximum flexibility. The CRM class only provides a simplified
    ' task orientated implementation.
#Region "Const Data"
    ''' <summary>
    ''' These GUIDs identify the class, its interface and its event interface to COM. Changing them
    ''' means existing registrations and clients no longer match.
    ''' </summary>
    Public Const ClassId = "c6f742f7-97a2-4bab-8d57-c66c238dcc79"
    Public Const InterfaceId = "8514ce3c-995f-4cc8-a59b-338f5911ded1"
    Public Const EventsId = "49b334a2-0fc2-4657-b8f9-c8a02a691d3e"
#End Region

    ''' <summary>
    ''' Available messages string of commands sent in main processing loop and response
    ''' processing code
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum MessageType
        Login
        Logout
        Create
        CreateLead
        ConvertLead
        AssignChat
        AssignVisit
        Retrieve
        Find
        Update
        Search
        DescribeEntity
    End Enum

    ''' <summary>
    ''' Additional property now on web service calls allows differentiation between CRM systems
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum CRMType
        ''' <summary>
        ''' The values are explicit because COM clients pass them as integers, so they must stay
        ''' stable.
        ''' </summary>
        Dynamics4OnPremise = 1
        Dynamics4IF = 2
        Dynamics4Online = 3
        SalesForce = 4
        SalesForceSandbox = 5
        Dynamics2011 = 6
        Dynamics2011Online = 7
    End Enum

    ''' <summary>
    ''' Error handling no errors, not connected, unknown, invalid parameters or parameters
    ''' </summary>
    ''' <remarks>Generated Error codes raised on COMCRM when LastError function is called
    ''' </remarks>
    Public Enum CRMError
        ''' <summary>
        ''' Values are numbered from 0. NoError=0, NotConnected=1, UnknownError=2, InvalidParams=3,
        ''' PasswordExpired=4, ItemNotFound=5, ItemDeleted=6. These numbers appear in the "[n]"
        ''' prefix of LastError.
        ''' </summary>
        NoError
        NotConnected
        UnknownError
        InvalidParams
        PasswordExpired
        ItemNotFound
        ItemDeleted
    End Enum

    ''' <summary>
    ''' Dispatch IDs of the public interface
    ''' </summary>
    ''' <remarks>Implements the public interfaces of the component</remarks>
    Private Enum DispIDs
        ''' <summary>
        ''' Members count up from 1000, so Version=1001 through DescribeEntity=1017, Response=1014
        ''' and FatalError=1015. The DispId attributes take these values by name.
        ''' </summary>
        Init = 1000
        Version
        Retrieve
        Create
        ConvertLead
        Update
        AssignChat
        AssignVisit
        RetrieveDetails
        LastError
        LastErrorNumber
        Find
        IsConnected
        Search
        Response
        FatalError
        ListEntities
        DescribeEntity
    End Enum

    ' Internal variables to track connection status and last error of the COMCRM interface
#Region "Private Data"
    Private Connected As Boolean
    Private LastException As Exception
    Private LastCRMError As CRMError
    Private LastErrorDescription As String
    ''' <summary>
    ''' Set by Init and read by InitParamSpecs to choose the Login parameter list.
    ''' </summary>
    Private Type As CRMType
#End Region

    ' type of connection decided at initialization time
    Private WithEvents MyCRM As CRM

    ' for handling events in the sink
    Private m_sc As System.Threading.SynchronizationContext
    Private m_thread As System.Threading.Thread
    ''' <summary>
    ''' Holds the domain the FatalHandler was attached to.
    ''' </summary>
    Private m_domain As AppDomain

    ' Define events the sink can raise and handle
    <DispId(DispIDs.Response)> Public Event Response(ByVal response As String, ByVal RequestID As String)
    ''' <summary>
    ''' Only the exception message is passed to COM clients, not the exception itself.
    ''' </summary>
    <DispId(DispIDs.FatalError)> Public Event FatalError(ByVal message As String)

    ' Dictionary to hold the number and order of minimum required parameters for each of the messages
    ' contains the messageType and array of paramnames for each datatype
    Dim Messages As Hashtable
    ''' <summary>
    ''' Nothing until Init runs. The public methods only read it after IsConnected is true, which
    ''' Init sets.
    ''' </summary>
    Dim ParamSpecs As Hashtable

    Public Sub New()
        ' subscribe to unhandled exception handler so errors come into the fatal error handler
        m_domain = AppDomain.CurrentDomain
        ' This handler receives every unhandled exception in the AppDomain, not only those from
        ' this object, and reports it through this instance's FatalError event.
        AddHandler m_domain.UnhandledException, AddressOf FatalHandler
    End Sub

    ''' <summary>
    ''' -- assign to AppDomains UnhandledException Events to send into fatal error
    ''' </summary>
    Sub FatalHandler(ByVal sender As System.Object, ByVal args As System.UnhandledExceptionEventArgs)
        Dim e As Exception = args.ExceptionObject
        ' Raised on whichever thread hit the unhandled exception.
        RaiseEvent FatalError(e.Message)
    End Sub


    ' <summary>
    ' Processing of responses (login end logout for ws and all results) into a string array
    ' </summary>

    Public Sub HandleResponse(ByVal resp As String, ByVal id As String) Handles MyCRM.AsyncResponse
        ' An empty response is the failure signal. The error is captured before the event is
        ' raised so a handler calling LastError sees it.
        If (resp = "") Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
        ' Raised for failures as well, with an empty response string.
        RaiseEvent Response(resp, id)
    End Sub

#Region "Public COM Interface Methods and Properties"

    ''' <summary>
    ''' Version - Returns Major and Minor version of component
    ''' </summary>
    ''' <value>String containing version as major.minor</value>
    ''' <remarks></remarks>
    <DispId(DispIDs.Version)> _
    Public Function Version() As String
        Dim ver As Version = Me.GetType().Assembly.GetName().Version
        Version = String.Format("{0}.{1}", ver.Major, ver.Minor)
    End Function

    ''' <summary>
    ''' Initialize - establishes connection with instance of crm 
    ''' </summary>
    ''' <param name="ConnectionType">Indicates which CRM system this call connects to</param>
    ''' <param name="params">Login parameters in CRM params format</param>
    ''' <remarks>Sets up the channel for the type of CRM implementation to be used
    ''' The component is currently pluggable and relies on a common specification
    ''' Currently supported are SalesForce and MS Dynamics v4</remarks>
    ''' <returns>Returns true if connected to the CRM (overall app world true) else false</returns>
    <DispId(DispIDs.Init)> _
    Public Function Init(ByVal ConnectionType As CRMType, ByVal params As String) As Boolean
        ' Type must be set before InitParamSpecs runs, because the Login entry in the table
        ' depends on it.
        Type = ConnectionType
        ' Initialize the parameter table for the connection specific calls.
        InitParamSpecs()

        Dim loginResult As Boolean
        ' The parameters are parsed before the CRM object is chosen so the sandbox branch can add
        ' its flag to them.
        Dim CRMParams As New CRMParams(params)
        ' create new CRM type or if already exists then needs to deploy anyway to log them in again if they dropped out etc.
        If Type = CRMType.SalesForce Then
            MyCRM = New SalesForceCRM()
        ElseIf Type = CRMType.SalesForceSandbox Then
            MyCRM = New SalesForceCRM
            ' The sandbox uses the same SalesForceCRM class and is told apart only by
            ' "sandbox"="yes" in the login parameters.
            CRMParams("sandbox") = "yes"
        ElseIf Type = CRMType.Dynamics4IF Or Type = CRMType.Dynamics4Online Or Type = CRMType.Dynamics4OnPremise Then
            MyCRM = New MSDynamicsCRM()
        Else
            ' Dynamics 2011 has no CRM class behind it, so no login is tried and no earlier one is kept.
            MyCRM = Nothing
            Connected = False
            SetError(CRMError.InvalidParams, "Unsupported CRM type: " & Type.ToString)
            Return False
        End If
        ' Assigning a new object to the WithEvents field moves the AsyncResponse handler to it, so
        ' responses from a previous instance no longer reach HandleResponse.
        ' Only a successful login resets the error number and marks the component connected. Both
        ' are set before the call, because its asynchronous answer can arrive before it returns.
        LastCRMError = CRMError.NoError
        Connected = True
        loginResult = MyCRM.Login(CRMParams)

        If Not loginResult Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
            Connected = False
        End If
        Init = loginResult
    End Function

    ''' <summary>
    ''' Retrieve is used to look up a record without specifying particular columns
    ''' </summary>
    ''' <param name="params">CRM.params format used to specify type and id search</param>
    ''' <remarks>Retrieve is used to quickly look up the values for a row in the 
    ''' specified table where the value retrieved are dependent on the table</remarks>
    ''' <value>
    ''' Retrieve allows access to any of the information columns in the tables for a specific id
    ''' If not connected returns error 1
    ''' If ID IS blank = invalid params error 3 
    ''' </value>
    ''' <returns>String containing params</returns>
    <DispId(DispIDs.Retrieve)> _
    Public Function Retrieve(ByVal params As String) As String
        ' Every public call follows the same pattern: error 1 and an empty string when not
        ' connected, error 3 and an empty string when required parameters are missing.
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            Retrieve = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.Retrieve)) Then
            ' Example message: "Expected: id,type - received - " followed by the parameters
            ' actually passed.
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.Retrieve), ",") & " - received - " & CRMParams.ToString)
            Retrieve = ""
            Exit Function
        End If
        Retrieve = MyCRM.Retrieve(CRMParams)
        ' An empty result is the failure signal from the CRM layer. Its error number and exception
        ' are copied here so LastError can report them.
        If Retrieve.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' Find provides a generic String based interface for looking up an item for a single value
    ''' </summary>
    ''' <param name="params"></param>
    ''' <remarks>Either provides a specific search field, a shorthand is provided for some items e.g.
    ''' type=contact,email= will search for contacts with matching emails</remarks>
    ''' <value></value>
    ''' <returns></returns>
    <DispId(DispIDs.Find)> _
    Public Function Find(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            Find = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.Find)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.Find), ",") & " - received - " & CRMParams.ToString)
            Find = ""
            Exit Function
        End If
        Find = MyCRM.Find(CRMParams)
        If Find.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' A more advanced search interface providing paging and the ability to search
    ''' across fields
    ''' </summary>
    ''' <param name="params"></param>
    ''' <param name="Start"></param>
    ''' <param name="Count"></param>
    ''' <remarks>Search provides a more advanced search interface for objects
    ''' </remarks>
    ''' <value>Params is the basic param array search on a field
    ''' start is the start page and count is the number of items per page
    ''' </value>
    ''' <returns>returns the items as specified by the params
    ''' </returns>
    <DispId(DispIDs.Search)> _
    Public Function Search(ByVal params As String, Optional ByVal Start As Integer = 1, Optional ByVal Count As Integer = 0) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            Search = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.Search)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.Search), ",") & " - received - " & CRMParams.ToString)
            Search = ""
            Exit Function
        End If
        Search = MyCRM.Search(CRMParams)
        If Search.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' Create a new item in the CRM and returns its id number
    ''' </summary>
    ''' <param name="params">CRM params format containing the fields</param>
    ''' <remarks>Creates a new item by dynamically adding the required items
    ''' and then saving the new item back to the CRM
    ''' </remarks>
    ''' <value>
    ''' All new entries name/value pairs in CRM 
    ''' </value>
    ''' <returns>Returns the id number of the newly created item</returns>
    <DispId(DispIDs.Create)> _
    Public Function Create(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            Create = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.Create)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.Create), ",") & " - received - " & CRMParams.ToString)
            Create = ""
            Exit Function
        End If
        Create = MyCRM.Create(CRMParams)
        If Create.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' Update an existing item in the CRM and return its id number.
    ''' </summary>
    ''' <param name="params">name/values pairs to be passed have to match crm entry
    ''' Requires id and type for selection and then will use the values required
    ''' for the type being changed</param>
    ''' <remarks>the add calls maps name value pairs from CRM params to variables
    ''' in the object for updating</remarks>
    ''' <value>Any name value pairs</value>
    ''' <returns>Return error 5 if item not found error 6 if item deleted</returns>
    <DispId(DispIDs.Update)> _
    Public Function Update(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            Update = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.Update)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.Update), ",") & " - received - " & CRMParams.ToString)
            Update = ""
            Exit Function
        End If
        Update = MyCRM.Update(CRMParams)
        If Update.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' Will convert a lead to a contact and return the id of the contact
    ''' </summary>
    ''' <param name="params">name/values pairs to be passed have to match crm entry
    ''' requires id to be set</param>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>Return id of the contact</returns>
    <DispId(DispIDs.ConvertLead)> _
    Public Function ConvertLead(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            ConvertLead = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.ConvertLead)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.ConvertLead), ",") & " - received - " & CRMParams.ToString)
            ConvertLead = ""
            Exit Function
        End If
        ConvertLead = MyCRM.ConvertLead(CRMParams)
        If ConvertLead.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' Called to assign a chat function - Creates a new item in the acct number table to act as notepad
    ''' that can be moved into the crm assigned to scout's notepad - then the next time the user
    ''' logs into CRM it is automatically assigned to their account for immediate update with the 
    ''' next visit
    ''' </summary>
    ''' <param name="params">Params requires chat/subject and id</param>
    ''' <remarks>This builds up the note entry to be entered into CRM</remarks>
    ''' <value></value>
    ''' <returns>no error is returned as done automatically</returns>
    <DispId(DispIDs.AssignChat)> _
    Public Function AssignChat(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            AssignChat = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.AssignChat)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.AssignChat), ",") & " - received - " & CRMParams.ToString)
            AssignChat = ""
            Exit Function
        End If
        AssignChat = MyCRM.AssignChat(CRMParams)
        If AssignChat.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' Called to assign a visit function - Creates a new item in the acct number table to act as notepad
    ''' that can be moved into the crm assigned to scout's notepad - then the next time the user
    ''' logs into CRM it is automatically assigned to their account for immediate update with the 
    ''' next visit
    ''' </summary>
    ''' <param name="params">params require subject and id</param>
    ''' <value>Returns status of request if fails returns empty Str</value>
    <DispId(DispIDs.AssignVisit)> _
    Public Function AssignVisit(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            AssignVisit = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.AssignChat)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.AssignChat), ",") & " - received - " & CRMParams.ToString)
            AssignVisit = ""
            Exit Function
        End If
        AssignVisit = MyCRM.AssignChat(CRMParams)
        If AssignVisit.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If

    End Function

    ''' <summary>
    ''' Returns the type and details of the return format for the object
    ''' </summary>
    ''' <param name="params">Params in CRM param format</param>
    ''' <returns>Return params in CRM params format</returns>
    ''' <remarks>
    ''' Provides a blind interface to the CRM to act as a type definition for crm 
    ''' </remarks>
    <DispId(DispIDs.DescribeEntity)> _
    Public Function DescribeEntity(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            DescribeEntity = ""
            Exit Function
        End If
        Dim CRMParams As New CRMParams(params)
        If Not CRMParams.HasRequiredParams(ParamSpecs(MessageType.DescribeEntity)) Then
            SetError(CRMError.InvalidParams, "Expected: " & Join(ParamSpecs(MessageType.DescribeEntity), ",") & " - received - " & CRMParams.ToString)
            DescribeEntity = ""
            Exit Function
        End If
        DescribeEntity = MyCRM.DescribeEntity(CRMParams)
        If DescribeEntity.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If
    End Function

    ''' <summary>
    ''' Used to define the list of objects that can be described by the component or for custom programming
    ''' </summary>
    <DispId(DispIDs.ListEntities)> _
    Public Function ListEntities() As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            ListEntities = ""
            Exit Function
        End If
        ListEntities = MyCRM.ListEntities()
        If ListEntities.Length = 0 Then
            SetError(MyCRM.LastError, "", MyCRM.LastException)
        End If

    End Function


    ''' <summary>
    ''' Return the details for the item
    ''' </summary>
    ''' <param name="params">CRM params formatted params</param>
    ''' <remarks>Returns more detailed info so for a contact provides company etc.</remarks>
    <DispId(DispIDs.RetrieveDetails)> _
    Public Function RetrieveDetails(ByVal params As String) As String
        If Not IsConnected() Then
            SetError(CRMError.NotConnected)
            Return ""
        End If
        Dim CRMParams As New CRMParams(params)

        ' The type is compared case-insensitively, so "Contact" and "contact" take the same
        ' branch.
        If CRMParams("type").ToLower = "account" Then
            'account info is just same as the acct entry lookup
            Dim s As String
            s = MyCRM.Retrieve(CRMParams)
            If Len(s) > 0 Then
                Return s
            Else
                SetError(MyCRM.LastError, "", MyCRM.LastException)
                Return ""
            End If
        ElseIf CRMParams("type").ToLower = "contact" Then
            'for contact we want to display company etc.
            Dim s As String
            s = MyCRM.Retrieve(CRMParams)
            If Len(s) > 0 Then
                Dim cd As New CRMParams(s)
                ' A contact linked to an account needs a second lookup to get the company name.
                If cd("AccountID").Length > 0 Then
                    'returning account data
                    CRMParams = New CRMParams
                    CRMParams("id") = cd("AccountID")
                    CRMParams("type") = "account"

                    s = MyCRM.Retrieve(CRMParams)
                    If Len(s) > 0 Then
                        CRMParams = New CRMParams(s) 'account info
                        ' pickup the company
                        cd("Company") = CRMParams("Company")
                        ' return the content
                        Return cd.ToString(vbCrLf)
                    Else
                        ' just return the contact info
                        Return cd.ToString(vbCrLf)
                    End If
                Else
                    Return s
                End If
            Else
                ' fail quiet as might not capture name initially
                LastCRMError = CRMError.NoError
                Return ""
            End If
        ElseIf CRMParams("type").ToLower = "lead" Then
            Dim s As String
            s = MyCRM.Retrieve(CRMParams)
            If Len(s) > 0 Then
                Return s
            Else
                ' fail quiet as name should show might not through error
                LastCRMError = CRMError.NoError
                Return ""
            End If
        Else
            ' Other types go through the public Retrieve, which applies the id and type check.
            Return Me.Retrieve(params)
        End If
    End Function

    ''' <summary>
    ''' Return a boolean true if there is a current connection to the CRM
    ''' </summary>
    <DispId(DispIDs.IsConnected)> _
    Public Function IsConnected() As Boolean
        Return Connected
    End Function

    ''' <summary>
    ''' Return the text of the last error
    ''' </summary>
    <DispId(DispIDs.LastError)> _
    Public Function LastError() As String
        Try
            ' NoError is 0, so any positive value is an error.
            If LastErrorNumber() > 0 Then
                ' A stored description takes precedence over both the exception and the enum name.
                ' Only SetError writes it, including the "Expected: ..." text for missing
                ' parameters.
                If Not String.IsNullOrEmpty(LastErrorDescription) Then
                    LastError = "[" & CInt(LastCRMError) & "]" & LastErrorDescription
                    Return LastError
                ElseIf LastException Is Nothing Then
                    LastError = "[" & CInt(LastCRMError) & "]" & LastCRMError.ToString
                    Return LastError
                ElseIf TypeOf LastException Is Web.Services.Protocols.SoapException Then
                    Dim soapex As Web.Services.Protocols.SoapException
                    soapex = TryCast(LastException, Web.Services.Protocols.SoapException)
                    If soapex Is Nothing Then
                        If LastException.InnerException Is Nothing Then
                            LastError = "[" & CInt(LastCRMError) & "]" & LastException.Message
                        Else
                            LastError = "[" & CInt(LastCRMError) & "]" & LastException.InnerException.Message
                        End If
                    Else
                        ' The SOAP detail XML is appended after the message because the server's
                        ' fault details are carried there.
                        LastError = "[" & CInt(LastCRMError) & "]" & soapex.Message & " " & soapex.Detail.InnerXml
                    End If
                Else
                    If LastException.InnerException Is Nothing Then
                        LastError = "[" & CInt(LastCRMError) & "]" & LastException.Message
                    Else
                        ' When there is an inner exception, its message is preferred over the
                        ' outer one's.
                        LastError = "[" & CInt(LastCRMError) & "]" & LastException.InnerException.Message
                    End If
                End If
            Else
                ' With no error number, the connection state decides the text. Before Init
                ' succeeds this gives "[1]Not Connected", while LastErrorNumber still returns 0.
                If Connected Then
                    LastError = "[0]"
                Else
                    LastError = "[" & CInt(CRMError.NotConnected) & "]Not Connected"
                End If
            End If
        Catch ex As Exception
            ' Any failure while formatting is turned into this fixed text, so reading LastError
            ' never throws back to the COM client.
            LastError = "METAERROR - Error occurred in LastError Function Read"
        End Try
    End Function

    ''' <summary>
    ''' Returns the last error number 
    ''' </summary>
    ''' <returns></returns>
    <DispId(DispIDs.LastErrorNumber)> _
    Public Function LastErrorNumber() As CRMError
        ' Returns the stored number, which is 0 (NoError) before any call has set an error.
        LastErrorNumber = LastCRMError
    End Function

#End Region

#Region "Internal Functions"


    Private Sub InitParamSpecs()
        ' Sets up the hashtable of parameters for each of the messages - helps the component determine if
        ' sufficient parameters are passed for specific calls
        ParamSpecs = New Hashtable
        ' Each entry lists the parameter names a call must carry. Order only affects the text of
        ' the "Expected:" error message.
        ParamSpecs.Add(MessageType.Retrieve, New String() {"id", "type"})
        ParamSpecs.Add(MessageType.AssignVisit, New String() {"id", "comments"})
        ParamSpecs.Add(MessageType.ConvertLead, New String() {"id"})
        ParamSpecs.Add(MessageType.Create, New String() {"type"})
        ParamSpecs.Add(MessageType.Find, New String() {"type"})
        ParamSpecs.Add(MessageType.Update, New String() {"type", "id"})
        ParamSpecs.Add(MessageType.AssignChat, New String() {"subject", "id"})
        ParamSpecs.Add(MessageType.Search, New String() {"type"})
        ' Specialized to suit different CRM types
        If Type = CRMType.SalesForce Then
            ParamSpecs.Add(MessageType.Login, New String() {"username", "password", "securitytoken"})
            ParamSpecs.Add(MessageType.CreateLead, New String() {"lastname", "company"})
        ElseIf Type = CRMType.Dynamics4OnPremise Then
            ' The on-premise login spec needs only a url and an organization, with no username or
            ' password.
            ParamSpecs.Add(MessageType.Login, New String() {"url", "organization"})
        Else
            ParamSpecs.Add(MessageType.Login, New String() {"username", "password", "url", "organization"})
        End If

    End Sub


    ''' <summary>
    ''' Hidden from COM so it does not appear on the exported interface.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Private Sub SetError(ByVal ErrNum As CRMError, Optional ByVal Desc As String = "", Optional ByVal Excep As Exception = Nothing)
        ' All three fields are overwritten on every call. SetError(CRMError.NotConnected)
        ' therefore clears any earlier description and exception, and LastError then reads
        ' "[1]NotConnected".
        LastCRMError = ErrNum
        LastErrorDescription = Desc
        LastException = Excep
    End Sub

#End Region

End Class
