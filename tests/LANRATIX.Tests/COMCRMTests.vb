''' <summary>COMCRM's own rules, the same for every backend.</summary>
Public Class COMCRMTests

    ''' <summary>
    ''' Before Init, a call answers an empty string, and LastError gives the error number in
    ''' brackets followed by its name, in step with LastErrorNumber.
    ''' </summary>
    <Fact> Public Sub Calls_BeforeInit_AreNotConnected()
        Dim crm As New COMCRM
        Assert.Equal("", crm.Retrieve(Session.Params("ID:1", "Type:lead")))
        Assert.Equal("[1]NotConnected", crm.LastError)
        Assert.Equal(COMCRM.CRMError.NotConnected, crm.LastErrorNumber)
    End Sub

    ''' <summary>
    ''' Init only starts the login, and the outcome arrives later as the CONNECTED answer. The
    ''' "Expected" text lists every required parameter in lower case, not just the missing ones:
    ''' AssignChat was given ID, yet "id" is still named after "subject".
    ''' </summary>
    <Fact> Public Sub Calls_WithoutTheirParams_NameWhatIsExpected()
        Dim s As New Session
        s.Crm.Init(COMCRM.CRMType.Dynamics4OnPremise, Session.Params("URL:http://127.0.0.1", "Organization:TEST"))
        Assert.Equal("CONNECTED", s.Answer("ASYNC"))
        Assert.Equal("", s.Crm.Retrieve("Type:lead"))
        Assert.StartsWith("[3]Expected: id,type - received - ", s.Crm.LastError)
        Assert.Equal("", s.Crm.AssignChat("ID:1" & vbLf & "Type:lead"))
        Assert.StartsWith("[3]Expected: subject,id", s.Crm.LastError)
    End Sub

    ''' <summary>
    ''' Refusing a Dynamics 2011 type drops a connection that is already up. After a working 4.0
    ''' login, the refused Dynamics2011Online Init leaves IsConnected False rather than keeping the
    ''' old link.
    ''' </summary>
    <Fact> Public Sub Init_Dynamics2011_IsRefusedAndLeavesNoOldConnection()
        Dim s As New Session
        Dim params As String = Session.Params("URL:http://127.0.0.1", "Organization:TEST")
        Assert.False(s.Crm.Init(COMCRM.CRMType.Dynamics2011, params))
        Assert.StartsWith("[3]", s.Crm.LastError)
        s.Crm.Init(COMCRM.CRMType.Dynamics4OnPremise, params)
        Assert.Equal("CONNECTED", s.Answer("ASYNC"))
        Assert.False(s.Crm.Init(COMCRM.CRMType.Dynamics2011Online, params))
        Assert.False(s.Crm.IsConnected)
    End Sub

    ''' <summary>
    ''' An unhandled exception would end the test host, so the handler COMCRM registers on the
    ''' AppDomain is handed one as the AppDomain would.
    ''' </summary>
    <Fact> Public Sub UnhandledExceptions_AreRaisedAsFatalError()
        ' FatalHandler is called directly with the event args the AppDomain would pass. The
        ' exception's Message, not its full text, reaches FatalError.
        Dim crm As New COMCRM
        Dim message As String = Nothing
        AddHandler crm.FatalError, Sub(m As String) message = m
        crm.FatalHandler(AppDomain.CurrentDomain, New UnhandledExceptionEventArgs(New InvalidOperationException("boom"), False))
        Assert.Equal("boom", message)
    End Sub

    <Fact> Public Sub Version_IsMajorDotMinor()
        Dim ver As Version = GetType(COMCRM).Assembly.GetName().Version
        Assert.Equal(ver.Major & "." & ver.Minor, New COMCRM().Version)
    End Sub

    ''' <summary>
    ''' RegisterClass needs Marshal.GetTypeLibGuidForAssembly, which Mono does not implement, so
    ''' only the removal runs here.
    ''' </summary>
    <Fact> Public Sub UnregisterClass_RemovesTheClassKey()
        ' The key is the class GUID in braces ("B" format) under CLSID, with a Control subkey
        ' added. The Null check therefore needs UnregisterClass to delete the whole tree, subkeys
        ' included.
        Dim name As String = "CLSID\" & GetType(COMCRM).GUID.ToString("B")
        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(name & "\Control").Close()
        COMCRM.UnregisterClass(GetType(COMCRM))
        Assert.Null(Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(name))
    End Sub
End Class
