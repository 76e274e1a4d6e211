''' <summary>
''' Hosts the stand-in server (stubs/CrmServer) for the tests on its own port, and points the
''' Salesforce login URL setting at it. Mono's settings provider reads only the entry
''' assembly's config, which a test host does not have, so the value is set here.
''' </summary>
Public Class ServerFixture
    Implements IDisposable
    Public Const Url As String = "http://127.0.0.1:8766"
    Private ReadOnly server As New CrmServer.Server

    Public Sub New()
        server.Start(8766, "tester@sample.example", "secret", "TOKEN", "TEST")
        Dim settings As Configuration.ApplicationSettingsBase = GetType(COMCRM).Assembly.GetType("LANRATIX.My.MySettings").GetProperty("Default").GetValue(Nothing)
        settings("LANRATIX_SalesForce_SforceService") = Url & "/services/Soap/u/20.0"
    End Sub

    ''' <summary>Ends every live Salesforce session, as the stand-in's /endsessions does.</summary>
    Public Shared Sub EndSessions()
        Using web As New Net.WebClient
            web.DownloadString(Url & "/endsessions")
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Stop()
    End Sub
End Class

<CollectionDefinition("server")>
Public Class ServerCollection
    Implements ICollectionFixture(Of ServerFixture)
End Class
