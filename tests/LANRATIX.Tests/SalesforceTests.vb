''' <summary>
''' The Salesforce jobs through COMCRM, against the stand-in server in stubs/CrmServer that the
''' fixture starts on the port the tests' app.config names.
''' </summary>
<Collection("server")>
Public Class SalesforceTests
    Private ReadOnly s As New Session
    Private Const Login As String = "UserName:tester@sample.example" & vbCrLf & "Password:secret" & vbCrLf & "SecurityToken:TOKEN"

    Public Sub New()
        Assert.True(s.Crm.Init(COMCRM.CRMType.SalesForce, Login))
        Assert.Equal("CONNECTED", s.Answer("ASYNC"))
    End Sub

    ''' <summary>
    ''' Waits for the answer, which is the new record's Id on success and an empty string on
    ''' failure.
    ''' </summary>
    Private Function Create(ByVal ParamArray lines() As String) As String
        Return s.Answer(s.Crm.Create(Session.Params(lines)))
    End Function

    ''' <summary>
    ''' The answer is wrapped in CRMParams so fields can be read by name. A field not in the answer
    ''' reads as an empty string, as the check on "name" below relies on.
    ''' </summary>
    Private Function Retrieve(ByVal type As String, ByVal id As String) As CRMParams
        Return New CRMParams(s.Answer(s.Crm.Retrieve(Session.Params("Type:" & type, "ID:" & id))))
    End Function

    ''' <summary>
    ''' A wrong password does not make Init return False. The failure only shows as an empty async
    ''' answer, with [2] and the INVALID_LOGIN fault code in LastError.
    ''' </summary>
    <Fact> Public Sub Login_WrongPassword_NamesTheFault()
        Dim other As New Session
        Assert.True(other.Crm.Init(COMCRM.CRMType.SalesForce, Login.Replace("secret", "wrong")))
        Assert.Equal("", other.Answer("ASYNC"))
        Assert.StartsWith("[2]", other.Crm.LastError)
        Assert.Contains("INVALID_LOGIN", other.Crm.LastError)
    End Sub

    ''' <summary>
    ''' 00Q is the Salesforce key prefix for Lead records.
    ''' </summary>
    <Fact> Public Sub Create_ThenRetrieve()
        Dim last As String = Session.Unique("Lee")
        Dim id As String = Create("Type:Lead", "FirstName:Ann", "LastName:" & last, "Company:Acme", "Email:" & last & "@example.com")
        Assert.StartsWith("00Q", id)
        Dim rec As CRMParams = Retrieve("Lead", id)
        Assert.Equal(last, rec("LastName"))
        Assert.Equal("Acme", rec("Company"))
    End Sub

    ''' <summary>
    ''' One unknown field fails the whole create, giving an empty answer and [2].
    ''' </summary>
    <Fact> Public Sub Create_UnknownField_AnswersEmpty()
        Assert.Equal("", Create("Type:Lead", "LastName:X", "Company:Y", "NoSuchField:1"))
        Assert.StartsWith("[2]", s.Crm.LastError)
    End Sub

    ''' <summary>
    ''' upsertexternalid names the field to match on. The second create finds the Account with the
    ''' same Name, answers the same Id and overwrites Phone from 1 to 2.
    ''' </summary>
    <Fact> Public Sub Create_WithUpsertExternalId_UpdatesTheSameRecord()
        Dim name As String = Session.Unique("Ups")
        Dim id As String = Create("Type:Account", "Name:" & name, "Phone:1", "upsertexternalid:Name")
        Assert.Equal(id, Create("Type:Account", "Name:" & name, "Phone:2", "upsertexternalid:Name"))
        Assert.Equal("2", Retrieve("Account", id)("Phone"))
    End Sub

    ''' <summary>
    ''' An Account's Name comes back under company, and nothing comes back as name.
    ''' </summary>
    <Fact> Public Sub Retrieve_Account_AnswersNameAsCompany()
        Dim name As String = Session.Unique("Acc")
        Dim rec As CRMParams = Retrieve("Account", Create("Type:Account", "Name:" & name))
        Assert.Equal(name, rec("company"))
        Assert.Equal("", rec("name"))
    End Sub

    ''' <summary>
    ''' A well-formed id with no record behind it is reported as [6], not [5].
    ''' </summary>
    <Fact> Public Sub Retrieve_UnknownId_IsItemDeleted()
        Assert.Equal("", s.Answer(s.Crm.Retrieve(Session.Params("Type:Lead", "ID:00Q000000000000AAA"))))
        Assert.StartsWith("[6]", s.Crm.LastError)
    End Sub

    <Fact> Public Sub RetrieveDetails_Contact()
        Dim last As String = Session.Unique("Det")
        Dim id As String = Create("Type:Contact", "LastName:" & last)
        Assert.Contains("lastname:" & last, s.Answer(s.Crm.RetrieveDetails(Session.Params("Type:Contact", "ID:" & id))))
    End Sub

    ''' <summary>
    ''' With two conditions, Find answers the first matching Id, and no match gives [5]. The last
    ''' part checks that a value containing an apostrophe (O'…) still finds its record instead of
    ''' breaking the query.
    ''' </summary>
    <Fact> Public Sub Find_AnswersTheFirstId()
        Dim last As String = Session.Unique("Fin")
        Dim id As String = Create("Type:Lead", "LastName:" & last, "Company:Acme")
        Assert.Equal(id, s.Answer(s.Crm.Find(Session.Params("Type:Lead", "LastName:" & last, "Company:Acme"))))
        Assert.Equal("", s.Answer(s.Crm.Find(Session.Params("Type:Lead", "LastName:" & Session.Unique("None")))))
        Assert.StartsWith("[5]", s.Crm.LastError)
        Dim quoted As String = Create("Type:Lead", "LastName:O'" & last, "Company:Acme")
        Assert.Equal(quoted, s.Answer(s.Crm.Find(Session.Params("Type:Lead", "LastName:O'" & last))))
    End Sub

    ''' <summary>
    ''' Find returns "ASYNC" at once, and Search is sent while Find is still pending. The answers
    ''' may come in either order, so the test only checks that one is Find's bare Id and one is
    ''' Search's count form.
    ''' </summary>
    <Fact> Public Sub Find_AndSearch_InFlightTogether_KeepTheirForms()
        Dim last As String = Session.Unique("Two")
        Dim id As String = Create("Type:Lead", "LastName:" & last, "Company:Acme")
        Assert.Equal("ASYNC", s.Crm.Find(Session.Params("Type:Lead", "LastName:" & last)))
        Dim answers() As String = {s.Answer(s.Crm.Search(Session.Params("Type:Lead", "Value:" & last))), s.Answer("ASYNC")}
        Assert.Contains(id, answers)
        Assert.Contains(answers, Function(a) a.StartsWith("count:1"))
    End Sub

    ''' <summary>
    ''' For contacts, a Value search also covers the account name, and the upper-cased company still
    ''' matches. The fields line names five columns, and item0 starts with the contact Id, "Hank
    ''' Scorpio" and the company.
    ''' </summary>
    <Fact> Public Sub Search_DefaultValue_FindsAContactByItsAccountName()
        Dim company As String = Session.Unique("Globex")
        Dim account As String = Create("Type:Account", "Name:" & company, "Website:globex.example")
        Dim contact As String = Create("Type:Contact", "FirstName:Hank", "LastName:Scorpio", "AccountId:" & account)
        Dim res() As String = Session.Lines(s.Answer(s.Crm.Search(Session.Params("Type:contact", "Value:" & company.ToUpper))))
        Assert.Equal("count:1", res(0))
        Assert.Equal("fields:contact.id,contact.name,contact.account.name,contact.email,contact.account.website", res(1))
        Assert.StartsWith("item0:" & contact & ",Hank Scorpio," & company, res(2))
    End Sub

    ''' <summary>
    ''' Fields picks the columns, lastname is an exact condition, firstnamelike:b is a like-match
    ''' and useor:n joins conditions with AND. With OR, both leads would match on lastname and give
    ''' count:2. With AND, only B is left.
    ''' </summary>
    <Fact> Public Sub Search_Fields_UsesTheOtherParamsAsConditions()
        Dim last As String = Session.Unique("Fld")
        Create("Type:Lead", "FirstName:A", "LastName:" & last, "Company:Acme")
        Create("Type:Lead", "FirstName:B", "LastName:" & last, "Company:Acme")
        Dim res() As String = Session.Lines(s.Answer(s.Crm.Search(Session.Params("Type:Lead", "Fields:firstname,company", "lastname:" & last, "firstnamelike:b", "useor:n"))))
        Assert.Equal(New String() {"count:1", "fields:firstname,company", "item0:B,Acme"}, res)
    End Sub

    ''' <summary>
    ''' The loop runs 0 To 500, which is 501 leads. count reports all 501, but the answer has 502
    ''' lines: the count line, the fields line and 500 item lines. Only the first batch is listed.
    ''' </summary>
    <Fact> Public Sub Search_MoreThanOneBatch_ListsTheBatchReturned()
        Dim last As String = Session.Unique("Big")
        For i As Integer = 0 To 500
            Create("Type:Lead", "LastName:" & last, "Company:Acme")
        Next
        Dim res() As String = Session.Lines(s.Answer(s.Crm.Search(Session.Params("Type:Lead", "Fields:lastname", "lastname:" & last))))
        Assert.Equal("count:501", res(0))
        Assert.Equal(502, res.Length)
    End Sub

    ''' <summary>
    ''' The bad field fails at once: Search itself returns "" without waiting, and LastError names
    ''' the field as [3].
    ''' </summary>
    <Fact> Public Sub Search_InvalidField_IsInvalidParams()
        Assert.Equal("", s.Crm.Search(Session.Params("Type:Lead", "Fields:firstname,nosuchfield", "lastname:x")))
        Assert.Equal("[3]Invalid field in select list: nosuchfield", s.Crm.LastError)
    End Sub

    ''' <summary>
    ''' Update answers the same Id, and the new Phone value is read back.
    ''' </summary>
    <Fact> Public Sub Update_AnswersTheId()
        Dim id As String = Create("Type:Lead", "LastName:" & Session.Unique("Upd"), "Company:Acme")
        Assert.Equal(id, s.Answer(s.Crm.Update(Session.Params("Type:Lead", "ID:" & id, "Phone:999"))))
        Assert.Equal("999", Retrieve("Lead", id)("Phone"))
    End Sub

    ''' <summary>
    ''' 003 is the Contact key prefix. The contact's AccountId leads to an account named after the
    ''' lead's Company, which reads back as company.
    ''' </summary>
    <Fact> Public Sub ConvertLead_AnswersTheNewContact()
        Dim last As String = Session.Unique("Con")
        Dim lead As String = Create("Type:Lead", "FirstName:Ann", "LastName:" & last, "Company:Initech")
        Dim contact As String = s.Answer(s.Crm.ConvertLead("ID:" & lead))
        Assert.StartsWith("003", contact)
        Dim rec As CRMParams = Retrieve("Contact", contact)
        Assert.Equal(last, rec("LastName"))
        Assert.Equal("Initech", Retrieve("Account", rec("AccountId"))("company"))
    End Sub

    ''' <summary>
    ''' AssignChat answers the Id of a Task that points at the lead through WhoId and is marked
    ''' Completed.
    ''' </summary>
    <Fact> Public Sub AssignChat_LogsACompletedTask()
        Dim lead As String = Create("Type:Lead", "LastName:" & Session.Unique("Cha"), "Company:Acme")
        Dim task As String = s.Answer(s.Crm.AssignChat(Session.Params("Type:Lead", "ID:" & lead, "Subject:Chat", "Description:Hello")))
        Dim rec As CRMParams = Retrieve("Task", task)
        Assert.Equal(lead, rec("WhoId"))
        Assert.Equal("Completed", rec("Status"))
    End Sub

    ''' <summary>
    ''' Once the server has ended every session, Create is not retried: it answers empty with
    ''' INVALID_SESSION_ID. The very next Create works, so that failure left the component logged in
    ''' again.
    ''' </summary>
    <Fact> Public Sub Create_AfterTheSessionEnded_AnswersEmptyThenWorksAgain()
        ServerFixture.EndSessions()
        Assert.Equal("", Create("Type:Lead", "LastName:Late", "Company:Acme"))
        Assert.Contains("INVALID_SESSION_ID", s.Crm.LastError)
        Assert.StartsWith("00Q", Create("Type:Lead", "LastName:Late", "Company:Acme"))
    End Sub

    ''' <summary>
    ''' No Type is passed here, yet the Task is still made for the lead and its Subject is taken
    ''' from the params.
    ''' </summary>
    <Fact> Public Sub AssignVisit_LogsACompletedTask()
        Dim lead As String = Create("Type:Lead", "LastName:" & Session.Unique("Vis"), "Company:Acme")
        Dim task As String = s.Answer(s.Crm.AssignVisit(Session.Params("ID:" & lead, "Subject:Visit")))
        Assert.Equal("Visit", Retrieve("Task", task)("Subject"))
    End Sub

    ''' <summary>
    ''' Each line starts with the object's API name and a bar.
    ''' </summary>
    <Fact> Public Sub ListEntities_OneLineEach()
        Assert.Contains("Lead|", s.Crm.ListEntities)
    End Sub

    ''' <summary>
    ''' Each line starts with a field's API name and a bar.
    ''' </summary>
    <Fact> Public Sub DescribeEntity_OneLineAField()
        Assert.Contains("Email|", s.Crm.DescribeEntity("Type:Lead"))
    End Sub

    ''' <summary>
    ''' Unlike Create, DescribeEntity logs in again after the ended session and retries, so its
    ''' first answer already lists the Contact fields.
    ''' </summary>
    <Fact> Public Sub ExpiredSession_LogsInAgainAndRetries()
        ServerFixture.EndSessions()
        Assert.Contains("Email|", s.Crm.DescribeEntity("Type:Contact"))
    End Sub

    ''' <summary>
    ''' SalesForceCRM is used directly. Its AsyncResponse events go into a BlockingCollection, so
    ''' the CONNECTED answer is awaited for up to 30 s. After EndSessions, AssignWebVisit returns
    ''' the task Id directly, with no ASYNC answer to wait for. EndSessions also ended the shared
    ''' Session's login, so it is re-initialised before the Task is read back with Type "Web Visit".
    ''' </summary>
    <Fact> Public Sub AssignWebVisit_ForDotNetCallers_AfterTheSessionEnded()
        Dim sf As New SalesForceCRM
        Dim answers As New System.Collections.Concurrent.BlockingCollection(Of String)
        AddHandler sf.AsyncResponse, Sub(resp As String, id As String) answers.Add(resp)
        Dim resp1 As String = Nothing
        Assert.True(sf.Login(New CRMParams(Login)))
        Assert.True(answers.TryTake(resp1, 30000) AndAlso resp1 = "CONNECTED")
        Dim lead As String = Create("Type:Lead", "LastName:" & Session.Unique("Web"), "Company:Acme")
        ServerFixture.EndSessions()
        Dim task As String = sf.AssignWebVisit(New CRMParams(Session.Params("ID:" & lead, "Subject:Visit")))
        Assert.True(s.Crm.Init(COMCRM.CRMType.SalesForce, Login))
        Assert.Equal("CONNECTED", s.Answer("ASYNC"))
        Dim rec As CRMParams = Retrieve("Task", task)
        Assert.Equal("Web Visit", rec("Type"))
        Assert.Equal(lead, rec("WhoId"))
    End Sub
End Class

''' <summary>The Dynamics login with a user name, through the stand-in's discovery service.</summary>
<Collection("server")>
Public Class DiscoveryTests
    <Fact> Public Sub Login_WithUserName_ThenCreate()
        Dim s As New Session
        s.Crm.Init(COMCRM.CRMType.Dynamics4IF, Session.Params("URL:" & ServerFixture.Url, "Organization:test", "UserName:tester@sample.example", "Password:secret"))
        Assert.Equal("CONNECTED", s.Answer("ASYNC"))
        ' A Dynamics key is a GUID in 36-character form, for example 8-4-4-4-12 hex digits with
        ' hyphens.
        Assert.Equal(36, s.Answer(s.Crm.Create(Session.Params("Type:lead", "LastName:Disc", "Company:Acme"))).Length)
        ' The same Session is initialised again with a wrong password. The discovery fault gives
        ' an empty answer and [2].
        s.Crm.Init(COMCRM.CRMType.Dynamics4IF, Session.Params("URL:" & ServerFixture.Url, "Organization:test", "UserName:tester@sample.example", "Password:wrong"))
        Assert.Equal("", s.Answer("ASYNC"))
        Assert.StartsWith("[2]", s.Crm.LastError)
    End Sub
End Class
