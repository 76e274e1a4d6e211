''' <summary>
''' The Dynamics CRM 4.0 jobs through COMCRM on the on-premise login, against the in-process
''' CRM 4.0 stand-in in stubs/CrmSdk.
''' </summary>
Public Class DynamicsTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own Session and the
    ''' constructor logs in again before it runs.
    ''' </summary>
    Private ReadOnly s As New Session

    Public Sub New()
        ' Init with a URL and an Organization but no user name is the on-premise login. Init
        ' returning True only means the request was taken, so the test also waits for the
        ' CONNECTED answer.
        Assert.True(s.Crm.Init(COMCRM.CRMType.Dynamics4OnPremise, Session.Params("URL:http://127.0.0.1", "Organization:TEST")))
        Assert.Equal("CONNECTED", s.Answer("ASYNC"))
    End Sub

    ''' <summary>
    ''' The lead is sent with generic field names (FirstName, Email, LeadSource…), and the answer is
    ''' the new record's key. The next test checks how those names come back.
    ''' </summary>
    Private Function CreateLead(ByVal last As String) As String
        Return s.Answer(s.Crm.Create(Session.Params("Type:Lead", "FirstName:Ann", "LastName:" & last, "Company:Acme",
                                                    "Email:" & last & "@example.com", "Phone:555", "LeadSource:Web")))
    End Function

    <Fact> Public Sub Login_Connects()
        Assert.True(s.Crm.IsConnected)
        Assert.Equal("[0]", s.Crm.LastError)
    End Sub

    ''' <summary>
    ''' Retrieve answers "name:value" lines under lower-case CRM 4.0 attribute names. The key comes
    ''' back as leadid, FirstName and LastName come back joined as name ("Ann " plus the last name),
    ''' and LeadSource Web is expected back as subject:Web.
    ''' </summary>
    <Fact> Public Sub Create_ThenRetrieve_MapsNamesBack()
        ' Find and Search below match on this last name, so they rely on it differing from names
        ' that other tests' records use.
        Dim last As String = Session.Unique("Lee")
        Dim id As String = CreateLead(last)
        Dim rec As String = s.Answer(s.Crm.Retrieve(Session.Params("Type:lead", "ID:" & id)))
        Assert.Contains("leadid:" & id, rec)
        Assert.Contains("email:" & last & "@example.com", rec)
        Assert.Contains("company:Acme", rec)
        Assert.Contains("name:Ann " & last, rec)
        Assert.Contains("subject:Web", rec)
    End Sub

    ''' <summary>
    ''' An unknown GUID gives an empty answer with error [5]. The Salesforce backend reports an
    ''' unknown id as [6] instead.
    ''' </summary>
    <Fact> Public Sub Retrieve_MissingRecord_IsItemNotFound()
        Assert.Equal("", s.Answer(s.Crm.Retrieve(Session.Params("Type:lead", "ID:" & Guid.NewGuid.ToString))))
        Assert.StartsWith("[5]", s.Crm.LastError)
    End Sub

    <Fact> Public Sub RetrieveDetails_Lead()
        Dim last As String = Session.Unique("Det")
        Dim id As String = CreateLead(last)
        Assert.Contains("lastname:" & last, s.Answer(s.Crm.RetrieveDetails(Session.Params("Type:lead", "ID:" & id))))
    End Sub

    ''' <summary>
    ''' Find takes the raw attribute name emailaddress1 and answers the bare key, not a list. No
    ''' match is an empty answer with [5].
    ''' </summary>
    <Fact> Public Sub Find_AnswersTheKey()
        Dim last As String = Session.Unique("Fin")
        Dim id As String = CreateLead(last)
        Assert.Equal(id, s.Answer(s.Crm.Find(Session.Params("Type:lead", "emailaddress1:" & last & "@example.com"))))
        Assert.Equal("", s.Answer(s.Crm.Find(Session.Params("Type:lead", "lastname:" & Session.Unique("None")))))
        Assert.StartsWith("[5]", s.Crm.LastError)
    End Sub

    ''' <summary>
    ''' The Value is sent lower-cased and still finds the record, so the match ignores case. The
    ''' answer is a count line, then a fields line, then one itemN line per record starting at
    ''' item0.
    ''' </summary>
    <Fact> Public Sub Search_DefaultValue_MatchesNamePart()
        Dim last As String = Session.Unique("Sea")
        Dim id As String = CreateLead(last)
        Dim res() As String = Session.Lines(s.Answer(s.Crm.Search(Session.Params("Type:lead", "Value:" & last.ToLower))))
        Assert.Equal("count:1", res(0))
        Assert.StartsWith("fields:", res(1))
        Assert.StartsWith("item0:", res(2))
        Assert.Contains(id, res(2))
    End Sub

    ''' <summary>
    ''' With Fields given, the remaining params act as conditions. Two leads share the last name, so
    ''' the answer starts with count:2 and runs through item1.
    ''' </summary>
    <Fact> Public Sub Search_Fields_UsesTheOtherParamsAsConditions()
        Dim last As String = Session.Unique("Fld")
        CreateLead(last)
        CreateLead(last)
        Dim res As String = s.Answer(s.Crm.Search(Session.Params("Type:lead", "Fields:lastname", "lastname:" & last)))
        Assert.StartsWith("count:2", res)
        Assert.Contains("item1:", res)
    End Sub

    ''' <summary>
    ''' Update answers the key and changes only the fields it was given: the email is replaced and
    ''' lastname keeps its value.
    ''' </summary>
    <Fact> Public Sub Update_OverlaysTheNewValues()
        Dim last As String = Session.Unique("Upd")
        Dim id As String = CreateLead(last)
        Assert.Equal(id, s.Answer(s.Crm.Update(Session.Params("Type:lead", "ID:" & id, "Email:new@example.com"))))
        Dim rec As String = s.Answer(s.Crm.Retrieve(Session.Params("Type:lead", "ID:" & id)))
        Assert.Contains("email:new@example.com", rec)
        Assert.Contains("lastname:" & last, rec)
    End Sub

    ''' <summary>
    ''' ConvertLead answers a new contact key that parses as a GUID and differs from the lead's key.
    ''' The contact carries the lead's lastname, and the lead is left at statecode Qualified. An
    ''' unknown lead gives [2].
    ''' </summary>
    <Fact> Public Sub ConvertLead_CreatesTheContact()
        Dim last As String = Session.Unique("Con")
        Dim id As String = CreateLead(last)
        Dim contact As String = s.Answer(s.Crm.ConvertLead("ID:" & id))
        Assert.NotEqual(id, New Guid(contact).ToString)
        Assert.Contains("lastname:" & last, s.Answer(s.Crm.Retrieve(Session.Params("Type:contact", "ID:" & contact))))
        Assert.Contains("statecode:Qualified", s.Answer(s.Crm.Retrieve(Session.Params("Type:lead", "ID:" & id))))
        Assert.Equal("", s.Answer(s.Crm.ConvertLead("ID:" & Guid.NewGuid.ToString)))
        Assert.StartsWith("[2]", s.Crm.LastError)
    End Sub

    ''' <summary>
    ''' AssignChat answers the key of a new annotation, and the Description becomes its notetext.
    ''' </summary>
    <Fact> Public Sub AssignChat_AddsANote()
        Dim id As String = CreateLead(Session.Unique("Cha"))
        Dim note As String = s.Answer(s.Crm.AssignChat(Session.Params("Type:lead", "ID:" & id, "Subject:Chat", "Description:Hello")))
        Assert.Contains("notetext:Hello", s.Answer(s.Crm.Retrieve(Session.Params("Type:annotation", "ID:" & note))))
    End Sub

    ''' <summary>
    ''' Here only a Subject is passed, and it is expected back on the annotation as subject.
    ''' </summary>
    <Fact> Public Sub AssignVisit_AddsANote()
        Dim id As String = CreateLead(Session.Unique("Vis"))
        Dim note As String = s.Answer(s.Crm.AssignVisit(Session.Params("Type:lead", "ID:" & id, "Subject:Visit")))
        Assert.Contains("subject:Visit", s.Answer(s.Crm.Retrieve(Session.Params("Type:annotation", "ID:" & note))))
    End Sub

    ''' <summary>
    ''' Each ListEntities line starts with the entity's logical name and a bar.
    ''' </summary>
    <Fact> Public Sub ListEntities_OneLineEach()
        Assert.Contains("lead|", s.Crm.ListEntities)
    End Sub

    ''' <summary>
    ''' Fields are listed under attribute names such as emailaddress1. An unknown entity answers an
    ''' empty string with [2].
    ''' </summary>
    <Fact> Public Sub DescribeEntity_OneLineAnAttribute()
        Assert.Contains("emailaddress1|", s.Crm.DescribeEntity("Type:lead"))
        Assert.Equal("", s.Crm.DescribeEntity("Type:nosuchentity"))
        Assert.StartsWith("[2]", s.Crm.LastError)
    End Sub
End Class
