Imports System.Xml
Imports System.Text
Imports LANRATIX.COMCRM.CRMError
Imports LANRATIX.Globals
Imports System.Web.Services.Protocols
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Adapts the CRM base class to the Salesforce SOAP service. Most operations start an asynchronous
''' call and return "ASYNC". The matching completed-event handler below then reports the outcome
''' through RaiseResponse, together with the request id that the call carried as user state.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class SalesForceCRM
    Inherits CRM

#Region "Declarations"

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below stay bound to whatever instance is
    ''' assigned here. That includes the fresh instances created by Login and LoginSync.
    ''' </summary>
    Private WithEvents sf As SalesForce.SforceService
    ''' <summary>
    ''' Cache of comma-separated field lists, keyed by lower-case object type. Keys prefixed with
    ''' "d" hold built-in defaults. GetFields falls back to those defaults when the service cannot
    ''' describe a type.
    ''' </summary>
    Private RetrFields As Hashtable
    ''' <summary>
    ''' Maps a lower-case object type to a table of column renames that retrieveHandle applies to
    ''' retrieved records.
    ''' </summary>
    Private RetrMappings As Hashtable
    ''' <summary>
    ''' Field types gathered while describing objects, keyed as "type.fieldname".
    ''' </summary>
    Private FieldTypes As Hashtable
    ''' <summary>
    ''' Cached converted-lead status label; empty means it has not been fetched yet.
    ''' </summary>
    Private ConvertedStatus As String = ""

    ''' <summary>
    ''' Kept from the last login so that LoginSync can sign in again when a call fails with an
    ''' expired session.
    ''' </summary>
    Private LoginParams As CRMParams
    ''' <summary>
    ''' Travels in the query's user state so queryResponse knows whether to return a single id or a
    ''' formatted result list.
    ''' </summary>
    Private Enum QueryType
        Find
        Search
    End Enum


#End Region

#Region "Support Functions"

    ''' <summary>
    ''' Read from the registry by InitSettings and turned into request headers by loginResponse. An
    ''' empty value means no header is sent.
    ''' </summary>
    Private SFDCAssignmentRuleId As String = ""
    Private SFDCEmailHeader As String = ""
    ''' <summary>
    ''' Seeds the "d"-prefixed default field lists for lead, account and contact, and creates the
    ''' empty caches. For retrieved accounts it registers a rename of the name column to company.
    ''' </summary>
    Public Overrides Sub Init()
        RetrFields = New Hashtable
        RetrFields.Add("dlead", "FirstName, LastName, Company, Email, Phone, Description")
        RetrFields.Add("daccount", "Name, Phone, Description")
        RetrFields.Add("dcontact", "FirstName, LastName, AccountID, Email, Phone, Description")
        Dim h As New Hashtable
        h.Add("name", "company")

        FieldTypes = New Hashtable()
        RetrMappings = New Hashtable
        RetrMappings.Add("account", h)
    End Sub

    ''' <summary>
    ''' Checks a comma-separated select list against the known fields of a type. Matching ignores
    ''' case, and the pieces are compared exactly as split. For example, "Name,Phone" on account
    ''' passes only if both appear in GetFields("account"). The first miss sets InvalidParams and
    ''' returns False.
    ''' </summary>
    Public Function ValidFields(ByVal type As String, ByVal flds As String) As Boolean
        Dim Fields() As String = flds.Split(","c)
        Dim ValidList() As String = GetFields(type).Split(","c)
        Dim gotone As Boolean
        For Each fld As String In Fields
            gotone = False
            For Each fld2 As String In ValidList
                If fld.ToLower = fld2.ToLower Then gotone = True
            Next
            If Not gotone Then
                LastError = InvalidParams
                LastException = New Exception("Invalid field in select list: " & fld)
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the comma-separated field list for a type. The first request for a type describes it
    ''' once on the service and caches the result, so later calls make no network round trip.
    ''' </summary>
    Public Function GetFields(ByVal type As String) As String
        Dim retl As New ArrayList
        type = type.ToLower
        If RetrFields.Contains(type) Then
            ' The lower-cased type is the cache key, so "Lead" and "lead" share one entry.
            Return RetrFields(type)
        End If

        'If we have not done a field check on this type yet, do one
        Try
            Dim metatype As SalesForce.DescribeSObjectResult = sf.describeSObject(type)
            ' A type that is not retrievable is cached with an empty list, so it is not described
            ' again.
            If metatype.retrieveable Then
                For Each f In metatype.fields
                    FieldTypes.Add(type & "." & f.name, f.type)
                    retl.Add(f.name)
                Next

                RetrFields.Add(type, Join(retl.ToArray, ","))
            Else
                RetrFields.Add(type, "")
            End If

            Return RetrFields(type)
        Catch ex As Exception
            ' On any failure the "d"-prefixed default list is returned, and nothing is cached, so
            ' the next call tries the describe again. A type with no default yields Nothing from
            ' the Hashtable.
            Return RetrFields("d" & type)
        End Try

    End Function

#End Region

#Region "Hosting Functions"

    ''' <summary>
    ''' Logs a completed chat as a Task record. The try block runs at most twice. If the first pass
    ''' fails with INVALID_SESSION_ID, LoginSync signs in again and the loop retries once. Any other
    ''' fault, or a second session failure, sets LastError and returns an empty string. The other
    ''' service calls below follow this same pattern.
    ''' </summary>
    Public Overrides Function AssignChat(ByVal ChatParams As CRMParams) As String
        For i = 0 To 1
            Try
                Dim sfr As New SalesForce.sObject
                sfr.type = "Task"
                ' The record id becomes whoid, which links the task to the person. The incoming
                ' type entry is dropped so it is not serialized as a task field.
                ChatParams.Rename("id", "whoid")
                ChatParams.Remove("type")
                ChatParams("Status") = "Completed"
                ' The request id is taken out before ToXML so it is not sent as a field; it rides
                ' along as the async user state instead.
                Dim requestid = ChatParams.Remove("RequestID")
                sfr.Any = ChatParams.ToXML
                ' The outcome arrives in createHandle.
                sf.createAsync(New SalesForce.sObject() {sfr}, requestid)
                Return "ASYNC"

            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    ' A failed re-login ends the call with an empty result; otherwise the loop
                    ' runs the request once more.
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Logs a web visit as a completed Task. Unlike the other operations, this call is synchronous
    ''' and returns the new record id directly.
    ''' </summary>
    Public Overrides Function AssignWebVisit(ByVal VisitParams As CRMParams) As String
        VisitParams.Rename("id", "whoid")
        For i = 0 To 1
            Try
                Dim sfr As New SalesForce.sObject
                sfr.type = "Task"
                VisitParams("Status") = "Completed"
                VisitParams("Type") = "Web Visit"
                sfr.Any = VisitParams.ToXML
                Dim sa As SalesForce.SaveResult() = sf.create(New SalesForce.sObject() {sfr})

                ' Only the first SaveResult is checked, because exactly one object was sent.
                If sa(0).success Then Return sa(0).id

                If sa(0).errors.Length > 0 Then
                    LastException = New Exception(sa(0).errors(0).message)
                    LastError = UnknownError
                End If
                Return ""
            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Receives results of createAsync from AssignChat and Create. Success reports the new id.
    ''' Every failure reports an empty string after setting LastError and LastException.
    ''' </summary>
    Protected Sub createHandle(ByVal sender As Object, ByVal e As SalesForce.createCompletedEventArgs) Handles sf.createCompleted
        Dim sa As SalesForce.SaveResult() = Nothing
        Try
            If Not e.Error Is Nothing Then
                If TypeOf e.Error Is SoapException Then 'check if the session has expired
                    Dim sCatch As SoapException = TryCast(e.Error, SoapException)
                    ' An expired session triggers a re-login so later calls work, but this request
                    ' is still reported as failed.
                    If sCatch.Code.Name = "INVALID_SESSION_ID" Then LoginSync(LoginParams)
                End If
                LastException = e.Error
                LastError = UnknownError
                RaiseResponse("", e.UserState)
                Exit Sub
            End If
            sa = e.Result

            If Not sa Is Nothing Then
                If sa(0).success Then
                    RaiseResponse(sa(0).id, e.UserState)
                Else
                    If sa(0).errors.Length > 0 Then
                        LastException = New Exception(sa(0).errors(0).message)
                        LastError = UnknownError
                    Else
                        LastException = New Exception("Unknown Failure Reason")
                        LastError = UnknownError
                    End If

                    RaiseResponse("", e.UserState)
                End If
            End If
        Catch ex As Exception
            If Not sa Is Nothing Then
                ' If the exception came after the result arrived, the first service error message
                ' is preferred over the local exception.
                LastException = New Exception(sa(0).errors(0).message)
            Else
                LastException = ex
            End If
            LastError = UnknownError
            RaiseResponse("", e.UserState)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a record, or upserts it when an upsertexternalid parameter names the external id
    ''' field. The result goes to createHandle or sf_upsertCompleted respectively.
    ''' </summary>
    Public Overrides Function Create(ByVal CreateParams As CRMParams) As String
        For i = 0 To 1
            Try
                Dim sfr As New SalesForce.sObject
                Dim requestid = CreateParams.Remove("RequestID")
                Dim upsertexternalid = CreateParams.Remove("upsertexternalid")
                Dim upsert As Boolean = upsertexternalid.Length > 0

                ' Type, request id and external id are all removed before ToXML, so only real
                ' field values become the record body.
                sfr.type = CreateParams.Remove("type")
                sfr.Any = CreateParams.ToXML
                If upsert Then
                    sf.upsertAsync(upsertexternalid, New SalesForce.sObject() {sfr}, requestid)
                Else
                    sf.createAsync(New SalesForce.sObject() {sfr}, requestid)
                End If

                Return "ASYNC"
            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Receives retrieveAsync results and reports the record as CRLF-separated CRMParams text. A
    ''' Nothing entry in the result sets ItemDeleted. An empty result array sets ItemNotFound.
    ''' </summary>
    Protected Sub retrieveHandle(ByVal sender As Object, ByVal e As SalesForce.retrieveCompletedEventArgs) Handles sf.retrieveCompleted
        Dim retstr As String = ""
        Try


            If Not e.Error Is Nothing Then
                LastException = e.Error
                LastError = UnknownError
                RaiseResponse("", e.UserState)
                Exit Sub
            End If

            Dim sa As SalesForce.sObject() = e.Result

            If sa.Length > 0 Then
                If sa(0) Is Nothing Then
                    LastError = ItemDeleted
                    LastException = Nothing
                    retstr = ""
                Else
                    Dim type As String = sa(0).type.ToLower()
                    'SOAP can only return entries of one type, xml will contain one record per field
                    ' named with the column name.  Here, we will create a hashtable containing the
                    'local (CRMParams) column name and the xml returned from salesforce
                    Dim RecordParams As CRMParams = New CRMParams(sa(0).Any)
                    ' Renames columns listed in RetrMappings. For an account, the name column
                    ' comes back as company.
                    If RetrMappings.ContainsKey(type) Then
                        Dim mapping As Hashtable = RetrMappings(type)
                        For Each col As String In mapping.Keys
                            RecordParams.Rename(col, mapping(col))
                        Next
                    End If

                    retstr = RecordParams.ToString(vbCrLf)
                End If
            Else
                LastError = ItemNotFound
                LastException = Nothing
                retstr = ""
            End If
        Catch ex As Exception
            LastError = UnknownError
            LastException = ex
        End Try
        ' Runs in every case, including after the catch, so each retrieve request receives exactly
        ' one response.
        RaiseResponse(retstr, e.UserState)
    End Sub

    ''' <summary>
    ''' Starts retrieval of one record by type and id. GetFields supplies the select list, which may
    ''' first describe the type synchronously on the service.
    ''' </summary>
    Public Overrides Function Retrieve(ByVal RetParams As CRMParams) As String
        For i = 0 To 1
            Try
                Dim type As String = RetParams("type").ToLower()
                Dim requestid = RetParams.Remove("RequestID")
                sf.retrieveAsync(GetFields(type), type, New String() {RetParams("id")}, requestid)
                Return "ASYNC"
            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

#End Region

#Region "Find Functions"

    ''' <summary>
    ''' Looks up the id of the first record of a type matching the remaining parameters. For
    ''' example, type lead with an email value becomes "select ID FROM lead WHERE " followed by the
    ''' conditions from ToWhereParams(False).
    ''' </summary>
    Public Overrides Function Find(ByVal FindParams As CRMParams) As String
        Dim qstr As String

        For i = 0 To 1
            Try
                Dim requestid = FindParams.Remove("RequestID")
                Dim type = FindParams.Remove("type").ToLower
                qstr = "select ID FROM " & type & " WHERE " & FindParams.ToWhereParams(False)
                ' The state array holds the request id, the query kind and the field list. The
                ' field list is empty here, since queryResponse returns only the first record's Id
                ' for Find.
                sf.queryAsync(qstr, New Object() {requestid, QueryType.Find, ""})
                Return "ASYNC"
            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

#End Region

#Region "Convert Lead"

    ''' <summary>
    ''' Finds the lead status label that marks a lead as converted, fetching it only on the first
    ''' successful call.
    ''' </summary>
    Private Function GetConvertedStatus() As String
        If ConvertedStatus.Length = 0 Then

            For i = 0 To 1
                Try
                    Dim qstr As String = "Select masterlabel FROM LeadStatus WHERE IsConverted = true"
                    Dim qr As SalesForce.QueryResult = sf.query(qstr)

                    If qr.size > 0 Then
                        Dim StatusParams As New CRMParams(qr.records(0).Any)
                        ConvertedStatus = StatusParams("MasterLabel")
                    Else
                        LastError = ItemNotFound
                        ' If no converted status exists, a fixed label is cached and ItemNotFound
                        ' is recorded, though the conversion still proceeds with it.
                        ConvertedStatus = "Closed - Converted"
                    End If

                    Exit For
                Catch sCatch As SoapException
                    If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                        If Not LoginSync(LoginParams) Then Return ""
                    Else
                        LastException = sCatch
                        LastError = UnknownError
                        ' Error paths return an empty string without caching, so the next call
                        ' queries again.
                        Return ""
                    End If
                Catch ex As Exception
                    LastException = ex
                    LastError = UnknownError
                    Return ""
                End Try
            Next
        End If
        Return ConvertedStatus
    End Function

    ''' <summary>
    ''' Receives convertLeadAsync results; on success the reported value is the contact id created
    ''' from the lead.
    ''' </summary>
    Protected Sub convertLeadResponse(ByVal obj As Object, ByVal e As SalesForce.convertLeadCompletedEventArgs) Handles sf.convertLeadCompleted
        Dim lcr() As SalesForce.LeadConvertResult
        Dim retstr As String = ""

        Try
            If Not e.Error Is Nothing Then
                LastException = e.Error
                LastError = UnknownError
                retstr = ""
                Exit Try
            End If
            lcr = e.Result

            If lcr(0).success Then
                retstr = lcr(0).contactId
            Else
                If lcr(0).errors.Length > 0 Then
                    LastException = New Exception(lcr(0).errors(0).message)
                    LastError = UnknownError
                End If
                retstr = ""
            End If

        Catch ex As Exception
            LastException = ex
            LastError = UnknownError
        End Try
        RaiseResponse(retstr, e.UserState)

    End Sub

    ''' <summary>
    ''' Converts a lead into a contact without creating an opportunity. The converted status is
    ''' fetched synchronously before the asynchronous conversion starts.
    ''' </summary>
    Public Overrides Function ConvertLead(ByVal ConvertParams As CRMParams) As String

        For i = 0 To 1
            Try
                Dim lcn As New SalesForce.LeadConvert
                Dim requestid As String = ConvertParams.Remove("RequestID")

                lcn.leadId = ConvertParams("id")
                lcn.doNotCreateOpportunity = True
                lcn.convertedStatus = GetConvertedStatus()

                sf.convertLeadAsync(New SalesForce.LeadConvert() {lcn}, requestid)

                Return "ASYNC"

            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

#End Region

#Region "Update Functions"

    ''' <summary>
    ''' Receives updateAsync results and reports the updated record's id, or an empty string with
    ''' LastError set.
    ''' </summary>
    Protected Sub updateResponse(ByVal sender As Object, ByVal e As SalesForce.updateCompletedEventArgs) Handles sf.updateCompleted
        Dim sr As SalesForce.SaveResult()
        Dim retstr As String = ""
        Try
            If Not e.Error Is Nothing Then
                LastError = UnknownError
                LastException = e.Error
                Exit Try
            End If
            sr = e.Result

            If sr(0).success Then
                retstr = sr(0).id
            Else
                If sr(0).errors.Length > 0 Then
                    LastException = New Exception(sr(0).errors(0).message)
                    LastError = UnknownError
                Else
                    LastError = UnknownError
                End If
            End If
        Catch ex As Exception
            LastError = UnknownError
            LastException = ex
            retstr = ""
        End Try
        RaiseResponse(retstr, e.UserState)
    End Sub

    ''' <summary>
    ''' Sends an update for one record. Type and id move onto the sObject itself, so the XML body
    ''' carries only the fields being changed.
    ''' </summary>
    Public Overrides Function Update(ByVal UpdateParams As CRMParams) As String
        For i = 0 To 1
            Try
                Dim sfr As New SalesForce.sObject
                sfr.type = UpdateParams.Remove("type")
                sfr.Id = UpdateParams.Remove("id")
                Dim requestid = UpdateParams.Remove("RequestID")
                sfr.Any = UpdateParams.ToXML

                sf.updateAsync(New SalesForce.sObject() {sfr}, requestid)

                Return "ASYNC"
            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

#End Region

#Region "Search Functions"

    ''' <summary>
    ''' Runs a query-based search and returns "ASYNC"; queryResponse formats the matches. When a
    ''' fields list is given, it is validated and the remaining parameters become the WHERE clause,
    ''' joined with OR when useor is "y". Otherwise preset column lists for contact, account and
    ''' lead match a single value against several columns.
    ''' </summary>
    Public Overrides Function Search(ByVal SearchParams As CRMParams) As String
        Dim qstr, fields As String

        For i = 0 To 1
            Try
                Dim requestid As String = SearchParams.Remove("requestid")
                Dim useor As Boolean = (SearchParams.Remove("useor").ToLower() = "y")
                Dim type As String = SearchParams.Remove("type").ToLower
                fields = SearchParams.Remove("fields").ToLower
                Dim wparams As String
                If Len(fields) > 0 Then
                    ' An invalid field list ends the search at once with InvalidParams already set
                    ' by ValidFields.
                    If Not ValidFields(type, fields) Then Return ""
                    wparams = SearchParams.ToWhereParams(useor)
                Else
                    If type = "contact" Then
                        fields = "contact.id,contact.name,contact.account.name,contact.email,contact.account.website"
                        wparams = "contact.name LIKE VALUE OR contact.account.name LIKE VALUE OR contact.email LIKE VALUE OR contact.account.website LIKE VALUE"
                    ElseIf type = "account" Then
                        fields = "account.id,account.name,account.website"
                        wparams = "account.name LIKE VALUE OR account.website LIKE VALUE"
                    ElseIf type = "lead" Then
                        fields = "lead.id,lead.name,lead.company,lead.email,lead.website"
                        wparams = "lead.name LIKE VALUE OR lead.company LIKE VALUE OR lead.email LIKE VALUE OR lead.website LIKE VALUE"
                    Else
                        fields = GetFields(type)
                        wparams = SearchParams.ToWhereParams(useor)
                    End If
                    ' Every VALUE placeholder becomes a lower-cased LIKE pattern. Backslashes are
                    ' doubled before quotes are escaped, so the quote's own backslash is not
                    ' doubled. For example, O'Neil becomes '%o\'neil%' in each column test.
                    wparams = wparams.Replace("VALUE", "'%" & SearchParams.Remove("value").ToLower.Replace("\", "\\").Replace("'", "\'") & "%'")
                End If

                qstr = "SELECT " & fields & " FROM " & type & " WHERE " & wparams
                ' The fields string is carried in the user state because queryResponse prints it
                ' as the header of the result.
                sf.queryAsync(qstr, New Object() {requestid, QueryType.Search, fields})
                Return "ASYNC"
            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

#End Region

#Region "Form Functions"

    ''' <summary>
    ''' Lists every object type, one line each, as name|label followed by BoolToY flags for
    ''' createable, updateable, retrieveable and searchable. The call is synchronous.
    ''' </summary>
    Public Overrides Function ListEntities() As String
        For i = 0 To 1
            Try
                Dim dg As SalesForce.DescribeGlobalResult = sf.describeGlobal

                Dim outstring As New StringBuilder
                For Each s As SalesForce.DescribeGlobalSObjectResult In dg.sobjects
                    outstring.AppendLine(s.name & "|" & s.label & "|" & BoolToY(s.createable) & "|" & BoolToY(s.updateable) & "|" & _
                        BoolToY(s.retrieveable) & "|" & BoolToY(s.searchable))
                Next
                Return outstring.ToString

            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Lists the fields of one type, one line each, as name|label|type followed by BoolToY flags
    ''' for createable, updateable and filterable.
    ''' </summary>
    Public Overrides Function DescribeEntity(ByVal DescribeParams As CRMParams) As String
        Dim requestid As String = DescribeParams.Remove("RequestID")
        ' Removed before the retry loop, so a second attempt after re-login still has the type.
        Dim type As String = DescribeParams.Remove("Type")
        For i = 0 To 1
            Try

                Dim dr As SalesForce.DescribeSObjectResult = sf.describeSObject(type)

                Dim outstring As New StringBuilder
                For Each s As SalesForce.Field In dr.fields
                    outstring.AppendLine(s.name & "|" & s.label & "|" & s.type.ToString() & _
                        "|" & BoolToY(s.createable) & "|" & BoolToY(s.updateable) & "|" & BoolToY(s.filterable))
                Next
                Return outstring.ToString
            Catch sCatch As SoapException
                If sCatch.Code.Name = "INVALID_SESSION_ID" And i = 0 Then
                    If Not LoginSync(LoginParams) Then Return ""
                Else
                    LastException = sCatch
                    LastError = UnknownError
                    Return ""
                End If
            Catch ex As Exception
                LastException = ex
                LastError = UnknownError
                Return ""
            End Try
        Next
        Return ""
    End Function

#End Region

#Region "Async Login"

    ''' <summary>
    ''' Reads the optional assignment rule and email trigger settings from the local machine
    ''' registry. If the key is absent, it tries the path used by the 32-bit registry view. If
    ''' neither key exists, both settings stay empty.
    ''' </summary>
    Protected Sub InitSettings()
        Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\LorlaRo\Email2DB\2\Settings")
        If key Is Nothing Then
            key = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\LorlaRo\Email2DB\2\Settings")
        End If
        If key IsNot Nothing Then
            SFDCAssignmentRuleId = CStr(key.GetValue("SFDCAssignmentRuleId", ""))
            SFDCEmailHeader = key.GetValue("SFDCTriggerUserEmail", "").ToString().ToLower()
            key.Close()
        End If
    End Sub

    ''' <summary>
    ''' Completes an asynchronous login. The service is pointed at the server URL that login
    ''' returned and carries the session id on later calls. The optional headers are attached, and
    ''' "CONNECTED" is reported. An expired password reports an empty string with PasswordExpired.
    ''' </summary>
    Protected Sub loginResponse(ByVal obj As Object, ByVal e As SalesForce.loginCompletedEventArgs) Handles sf.loginCompleted
        Dim lr As SalesForce.LoginResult
        Dim retstr As String = ""

        Try
            If e.Error Is Nothing Then
                lr = e.Result
                If lr.passwordExpired Then
                    LastError = PasswordExpired
                    retstr = ""
                    Exit Try
                End If

                sf.Url = lr.serverUrl
                sf.SessionHeaderValue = New SalesForce.SessionHeader()
                sf.SessionHeaderValue.sessionId = lr.sessionId

                If SFDCAssignmentRuleId.Length > 0 Then
                    sf.AssignmentRuleHeaderValue = New SalesForce.AssignmentRuleHeader()
                    ' The setting "default" asks the service to apply its default assignment rule.
                    ' Any other value is sent as a specific rule id.
                    If SFDCAssignmentRuleId.ToLower() = "default" Then
                        sf.AssignmentRuleHeaderValue.useDefaultRule = True
                    Else
                        sf.AssignmentRuleHeaderValue.assignmentRuleId = SFDCAssignmentRuleId
                    End If
                End If

                If SFDCEmailHeader.Length > 0 Then
                    sf.EmailHeaderValue = New SalesForce.EmailHeader()
                    ' InitSettings lower-cased the value, so only "true" enables user email, and
                    ' any other non-empty value disables it.
                    If SFDCEmailHeader = "true" Then
                        sf.EmailHeaderValue.triggerUserEmail = True
                    Else
                        sf.EmailHeaderValue.triggerUserEmail = False
                    End If
                End If

                retstr = "CONNECTED"
            Else
                LastError = UnknownError
                LastException = e.Error
                retstr = ""
            End If
        Catch ex As Exception
            LastError = UnknownError
            LastException = ex
        End Try
        RaiseResponse(retstr, e.UserState)
    End Sub

    ''' <summary>
    ''' Starts a new session on a new service instance. True means only that the login request was
    ''' sent; loginResponse reports whether it succeeded.
    ''' </summary>
    Public Overrides Function Login(ByVal LoginParams As CRMParams) As Boolean
        sf = New SalesForce.SforceService
        InitSettings()

        Try
            ' Any non-empty sandbox value switches the endpoint to the Salesforce test login
            ' service.
            If LoginParams("sandbox").Length > 0 Then
                sf.Url = "https://test.salesforce.com/services/Soap/u/20.0"
            End If
            ' The timeout is in milliseconds, so each call may wait up to 60 seconds.
            sf.Timeout = 60000
            Me.LoginParams = LoginParams

            Dim requestid = LoginParams.Remove("RequestID")
            ' The security token is appended directly to the password, as the service's login
            ' expects.
            sf.loginAsync(LoginParams("username"), LoginParams("password") & LoginParams("securitytoken"), requestid)
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

#End Region

#Region "Sync Login"

    ''' <summary>
    ''' Signs in synchronously on a new service instance, and is used by the retry loops after an
    ''' INVALID_SESSION_ID fault. It returns False on an expired password or any exception,
    ''' recording the exception when one is thrown.
    ''' </summary>
    Public Function LoginSync(ByVal LoginParams As CRMParams) As Boolean
        Dim lr As SalesForce.LoginResult
        ' The headers that the last login set up are carried to the new session.
        Dim headers As SalesForce.SforceService = sf

        ' Replacing sf also rebinds the event handlers, so asynchronous calls started after this
        ' point report through the same handlers.
        sf = New SalesForce.SforceService

        Try
            If LoginParams("sandbox").Length > 0 Then
                sf.Url = "https://test.salesforce.com/services/Soap/u/20.0"
            End If
            sf.Timeout = 60000
            Me.LoginParams = LoginParams
            Dim requestid = LoginParams.Remove("RequestID")
            lr = sf.login(LoginParams("username"), LoginParams("password") & LoginParams("securitytoken"))

            If lr.passwordExpired Then
                LastError = PasswordExpired
                Return False
            End If

            sf.Url = lr.serverUrl
            sf.SessionHeaderValue = New SalesForce.SessionHeader()
            sf.SessionHeaderValue.sessionId = lr.sessionId
            ' On the first login there is no previous instance, so no headers are copied.
            If headers IsNot Nothing Then
                sf.AssignmentRuleHeaderValue = headers.AssignmentRuleHeaderValue
                sf.EmailHeaderValue = headers.EmailHeaderValue
            End If

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

#End Region

#Region "Query Functions"

    ''' <summary>
    ''' Formats results of queryAsync from Find and Search, using the state array those calls built:
    ''' request id, query kind and field list.
    ''' </summary>
    Protected Sub queryResponse(ByVal obj As Object, ByVal e As SalesForce.queryCompletedEventArgs) Handles sf.queryCompleted
        Dim qr As SalesForce.QueryResult
        Dim retstr As String
        Dim i, j, k As Integer
        ' Each query carries its request id, type and fields, so queries in flight together keep their own.
        Dim state() As Object = e.UserState
        Dim QT As QueryType = state(1), LastFields As String = state(2)

        Try
            retstr = ""

            If e.Error Is Nothing Then
                qr = e.Result
                If QT = QueryType.Find Then
                    If qr.size > 0 Then
                        ' For Find, only the first matching record's Id is returned, even when
                        ' several match.
                        retstr = qr.records(0).Id
                    Else
                        LastError = ItemNotFound
                        retstr = ""
                    End If
                ElseIf QT = QueryType.Search Then
                    If qr.size > 0 Then
                        Dim outstring As StringBuilder = New StringBuilder()
                        ' The count line uses qr.size, the total the service reports. The item
                        ' lines come from the records array actually returned.
                        outstring.AppendLine("count:" & qr.size.ToString)
                        outstring.AppendLine("fields:" & LastFields)
                        For i = 0 To qr.records.Length - 1
                            Dim record As SalesForce.sObject = qr.records(i)
                            ' The first element's text starts the line unescaped; each further
                            ' element is appended after a comma.
                            Dim myline As String = record.Any(0).InnerText
                            For j = 1 To (record.Any.Length - 1)
                                ' An element with several children is a related object, such as a
                                ' contact's account. Its values are appended individually,
                                ' skipping its type and Id children.
                                If record.Any(j).ChildNodes.Count > 1 Then
                                    For k = 0 To (record.Any(j).ChildNodes.Count - 1)
                                        If Not (record.Any(j).ChildNodes(k).Name = "sf:type" Or record.Any(j).ChildNodes(k).Name = "sf:Id") Then
                                            ' Commas and CRLFs inside values are replaced by
                                            ' %COMMA% and %CRLF% so each record stays one
                                            ' comma-separated line. For example, "Smith, Jo"
                                            ' becomes "Smith%COMMA% Jo".
                                            myline = myline + "," & record.Any(j).ChildNodes(k).InnerText.Replace(",", "%COMMA%").Replace(vbCrLf, "%CRLF%")
                                        End If
                                    Next
                                Else
                                    myline = myline + "," & record.Any(j).InnerText.Replace(",", "%COMMA%").Replace(vbCrLf, "%CRLF%")
                                End If
                            Next

                            outstring.AppendLine("item" & i & ":" & myline)
                        Next
                        retstr = outstring.ToString()
                    Else
                        LastError = ItemNotFound

                        retstr = ""
                    End If

                End If
            Else
                LastError = UnknownError
                LastException = e.Error
            End If
        Catch ex As Exception
            LastError = UnknownError
            LastException = ex
            retstr = ""
        End Try
        ' The request id comes from the state array, not from the user state directly, because
        ' queries carry the whole array.
        RaiseResponse(retstr, state(0))
    End Sub


#End Region

    ''' <summary>
    ''' Receives upsertAsync results from Create, handling them like createHandle but without
    ''' re-logging in on an expired session.
    ''' </summary>
    Private Sub sf_upsertCompleted(ByVal sender As Object, ByVal e As SalesForce.upsertCompletedEventArgs) Handles sf.upsertCompleted
        Dim sa As SalesForce.UpsertResult() = Nothing
        Try
            If Not e.Error Is Nothing Then
                LastException = e.Error
                LastError = UnknownError
                RaiseResponse("", e.UserState)
                Exit Sub
            End If
            sa = e.Result

            If Not sa Is Nothing Then
                If sa(0).success Then
                    RaiseResponse(sa(0).id, e.UserState)
                Else
                    If sa(0).errors.Length > 0 Then
                        LastException = New Exception(sa(0).errors(0).message)
                        LastError = UnknownError
                    Else
                        LastException = New Exception("Unknown Failure Reason")
                        LastError = UnknownError
                    End If

                    RaiseResponse("", e.UserState)
                End If
            End If
        Catch ex As Exception
            If Not sa Is Nothing Then
                LastException = New Exception(sa(0).errors(0).message)
            Else
                LastException = ex
            End If
            LastError = UnknownError
            RaiseResponse("", e.UserState)
        End Try
    End Sub
End Class
