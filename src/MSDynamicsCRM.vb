' Connects the base CRM interface to a Microsoft Dynamics CRM server through its SOAP services. It
' turns key/value parameter bags into SDK requests, and turns the records that come back into
' delimited text. Login runs GetCrmServices on a worker thread to build the crm and meta service
' objects, and every other call needs those objects to exist first. Create, Retrieve, Find,
' Search, Update, ConvertLead and AssignChat send with ExecuteAsync and return "ASYNC", and the
' Handle functions turn the matching responses into result strings. LastRetrieved,
' LastUpdateParams and ConvertingLeadID carry state from each sending call to its handler, so each
' of them holds only one pending operation at a time.
Imports Microsoft.Crm.Sdk
Imports Microsoft.Crm.Sdk.Metadata
Imports Microsoft.Crm.SdkTypeProxy
Imports Microsoft.Crm.SdkTypeProxy.Metadata
Imports LANRATIX.CRMDiscovery
Imports Microsoft.VisualBasic
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Collections.Generic
Imports System.Net
Imports System.Text

<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class MSDynamicsCRM
    Inherits LANRATIX.CRM

    ''' <summary>
    ''' Main data service, created by GetCrmServices during Login. It is declared WithEvents so that
    ''' the completions of its ExecuteAsync calls can be received as events, each tagged with the
    ''' request id passed as user state.
    ''' </summary>
    Dim WithEvents crm As CrmService
    ''' <summary>
    ''' Metadata service, built alongside crm. Unlike crm, it is called synchronously with Execute
    ''' by GetPropertyType, DescribeEntity and ListEntities, so those calls block until the server
    ''' answers.
    ''' </summary>
    Dim meta As MetadataService
    ''' <summary>
    ''' Identity used as the owner (a systemuser) of the notes that AssignChat creates. Nothing in
    ''' AssignChat checks whether it has been filled in.
    ''' </summary>
    Dim userid As Guid
    ''' <summary>
    ''' Worker thread started by Login. It runs thread_run, so the discovery calls and ticket
    ''' requests do not block the caller.
    ''' </summary>
    Dim login_thread As System.Threading.Thread
    ''' <summary>
    ''' Connection parameters copied here by Login, because thread_run takes no arguments and reads
    ''' them from this field.
    ''' </summary>
    Dim LoginParams As CRMParams
    ''' <summary>
    ''' Lead being converted. ConvertLead sets it and HandleConvertLead reads it for the
    ''' InitializeFrom step; an empty value makes HandleConvertLead stop the chain.
    ''' </summary>
    Dim ConvertingLeadID As String
    ''' <summary>
    ''' Cache of attribute types keyed as "entity_attribute" in lower case, for example
    ''' "contact_emailaddress1". GetPropertyType fills it one whole entity at a time.
    ''' </summary>
    Dim meta_types As New Hashtable
    ''' <summary>
    ''' Tells the shared multiple-record and single-record response handlers which public call
    ''' produced the response they are reading.
    ''' </summary>
    Private Enum RetrievedFor
        Normal = 0
        Update = 1
        Find = 2
        Search = 3
    End Enum
    ''' <summary>
    ''' Set by Retrieve, Find, Search and Update just before they send. A single field serves all of
    ''' them, so a second call that sends before the first response is handled changes how that
    ''' earlier response is read.
    ''' </summary>
    Dim LastRetrieved As RetrievedFor
    ''' <summary>
    ''' Field values waiting to be written. Update stores them here, and HandleRetrieve applies them
    ''' to the freshly retrieved record and then clears the field.
    ''' </summary>
    Dim LastUpdateParams As CRMParams

    ''' <summary>
    ''' Attaches a note to an existing record. ChatParams must supply type and id of the target
    ''' record, plus subject and description; the note is created asynchronously under the caller's
    ''' RequestID.
    ''' </summary>
    Public Overrides Function AssignChat(ByVal ChatParams As LANRATIX.CRMParams) As String
        Dim annot As New Microsoft.Crm.SdkTypeProxy.annotation
        Dim TAnnot As Microsoft.Crm.SdkTypeProxy.TargetCreateAnnotation
        ' RequestID is taken out of the bag so it is not read as note data, and it is passed on as
        ' the user state of the async call.
        Dim reqid As String = ChatParams.Remove("RequestID")

        ' The id must be a GUID string: New Guid throws on anything else, and that exception is
        ' not caught here, so it reaches the caller.
        annot.objectid = New Lookup()
        annot.objectid.type = ChatParams.Item("type")
        annot.objectid.Value = New Guid(ChatParams.Item("id"))
        annot.objecttypecode = New EntityNameReference()
        annot.objecttypecode.Value = ChatParams.Item("type")

        ' The note is owned by the logged-in identity held in userid rather than by any value in
        ' ChatParams.
        annot.ownerid = New Owner
        annot.ownerid.Value = userid
        annot.ownerid.type = EntityName.systemuser.ToString

        annot.subject = ChatParams.Item("subject")
        annot.notetext = ChatParams.Item("description")

        TAnnot = New Microsoft.Crm.SdkTypeProxy.TargetCreateAnnotation()
        TAnnot.Annotation = annot


        Dim crmrq As New CreateRequest()
        crmrq.Target = TAnnot
        ' The call returns before the server answers. The new note's id arrives later in a
        ' CreateResponse, which HandleCreate reads.
        crm.ExecuteAsync(crmrq, reqid)
        Return "ASYNC"
    End Function

    ''' <summary>
    ''' Returns the id of a newly created record as a string. Because of On Error Resume Next, a
    ''' missing response or id makes it return the empty string instead of throwing.
    ''' </summary>
    Private Function HandleCreate(ByRef resp1 As Microsoft.Crm.SdkTypeProxy.CreateResponse) As String
        ' Any error on the next line is skipped, so id keeps its initial value of "".
        On Error Resume Next
        Dim id As String = ""
        id = resp1.id.ToString
        Return id
    End Function

    ''' <summary>
    ''' Creates a record of the entity named by "type" from every other key in the bag. Each key is
    ''' mapped to a CRM attribute name and its value is typed from metadata. The id of the new
    ''' record comes back later through HandleCreate; "" is returned at once if building the request
    ''' fails.
    ''' </summary>
    Public Overrides Function Create(ByVal CreateParams As LANRATIX.CRMParams) As String
        Try
            Dim myDE As New Microsoft.Crm.Sdk.DynamicEntity
            Dim reqid As String = CreateParams.Remove("RequestID")

            ' The entity name is lower-cased so that it matches the lower-case keys used by
            ' UnConvertName and the meta_types cache.
            myDE.Name = LCase(CreateParams.Remove("type"))
            myDE.Properties = New PropertyCollection()

            ' For contacts, UnConvertName maps leadsource to description. Removing it here keeps a
            ' lead source value from overwriting the contact's description.
            If myDE.Name = "contact" Then
                CreateParams.Remove("leadsource")
            End If


            Dim key As String
            Dim newkey As String
            ' Each key runs through UnConvertName, then GetPropertyType (which may make a
            ' synchronous metadata call), then CreateProperty. For example, with type contact,
            ' "Email" becomes emailaddress1 holding a string property.
            For Each key In CreateParams.KeyList
                newkey = UnConvertName(key, myDE.Name)
                ' Two caller keys can map to the same attribute, such as "email" and
                ' "emailaddress1". The later key then replaces the earlier one instead of adding a
                ' duplicate.
                If (myDE.Properties.Contains(newkey)) Then
                    myDE.Properties(newkey) = CreateProperty(GetPropertyType(newkey, myDE.Name), CreateParams.Item(key), newkey)
                Else
                    myDE.Properties.Add(CreateProperty(GetPropertyType(newkey, myDE.Name), CreateParams.Item(key), newkey))
                End If
            Next

            Dim tc As New Microsoft.Crm.SdkTypeProxy.TargetCreateDynamic()
            tc.Entity = myDE
            Dim ccm As New Microsoft.Crm.SdkTypeProxy.CreateRequest()
            ccm.Target = tc
            ' The create result is delivered later, tagged with reqid, and this method only
            ' reports "ASYNC".
            crm.ExecuteAsync(ccm, reqid)
            Return "ASYNC"
        Catch ex As SoapException
            LastException = ex
            LastError = COMCRM.CRMError.UnknownError
        Catch ex As Exception
            LastException = ex
            LastError = COMCRM.CRMError.UnknownError
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Worker body for Login. It builds the services and then sends WhoAmI asynchronously, so login
    ''' succeeds or fails through that response or through RaiseResponse.
    ''' </summary>
    Sub thread_run()
        'This function is called in a thread

        Try

            GetCrmServices(LoginParams)
            Dim who As New WhoAmIRequest
            ' WhoAmI is sent without a request id. Its reply is the first async completion after
            ' Login, and it also confirms that the ticket or credentials work.
            crm.ExecuteAsync(who)

        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            ' Any failure while building the services or sending WhoAmI is reported as a response
            ' with an empty request id and an empty result, after LastError and LastException are
            ' set.
            RaiseResponse("", "")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the connection on a background thread and returns at once. True only means the thread
    ''' was started; the actual login outcome arrives later, through WhoAmI or RaiseResponse.
    ''' </summary>
    Public Overrides Function Login(ByVal LoginParams As LANRATIX.CRMParams) As Boolean
        Try
            Me.LoginParams = LoginParams
            login_thread = New Threading.Thread(AddressOf thread_run)
            login_thread.Start()
            ' No server contact has happened yet at this point. False is returned only if creating
            ' or starting the thread throws.
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Turns a multiple-record response into text. What it produces depends on LastRetrieved: for
    ''' Find, the id of the first record; for Search, a small header-plus-rows text block. For any
    ''' other LastRetrieved value it returns the empty string.
    ''' </summary>
    Private Function HandleRetrieveMultiple(ByRef rmr As RetrieveMultipleResponse) As String
        Dim respcount As Integer = rmr.BusinessEntityCollection.BusinessEntities.Count
        Dim entity As Microsoft.Crm.Sdk.DynamicEntity
        Dim i, j As Integer
        Dim result As String = ""

        ' An empty result set is reported as ItemNotFound with no exception, for Find and Search
        ' alike.
        If respcount = 0 Then
            result = ""
            LastError = COMCRM.CRMError.ItemNotFound
            LastException = Nothing
        Else
            ' For Find, only the first match counts, and further matches are ignored.
            If LastRetrieved = RetrievedFor.Find Then

                entity = TryCast(rmr.BusinessEntityCollection.BusinessEntities(0), Microsoft.Crm.Sdk.DynamicEntity)
                ' The primary key is read from the attribute named after the entity plus "id". For
                ' example, an account record gives accountid, returned as its GUID string.
                result = TryCast(entity.Item(entity.Name & "id"), Key).Value.ToString
            ElseIf LastRetrieved = RetrievedFor.Search Then

                'hash each record's field list
                Dim st As New StringBuilder
                ' The first line carries the total number of records returned, even when fewer
                ' rows are written below.
                st.AppendLine("count:" & respcount)

                ' Used as a set: the keys collect the union of property names across the records,
                ' and the values are ignored.
                Dim hash As New Dictionary(Of String, Object)

                ' The upper bound is respcount - 1, capped at 100. For 5 records, i runs from 0 to
                ' 4; for 150 records, it runs from 0 to 100, which is 101 records.
                For i = 0 To IIf(respcount > 100, 100, respcount - 1)
                    entity = TryCast(rmr.BusinessEntityCollection.BusinessEntities(i), Microsoft.Crm.Sdk.DynamicEntity)
                    For Each s As String In FieldsToCSVString(entity).Split(",")
                        hash(s) = Nothing
                    Next

                Next
                ' The collected names become the column order that every item line below follows,
                ' in the order the dictionary's Keys yield them.
                Dim fields(hash.Keys.Count - 1) As String
                hash.Keys.CopyTo(fields, 0)

                'emit the field names
                st.AppendLine("fields:" & String.Join(",", fields))

                'emit each entity's requested fields
                For i = 0 To IIf(respcount > 100, 100, respcount - 1)
                    ' Each row is written as "itemN:" followed by comma-separated values in fields
                    ' order. Values go through TypeToString, which escapes commas and line breaks
                    ' inside strings.
                    st.Append("item" & i & ":")
                    entity = TryCast(rmr.BusinessEntityCollection.BusinessEntities(i), Microsoft.Crm.Sdk.DynamicEntity)
                    Try

                        ' The first column has no leading comma. If the record lacks that field,
                        ' nothing is written, and the next value's leading comma still keeps the
                        ' columns aligned.
                        st.Append(TypeToString(entity.Properties(fields(0))))
                    Catch ex As System.Collections.Generic.KeyNotFoundException

                    End Try
                    For j = 1 To UBound(fields)
                        Try
                            st.Append("," & TypeToString(entity.Properties(fields(j))))
                        Catch ex2 As System.Collections.Generic.KeyNotFoundException

                            ' A field the record lacks becomes an empty column, so every row has
                            ' as many columns as the fields line.
                            st.Append(",")
                        End Try

                    Next
                    st.AppendLine("")
                Next

                ' Example result: "count:2", then "fields:accountid,name", then
                ' "item0:<guid>,Acme", then "item1:<guid>,", each on its own line.
                result = st.ToString
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Handles a single-record response. For a pending Update, it applies the new values to the
    ''' fetched record and sends the update; otherwise it returns the record as name:value lines.
    ''' </summary>
    Private Function HandleRetrieve(ByVal br As RetrieveResponse) As String
        Dim entity As Microsoft.Crm.Sdk.DynamicEntity
        Dim key As String
        Dim newkey As String
        Dim result As String = ""
        ' A missing record sets ItemNotFound and returns "". In that case LastUpdateParams is not
        ' cleared.
        If br.BusinessEntity Is Nothing Then
            result = ""
            LastError = COMCRM.CRMError.ItemNotFound
        Else
            entity = DirectCast(br.BusinessEntity, Microsoft.Crm.Sdk.DynamicEntity)

            ' Update works as retrieve, then modify, then write back: the whole fetched record is
            ' sent back with the changed properties replaced.
            If LastRetrieved = RetrievedFor.Update Then
                For Each key In LastUpdateParams.KeyList
                    newkey = UnConvertName(key, entity.Name)
                    ' Any existing property is removed before the new one is added, so each key in
                    ' LastUpdateParams leaves exactly one property under its mapped name.
                    If entity.Properties.Contains(newkey) Then entity.Properties.Remove(newkey)
                    entity.Properties.Add(CreateProperty(GetPropertyType(newkey, entity.Name), LastUpdateParams.Item(key), newkey))
                Next
                Dim tcd As New Microsoft.Crm.SdkTypeProxy.TargetUpdateDynamic()
                tcd.Entity = entity
                Dim cndm As New Microsoft.Crm.SdkTypeProxy.UpdateRequest()
                cndm.Target = tcd


                ' The update is sent without a request id, so its completion carries no user state
                ' that ties it to the caller's RequestID.
                crm.ExecuteAsync(cndm)
                ' Clearing the field keeps a later plain Retrieve from reusing old update values.
                LastUpdateParams = Nothing
                Return "ASYNC"
            Else
                ' For Normal (and any other kind of retrieve), the record is returned as text by
                ' EntityToString.
                result = EntityToString(entity)
            End If
        End If
        Return result

    End Function

    ''' <summary>
    ''' Fetches one record of the given type and GUID, with all columns, asynchronously.
    ''' HandleRetrieve later formats it.
    ''' </summary>
    Public Overrides Function Retrieve(ByVal RetParams As LANRATIX.CRMParams) As String
        Try
            LastRetrieved = RetrievedFor.Normal
            Dim td As New TargetRetrieveDynamic()
            ' type and id are read but not removed from the bag. Only RequestID is taken out.
            td.EntityName = RetParams.Item("type")
            td.EntityId = New Guid(RetParams.Item("id"))
            Dim reqid As String = RetParams.Remove("RequestID")
            Dim cr As New RetrieveRequest()
            cr.Target = td
            ' All columns are requested, so EntityToString later lists every attribute the server
            ' returns for the record.
            cr.ColumnSet = New Query.AllColumns()
            cr.ReturnDynamicEntities = True
            crm.ExecuteAsync(cr, reqid)
            Return "ASYNC"
        Catch ex As Exception
            LastException = ex
            LastError = COMCRM.CRMError.UnknownError
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Does nothing; the service objects are built by Login instead.
    ''' </summary>
    Public Overrides Sub Init()

    End Sub

    ''' <summary>
    ''' Returns an empty string without contacting the server.
    ''' </summary>
    Public Overrides Function AssignWebVisit(ByVal ChatParams As LANRATIX.CRMParams) As String
        Return ""
    End Function

    ''' <summary>
    ''' Looks up records of the given type whose attributes match every remaining key. The matches
    ''' are joined with And unless "useor" is "y". HandleRetrieveMultiple returns the first match's
    ''' id, or "" with ItemNotFound when nothing matches.
    ''' </summary>
    Public Overrides Function Find(ByVal FindParams As LANRATIX.CRMParams) As String
        Try

            ' type and RequestID are removed before CreateFilter runs, so neither becomes a
            ' condition.
            Dim qry As New Query.QueryExpression(FindParams.Remove("type"))
            Dim reqid As String = FindParams.Remove("RequestID")
            LastRetrieved = RetrievedFor.Find
            ' The keys go to CreateFilter unchanged, without UnConvertName, so they must already
            ' be CRM attribute names such as emailaddress1, not email.
            qry.Criteria = CreateFilter(FindParams)

            Dim rq As New RetrieveMultipleRequest()
            rq.Query = qry
            rq.ReturnDynamicEntities = True
            crm.ExecuteAsync(rq, reqid)
            Return "ASYNC"
        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Last step of lead conversion. It takes the contact that InitializeFrom built from the lead
    ''' and creates it asynchronously under the same request id; it returns "" if sending fails.
    ''' </summary>
    Private Function HandleInitConvertLead(ByRef e As InitializeFromResponse, ByVal RequestID As String) As String
        Dim result As String = ""
        Try

            Dim TargetContact As New TargetCreateContact()
            ' The contact is created from the entity returned by the server as it is, with no
            ' fields added or changed here.
            TargetContact.Contact = e.Entity
            Dim ContactRequest As New CreateRequest()
            ContactRequest.Target = TargetContact
            crm.ExecuteAsync(ContactRequest, RequestID)
            result = "ASYNC"
        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            result = ""
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Middle step of lead conversion. It asks the server to build a contact from the lead stored
    ''' in ConvertingLeadID, which ConvertLead set. With no stored lead, it returns "" and the chain
    ''' ends.
    ''' </summary>
    Private Function HandleConvertLead(ByVal RequestID As String) As String
        ' Len treats Nothing as length 0, so an unset lead id and an empty one both stop here.
        If Len(ConvertingLeadID) > 0 Then
            ' This is the step #1.5: get the contact generated for this lead
            Dim areq As New InitializeFromRequest

            'This InitializeFrom Request will generate a contact based on the lead data
            areq.EntityMoniker = New Moniker
            ' The moniker names the source lead by its GUID, and TargetFieldType.All asks for
            ' every mappable field to be copied into the new contact.
            areq.EntityMoniker.Id = New Guid(ConvertingLeadID)
            areq.EntityMoniker.Name = "lead"
            areq.TargetEntityName = "contact"
            areq.TargetFieldType = TargetFieldType.All

            crm.ExecuteAsync(areq, RequestID)
        Else
            Return ""
        End If
        Return "ASYNC"
    End Function

    ''' <summary>
    ''' Starts converting a lead into a contact. The first step sets the lead's state to Qualified;
    ''' the InitializeFrom request and the contact creation follow in HandleConvertLead and
    ''' HandleInitConvertLead, all carrying the same request id.
    ''' </summary>
    Public Overrides Function ConvertLead(ByVal ConvertParams As LANRATIX.CRMParams) As String
        Try
            ' The lead id is kept in a field so that the later steps can use it, which means only
            ' one conversion can be in progress at a time.
            ConvertingLeadID = ConvertParams.Remove("id")
            Dim reqid As String = ConvertParams.Remove("RequestID")
            ' This is the step #0: update Lead's statecode to Qualified
            Dim ureq As New SetStateLeadRequest
            ureq.EntityId = New Guid(ConvertingLeadID)
            ureq.LeadState = LeadState.Qualified
            ureq.LeadStatus = -1

            'go!
            crm.ExecuteAsync(ureq, reqid)
            Return "ASYNC"
        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Updates a record in two trips: it first retrieves the whole record, and HandleRetrieve then
    ''' applies the stored values and sends the update. Only "ASYNC" or "" is returned here.
    ''' </summary>
    Public Overrides Function Update(ByVal UpdateParams As LANRATIX.CRMParams) As String
        Try
            ' Marking the retrieve as an Update is what makes HandleRetrieve write values instead
            ' of formatting the record.
            LastRetrieved = RetrievedFor.Update
            ' The bag is stored before RequestID, type, id and leadsource are removed below.
            ' HandleRetrieve later reads LastUpdateParams for the field keys to write.
            LastUpdateParams = UpdateParams
            Dim reqid As String = UpdateParams.Remove("RequestID")

            Dim de1 As New TargetRetrieveDynamic
            ' type and id pick the record to fetch. id must parse as a GUID, or the exception is
            ' recorded as UnknownError and "" is returned.
            de1.EntityName = UpdateParams.Remove("type")
            de1.EntityId = New Guid(UpdateParams.Remove("id"))

            ' As in Create, a contact's leadsource is dropped because UnConvertName would map it
            ' onto description.
            If de1.EntityName = "contact" Then
                UpdateParams.Remove("leadsource")
            End If


            ' All columns are fetched so that the update sends back a complete record, with only
            ' the requested properties replaced.
            Dim cr As New RetrieveRequest
            cr.Target = de1
            cr.ColumnSet = New Query.AllColumns()
            cr.ReturnDynamicEntities = True

            crm.ExecuteAsync(cr, reqid)

            Return "ASYNC"

        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' "fields" is removed first, so it never becomes a condition. Without it, default columns are used, and "value"
    ''' is matched with Like, joined by Or, against the name, email and website (plus company
    ''' for leads). For entity types other than lead, account and contact, only useor is set, so
    ''' the filter has no conditions.
    ''' </summary>
    Public Overrides Function Search(ByVal SearchParams As LANRATIX.CRMParams) As String
        Try
            Dim qry As New Query.QueryExpression
            Dim flds() As String
            ' fields is removed first, so it never becomes a condition, and it also chooses
            ' between the default filter and the caller's own conditions.
            Dim fields As String = SearchParams.Remove("fields")
            ' LastRetrieved is set before anything is sent, so HandleRetrieveMultiple builds the
            ' count, fields and item text for this response.
            LastRetrieved = RetrievedFor.Search

            Dim reqid As String = SearchParams.Remove("RequestID")
            qry.EntityName = SearchParams.Remove("type")

            ' Example: type account, no fields, value "acme". cp gets the name, email and website
            ' keys, all set to "acme", plus useor = "y".
            If fields.Length = 0 Then
                'default search fields
                Dim cp As New CRMParams
                Dim v As String = SearchParams.Item("value")

                Select Case qry.EntityName
                    Case "lead"
                        fields = "leadid,fullname,emailaddress1,websiteurl"
                        cp.Item("fullnameLIKE") = v
                        cp.Item("emailaddress1LIKE") = v
                        cp.Item("companynameLIKE") = v
                        cp.Item("websiteurlLIKE") = v
                    Case "account"
                        fields = "accountid,name,emailaddress1,websiteurl"
                        cp.Item("nameLIKE") = v
                        cp.Item("emailaddress1LIKE") = v
                        cp.Item("websiteurlLIKE") = v
                    Case "contact"
                        fields = "accountid,fullname,emailaddress1,websiteurl"
                        cp.Item("fullnameLIKE") = v
                        cp.Item("emailaddress1LIKE") = v
                        cp.Item("websiteurlLIKE") = v
                End Select
                ' useor makes CreateFilter join the default conditions with Or, so a match on any
                ' one of the listed fields is enough.
                cp.Item("useor") = "y"
                qry.Criteria = CreateFilter(cp)
            Else
                ' With fields given, every key still left in SearchParams becomes a condition,
                ' under its key as given, and the conditions are joined with And unless useor is
                ' "y".
                qry.Criteria = CreateFilter(SearchParams)
            End If

            flds = fields.Split(",")

            For i As Integer = 0 To flds.Length - 1
                flds(i) = UnConvertName(flds(i), qry.EntityName)
            Next
            ' All columns are requested, so the fields line of the result comes from whatever
            ' properties each returned record carries.
            qry.ColumnSet = New Query.AllColumns

            Dim rq As New RetrieveMultipleRequest()
            rq.Query = qry
            rq.ReturnDynamicEntities = True
            crm.ExecuteAsync(rq, reqid)

            Return "ASYNC"
        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds both the crm and meta services from the login bag. An empty username uses the Windows
    ''' identity of the process; otherwise a ticket is obtained from the discovery service. Errors
    ''' are not caught here and surface in thread_run.
    ''' </summary>
    Private Overloads _
    Sub GetCrmServices(ByRef auth As LANRATIX.CRMParams)
        ' We're using the Discovery web service to retrieve organization information (endpoints).

        If auth.Item("username").Length = 0 Then
            'Trusted creds
            crm = GetCrmService(auth("url"), auth.Item("organization"))
            meta = GetMetadataService(auth("url"), auth.Item("organization"))


        Else
            ' The discovery endpoint is built on the host of the given url, and the url's own path
            ' is replaced.
            Dim serviceDiscovery As CrmDiscoveryService = New CrmDiscoveryService()
            Dim uriDiscovery As New UriBuilder(auth.Item("url"))
            uriDiscovery.Path = "//MSCRMServices//2007//SPLA//CrmDiscoveryService.asmx"
            serviceDiscovery.Url = uriDiscovery.ToString()

            Dim requestOrganization As RetrieveOrganizationsRequest = New RetrieveOrganizationsRequest()
            requestOrganization.UserId = auth.Item("domain") & "\" & auth.Item("username")
            requestOrganization.Password = auth.Item("password")

            Dim responseOrganization As RetrieveOrganizationsResponse = DirectCast(serviceDiscovery.Execute(requestOrganization), RetrieveOrganizationsResponse)

            ' The organization name is compared without regard to case. If no organization
            ' matches, crm and meta keep their earlier values, so on a first login crm stays
            ' Nothing and the WhoAmI in thread_run throws and is reported.
            For Each orgDetail As OrganizationDetail In responseOrganization.OrganizationDetails
                If orgDetail.OrganizationName.ToLower() = auth.Item("organization").ToLower() Then
                    Dim requestCrmTicket As RetrieveCrmTicketRequest = New RetrieveCrmTicketRequest()
                    requestCrmTicket.OrganizationName = orgDetail.OrganizationName
                    requestCrmTicket.UserId = auth.Item("domain") & "\" & auth.Item("username")
                    requestCrmTicket.Password = auth.Item("password")
                    'Execute the Organization Request

                    Dim responseCrmTicket As RetrieveCrmTicketResponse = DirectCast(serviceDiscovery.Execute(requestCrmTicket), RetrieveCrmTicketResponse)

                    ' Create an Authentication Token using the CRM Ticket
                    Dim authToken As CrmAuthenticationToken = New CrmAuthenticationToken()
                    authToken.AuthenticationType = 2
                    ' The token carries the organization name and the ticket just issued, and both
                    ' services below share this one token object.
                    authToken.OrganizationName = requestCrmTicket.OrganizationName
                    authToken.CrmTicket = responseCrmTicket.CrmTicket

                    ' A non-empty impersonate value must be a GUID; it makes the calls run as that
                    ' user. In this method it is applied only on the ticket path, not on the
                    ' trusted path above.
                    If auth.Item("impersonate").Length > 0 Then
                        authToken.CallerId = New Guid(auth.Item("impersonate"))
                    End If

                    Dim service As New CrmService()
                    service.CrmAuthenticationTokenValue = authToken
                    service.Url = orgDetail.CrmServiceUrl
                    Dim metadat As New MetadataService()
                    metadat.CrmAuthenticationTokenValue = authToken
                    metadat.Url = orgDetail.CrmMetadataServiceUrl
                    ' crm and meta are assigned inside the loop, so if several organizations
                    ' matched, the last one's endpoints would win.
                    crm = service
                    meta = metadat
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns a data service for the login bag, or Nothing when discovery fails or no organization
    ''' name matches. Unlike GetCrmServices, it also applies impersonate on the trusted path.
    ''' </summary>
    Private Overloads Function GetCrmService(ByRef auth As LANRATIX.CRMParams) As Microsoft.Crm.SdkTypeProxy.CrmService
        Dim result As Microsoft.Crm.SdkTypeProxy.CrmService = Nothing
        ' An empty username selects integrated Windows authentication through the url and
        ' organization overload.
        If auth.Item("username").Length = 0 Then
            result = GetCrmService(auth.Item("url"), auth.Item("organization"))
            If auth.Item("impersonate").Length > 0 Then
                ' The CallerId is set on the token that the url overload attached to the service.
                result.CrmAuthenticationTokenValue.CallerId = New Guid(auth.Item("impersonate"))
            End If

        Else

            ' Any SOAP fault or other exception from discovery leads to Nothing instead of an
            ' exception.
            Try

                ' We're using the Discovery web service to retrieve organization information (endpoints).
                Dim serviceDiscovery As CrmDiscoveryService = New CrmDiscoveryService()
                Dim uriDiscovery As New UriBuilder(auth.Item("url"))

                uriDiscovery.Path = "//MSCRMServices//2007//SPLA//CrmDiscoveryService.asmx"

                serviceDiscovery.Url = uriDiscovery.ToString()

                ' First, we find the list of organizations the user belongs to that contains the organization
                ' with the name that we are interested in. This is done using the Organization Request.
                Dim requestOrganization As RetrieveOrganizationsRequest = New RetrieveOrganizationsRequest()
                requestOrganization.UserId = auth.Item("domain") & "\" & auth.Item("username")
                requestOrganization.Password = auth.Item("password")
                'Execute the Organization Request

                Dim responseOrganization As RetrieveOrganizationsResponse = DirectCast(serviceDiscovery.Execute(requestOrganization), RetrieveOrganizationsResponse)
                Dim orgDetail As OrganizationDetail

                ' Loop through each organization detail collection in the Collection of organization detail
                ' collections. This loop is used to filter for the organization in which we are interested
                ' so that a web service object can be created for it.
                For Each orgDetail In responseOrganization.OrganizationDetails

                    ' Check to see if the organization in the collection of organizations is the one that
                    ' we want. We want to filter on org friendly-name. To do that, we look in the collection 
                    ' of organization endpoints for this organization. We are looking for the first Guid in 
                    ' the endpoint collection.

                    ' Notice we are lowering the case of both the key value that we are seeking and 
                    ' key value for this item in the collection. This is so that the potential error caused by
                    ' a case sensitive compare is minimized

                    If orgDetail.OrganizationName.ToLower() = auth.Item("organization").ToLower() Then

                        Dim requestCrmTicket As RetrieveCrmTicketRequest = New RetrieveCrmTicketRequest()

                        requestCrmTicket.OrganizationName = orgDetail.OrganizationName
                        requestCrmTicket.UserId = auth.Item("domain") & "\" & auth.Item("username")
                        requestCrmTicket.Password = auth.Item("password")

                        'Execute the Organization Request
                        Dim responseCrmTicket As RetrieveCrmTicketResponse = DirectCast(serviceDiscovery.Execute(requestCrmTicket), RetrieveCrmTicketResponse)

                        ' Create an Authentication Token using the CRM Ticket
                        Dim authToken As CrmAuthenticationToken = New CrmAuthenticationToken()
                        authToken.AuthenticationType = 2
                        authToken.OrganizationName = requestCrmTicket.OrganizationName
                        authToken.CrmTicket = responseCrmTicket.CrmTicket

                        If auth.Item("impersonate").Length > 0 Then
                            authToken.CallerId = New Guid(auth.Item("impersonate"))
                        End If

                        Dim service As New CrmService()
                        service.CrmAuthenticationTokenValue = authToken
                        service.Url = orgDetail.CrmServiceUrl
                        ' The first matching organization wins, and the loop stops here.
                        result = service
                        Return result
                    End If
                Next
            Catch ex2 As SoapException
                ' Callers must check for Nothing, because a failed discovery returns the same
                ' value as no match.
                Return Nothing

            Catch ex3 As Exception
                Return Nothing
            End Try

        End If
        Return result
    End Function


    ''' <summary>
    ''' Uses no server url, so the service keeps the default Url of its proxy class.
    ''' </summary>
    Private Overloads Function GetCrmService(ByVal organizationName As String) As Microsoft.Crm.SdkTypeProxy.CrmService

        Return GetCrmService(Nothing, organizationName)

    End Function


    ''' <summary>
    ''' Builds a data service that uses the Windows identity of the process and a token holding only
    ''' the organization name. A Nothing or empty url leaves the proxy's default Url in place.
    ''' </summary>
    Private Overloads Function GetCrmService(ByVal crmServerUrl As String, ByVal organizationName As String) As Microsoft.Crm.SdkTypeProxy.CrmService
        ' Create an Authentication Token using the organization name.
        Dim authToken As Microsoft.Crm.Sdk.CrmAuthenticationToken = New Microsoft.Crm.Sdk.CrmAuthenticationToken()
        authToken.OrganizationName = organizationName

        Dim service As Microsoft.Crm.SdkTypeProxy.CrmService = New Microsoft.Crm.SdkTypeProxy.CrmService()
        ' AndAlso stops before Length is read, so a Nothing url does not throw.
        If Not (crmServerUrl Is Nothing) AndAlso (crmServerUrl.Length > 0) Then
            Dim uri As New UriBuilder(crmServerUrl)
            ' UriBuilder keeps the scheme, host and port of the given url and replaces only its
            ' path.
            uri.Path = "//MSCRMServices//2007//CrmService.asmx"
            service.Url = uri.Uri.ToString()
        End If
        ' DefaultCredentials sends the credentials of the account the process runs under.
        service.Credentials = System.Net.CredentialCache.DefaultCredentials

        ' Set Crm Authentication Properties
        service.CrmAuthenticationTokenValue = authToken

        Return service
    End Function
    ''' <summary>
    ''' Metadata counterpart of the GetCrmService bag overload. It returns Nothing on failure or
    ''' when no organization matches, and its token carries no CallerId.
    ''' </summary>
    Private Overloads Function GetMetadataService(ByRef auth As CRMParams) As Microsoft.Crm.SdkTypeProxy.Metadata.MetadataService
        ' An empty username goes straight to the trusted url overload, just as the data service
        ' does.
        If auth.Item("username") = "" Then
            Return GetMetadataService(auth("url"), auth.Item("organization"))
        End If
        Dim result As Microsoft.Crm.SdkTypeProxy.Metadata.MetadataService = Nothing
        Try

            ' We're using the Discovery web service to retrieve organization information (endpoints).
            Dim serviceDiscovery As CrmDiscoveryService = New CrmDiscoveryService()
            Dim uriDiscovery As New UriBuilder(auth.Item("url"))

            uriDiscovery.Path = "//MSCRMServices//2007//SPLA//CrmDiscoveryService.asmx"

            serviceDiscovery.Url = uriDiscovery.ToString()

            ' First, we find the list of organizations the user belongs to that contains the organization
            ' with the name that we are interested in. This is done using the Organization Request.
            Dim requestOrganization As RetrieveOrganizationsRequest = New RetrieveOrganizationsRequest()
            requestOrganization.UserId = auth.Item("domain") & "\" & auth.Item("username")
            requestOrganization.Password = auth.Item("password")
            'Execute the Organization Request
            Dim responseOrganization As RetrieveOrganizationsResponse = DirectCast(serviceDiscovery.Execute(requestOrganization), RetrieveOrganizationsResponse)

            Dim orgDetail As OrganizationDetail

            ' Loop through each organization detail collection in the Collection of organization detail
            ' collections. This loop is used to filter for the organization in which we are interested
            ' so that a web service object can be created for it.
            For Each orgDetail In responseOrganization.OrganizationDetails

                ' Check to see if the organization in the collection of organizations is the one that
                ' we want. We want to filter on org friendly-name. To do that, we look in the collection 
                ' of organization endpoints for this organization. We are looking for the first Guid in 
                ' the endpoint collection.

                ' Notice we are lowering the case of both the key value that we are seeking and 
                ' key value for this item in the collection. This is so that the potential error caused by
                ' a case sensitive compare is minimized
                If orgDetail.OrganizationName.ToLower() = auth.Item("organization").ToLower() Then

                    Dim requestCrmTicket As RetrieveCrmTicketRequest = New RetrieveCrmTicketRequest()

                    requestCrmTicket.OrganizationName = orgDetail.OrganizationName
                    requestCrmTicket.UserId = auth.Item("domain") & "\" & auth.Item("username")
                    requestCrmTicket.Password = auth.Item("password")

                    'Execute the Organization Request
                    Dim responseCrmTicket As RetrieveCrmTicketResponse = DirectCast(serviceDiscovery.Execute(requestCrmTicket), RetrieveCrmTicketResponse)

                    ' Create an Authentication Token using the CRM Ticket
                    Dim authToken As CrmAuthenticationToken = New CrmAuthenticationToken()
                    authToken.AuthenticationType = 2
                    authToken.OrganizationName = requestCrmTicket.OrganizationName
                    authToken.CrmTicket = responseCrmTicket.CrmTicket
                    ' The metadata service gets its own token from the ticket, and impersonate is
                    ' not read on this path.
                    Dim service As New Microsoft.Crm.SdkTypeProxy.Metadata.MetadataService()
                    service.CrmAuthenticationTokenValue = authToken
                    service.Url = orgDetail.CrmMetadataServiceUrl
                    result = service
                    Return result
                End If
            Next

        Catch ex2 As SoapException
            ' Discovery and ticket errors of any kind give Nothing.
            Return Nothing

        Catch ex3 As Exception
            Return Nothing
        End Try

        ' Reached when discovery succeeds but no organization name matches.
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a metadata service for the Windows identity of the process. The url handling is the
    ''' same as in the data-service overload, but it points at the metadata path.
    ''' </summary>
    Private Overloads Function GetMetadataService(ByVal crmServerUrl As String, ByVal organizationName As String) As Microsoft.Crm.SdkTypeProxy.Metadata.MetadataService
        ' Create an Authentication Token using the organization name.
        Dim authToken As Microsoft.Crm.Sdk.CrmAuthenticationToken = New Microsoft.Crm.Sdk.CrmAuthenticationToken()
        authToken.OrganizationName = organizationName

        Dim service As Microsoft.Crm.SdkTypeProxy.Metadata.MetadataService = New Microsoft.Crm.SdkTypeProxy.Metadata.MetadataService()
        If Not (crmServerUrl Is Nothing) AndAlso (crmServerUrl.Length > 0) Then
            Dim uri As New UriBuilder(crmServerUrl)
            uri.Path = "//MSCRMServices//2007//MetadataService.asmx"
            service.Url = uri.Uri.ToString()
        End If
        service.Credentials = System.Net.CredentialCache.DefaultCredentials

        ' Set Crm Authentication Properties
        service.CrmAuthenticationTokenValue = authToken

        Return service
    End Function
    ''' <summary>
    ''' Wraps one text in a CrmLabel holding a single localized label for the given language code.
    ''' </summary>
    Private Function CreateSingleLabel(ByVal label As String, ByVal langCode As Integer) As CrmLabel
        Dim langCodeValue As CrmNumber = New CrmNumber()
        langCodeValue.Value = langCode

        Dim loclabel As LocLabel = New LocLabel()
        loclabel.LanguageCode = langCodeValue
        loclabel.Label = label

        Dim retLabel As CrmLabel = New CrmLabel()
        retLabel.LocLabels = New LocLabel() {loclabel}

        Return retLabel
    End Function

    ''' <summary>
    ''' Lists a record's property names joined by commas, in the order the collection yields them.
    ''' TrimEnd drops the trailing separator.
    ''' </summary>
    Private Function FieldsToCSVString(ByVal entity As Microsoft.Crm.Sdk.DynamicEntity) As String
        Dim s As New StringBuilder
        For Each p As Microsoft.Crm.Sdk.Property In entity.Properties
            s.Append(p.Name & ",")
        Next
        Return s.ToString.TrimEnd(",")
    End Function

    ''' <summary>
    ''' Formats whatever the property collection's indexer returns for one field. That can be a
    ''' plain string, a raw SDK value such as CrmNumber or Lookup, or a property wrapper, so each
    ''' kind is tried in turn and the first match wins.
    ''' </summary>
    Private Function TypeToString(ByVal pr As Object) As String
        If TypeOf (pr) Is String Then
            Dim z As String
            z = CStr(pr)
            ' Line breaks and commas inside text are replaced by markers, so one value cannot
            ' split a CSV column or an item line.
            Return z.Replace(vbCrLf, "%CRLF%").Replace(",", "%COMMA%")
        End If

        If TypeOf (pr) Is CrmNumberProperty Then
            Dim z As CrmNumberProperty = DirectCast(pr, CrmNumberProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmBooleanProperty Then
            Dim z As CrmBooleanProperty = DirectCast(pr, CrmBooleanProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is PicklistProperty Then
            Dim z As PicklistProperty = DirectCast(pr, PicklistProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is LookupProperty Then
            Dim z As LookupProperty = DirectCast(pr, LookupProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is StateProperty Then
            Dim z As StateProperty = DirectCast(pr, StateProperty)
            ' State values are already text and are returned as they are.
            Return z.Value
        End If
        If TypeOf (pr) Is StatusProperty Then
            Dim z As StatusProperty = DirectCast(pr, StatusProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmDecimalProperty Then
            Dim z As CrmDecimalProperty = DirectCast(pr, CrmDecimalProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmFloatProperty Then
            Dim z As CrmFloatProperty = DirectCast(pr, CrmFloatProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmMoneyProperty Then
            Dim z As CrmMoneyProperty = DirectCast(pr, CrmMoneyProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmDateTimeProperty Then
            Dim z As CrmDateTimeProperty = DirectCast(pr, CrmDateTimeProperty)
            ' The date-time value is returned as the SDK's string form, without reformatting.
            Return z.Value.Value
        End If

        If TypeOf (pr) Is OwnerProperty Then
            Dim z As OwnerProperty = DirectCast(pr, OwnerProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is KeyProperty Then
            Dim z As KeyProperty = DirectCast(pr, KeyProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CustomerProperty Then
            Dim z As CustomerProperty = DirectCast(pr, CustomerProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is UniqueIdentifierProperty Then
            Dim z As UniqueIdentifierProperty = DirectCast(pr, UniqueIdentifierProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is OwnerProperty Then
            Dim z As OwnerProperty = DirectCast(pr, OwnerProperty)
            Return z.Value.Value.ToString
        End If

        ' From here on come the raw value types, which only need .Value; the earlier checks are
        ' for property wrappers, which need .Value.Value.
        If TypeOf (pr) Is CrmNumber Then
            Dim z As CrmNumber = DirectCast(pr, CrmNumber)
            Return z.Value.ToString
        End If

        If TypeOf (pr) Is CrmBoolean Then
            Dim z As CrmBoolean = DirectCast(pr, CrmBoolean)
            Return z.Value.ToString
        End If


        If TypeOf (pr) Is Picklist Then
            Dim z As Picklist = DirectCast(pr, Picklist)
            Return z.Value.ToString
        End If


        If TypeOf (pr) Is LookupProperty Then
            Dim z As Lookup = DirectCast(pr, Lookup)
            Return z.Value.ToString
        End If


        If TypeOf (pr) Is Status Then
            Dim z As Status = DirectCast(pr, Status)
            Return z.Value.ToString
        End If

        If TypeOf (pr) Is CrmDecimal Then
            Dim z As CrmDecimal = DirectCast(pr, CrmDecimal)
            Return z.Value.ToString
        End If

        If TypeOf (pr) Is CrmFloat Then
            Dim z As CrmFloat = DirectCast(pr, CrmFloat)
            Return z.Value.ToString
        End If

        If TypeOf (pr) Is CrmMoney Then
            Dim z As CrmMoney = DirectCast(pr, CrmMoney)
            Return z.Value.ToString
        End If

        If TypeOf (pr) Is CrmDateTime Then
            Dim z As CrmDateTime = DirectCast(pr, CrmDateTime)
            Return z.Value
        End If


        If TypeOf (pr) Is Owner Then
            Dim z As Owner = DirectCast(pr, Owner)
            Return z.Value.ToString
        End If

        If TypeOf (pr) Is Key Then
            Dim z As Key = DirectCast(pr, Key)
            Return z.Value.ToString
        End If

        If TypeOf (pr) Is Customer Then
            Dim z As Customer = DirectCast(pr, Customer)
            Return z.Value.ToString
        End If


        If TypeOf (pr) Is UniqueIdentifier Then
            Dim z As UniqueIdentifier = DirectCast(pr, UniqueIdentifier)
            Return z.Value.ToString
        End If


        If TypeOf (pr) Is Owner Then
            Dim z As Owner = DirectCast(pr, Owner)
            Return z.Value.ToString
        End If

        ' A raw Lookup keeps its entity type, written as "type|guid", for example
        ' "account|<guid>".
        If TypeOf (pr) Is Lookup Then
            Dim z As Lookup = DirectCast(pr, Lookup)
            Return z.type & "|" & z.Value.ToString
        End If

        ' Any other value type is written as a marker holding its .NET type name, so the row still
        ' has a column for that field.
        Return "Unknown Type " & pr.GetType.ToString
    End Function

    ''' <summary>
    ''' Formats one typed property wrapper as a string, with the same per-type rules and the same
    ''' comma and line-break escaping as TypeToString.
    ''' </summary>
    Private Function PropertyToString(ByVal pr As Microsoft.Crm.Sdk.Property) As String
        If TypeOf (pr) Is StringProperty Then
            Dim z As StringProperty
            z = DirectCast(pr, StringProperty)
            ' Escaping commas and line breaks keeps the string usable as a single CSV field.
            Return z.Value.Replace(vbCrLf, "%CRLF%").Replace(",", "%COMMA%")
        End If

        If TypeOf (pr) Is CrmNumberProperty Then
            Dim z As CrmNumberProperty = DirectCast(pr, CrmNumberProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmBooleanProperty Then
            Dim z As CrmBooleanProperty = DirectCast(pr, CrmBooleanProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is PicklistProperty Then
            Dim z As PicklistProperty = DirectCast(pr, PicklistProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is LookupProperty Then
            Dim z As LookupProperty = DirectCast(pr, LookupProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is StateProperty Then
            Dim z As StateProperty = DirectCast(pr, StateProperty)
            Return z.Value
        End If
        If TypeOf (pr) Is StatusProperty Then
            Dim z As StatusProperty = DirectCast(pr, StatusProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmDecimalProperty Then
            Dim z As CrmDecimalProperty = DirectCast(pr, CrmDecimalProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmFloatProperty Then
            Dim z As CrmFloatProperty = DirectCast(pr, CrmFloatProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmMoneyProperty Then
            Dim z As CrmMoneyProperty = DirectCast(pr, CrmMoneyProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CrmDateTimeProperty Then
            Dim z As CrmDateTimeProperty = DirectCast(pr, CrmDateTimeProperty)
            Return z.Value.Value
        End If

        If TypeOf (pr) Is OwnerProperty Then
            Dim z As OwnerProperty = DirectCast(pr, OwnerProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is KeyProperty Then
            Dim z As KeyProperty = DirectCast(pr, KeyProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is CustomerProperty Then
            Dim z As CustomerProperty = DirectCast(pr, CustomerProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is UniqueIdentifierProperty Then
            Dim z As UniqueIdentifierProperty = DirectCast(pr, UniqueIdentifierProperty)
            Return z.Value.Value.ToString
        End If

        If TypeOf (pr) Is OwnerProperty Then
            Dim z As OwnerProperty = DirectCast(pr, OwnerProperty)
            Return z.Value.Value.ToString
        End If

        Return "Unknown Type " & pr.GetType.ToString

    End Function
    ''' <summary>
    ''' Writes all of a record's property values as one comma-separated line, in collection order
    ''' and without names. String values are escaped as in TypeToString.
    ''' </summary>
    Private Function EntityToCSVString(ByVal entity As Microsoft.Crm.Sdk.DynamicEntity) As String

        Dim s As New StringBuilder
        For Each p As Microsoft.Crm.Sdk.Property In entity.Properties

            If TypeOf (p) Is StringProperty Then
                Dim z As StringProperty
                z = DirectCast(p, StringProperty)
                s.Append(z.Value.Replace(vbCrLf, "%CRLF%").Replace(",", "%COMMA%"))
            ElseIf TypeOf (p) Is CrmNumberProperty Then
                Dim z As CrmNumberProperty = DirectCast(p, CrmNumberProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmBooleanProperty Then
                Dim z As CrmBooleanProperty = DirectCast(p, CrmBooleanProperty)
                s.Append(z.Value.Value.ToString)

            ElseIf TypeOf (p) Is PicklistProperty Then
                Dim z As PicklistProperty = DirectCast(p, PicklistProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is LookupProperty Then
                Dim z As LookupProperty = DirectCast(p, LookupProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is StateProperty Then
                Dim z As StateProperty = DirectCast(p, StateProperty)
                s.Append(z.Value)
            ElseIf TypeOf (p) Is StatusProperty Then
                Dim z As StatusProperty = DirectCast(p, StatusProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmDecimalProperty Then
                Dim z As CrmDecimalProperty = DirectCast(p, CrmDecimalProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmFloatProperty Then
                Dim z As CrmFloatProperty = DirectCast(p, CrmFloatProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmMoneyProperty Then
                Dim z As CrmMoneyProperty = DirectCast(p, CrmMoneyProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmDateTimeProperty Then
                Dim z As CrmDateTimeProperty = DirectCast(p, CrmDateTimeProperty)
                s.Append(z.Value.Value)
            ElseIf TypeOf (p) Is OwnerProperty Then
                Dim z As OwnerProperty = DirectCast(p, OwnerProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is KeyProperty Then
                Dim z As KeyProperty = DirectCast(p, KeyProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CustomerProperty Then
                Dim z As CustomerProperty = DirectCast(p, CustomerProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is UniqueIdentifierProperty Then
                Dim z As UniqueIdentifierProperty = DirectCast(p, UniqueIdentifierProperty)
                s.Append(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is OwnerProperty Then
                Dim z As OwnerProperty = DirectCast(p, OwnerProperty)
                s.Append(z.Value.Value.ToString)
            Else
                s.Append("Unknown Type " & p.GetType.ToString)
            End If
            s.Append(",")
        Next
        ' Every value is followed by a comma, and TrimEnd then removes the trailing comma or
        ' commas.
        Return s.ToString.TrimEnd(",")

    End Function

    ''' <summary>
    ''' Writes a record as one "name:value" line per property, with each attribute name turned back
    ''' into the caller's name by ConvertName. HandleRetrieve returns this for a normal Retrieve.
    ''' </summary>
    Private Function EntityToString(ByVal entity As Microsoft.Crm.Sdk.DynamicEntity) As String
        Dim s As New StringBuilder
        For Each p As Microsoft.Crm.Sdk.Property In entity.Properties

            ' Example: emailaddress1 on a contact is written as "email:", and parentcustomerid is
            ' written as "accountid:".
            s.Append(ConvertName(p.Name, entity.Name))

            s.Append(":")


            If TypeOf (p) Is StringProperty Then
                Dim z As StringProperty
                z = DirectCast(p, StringProperty)
                ' Only line breaks are escaped here, since values are split by line and not by
                ' comma.
                s.AppendLine(z.Value.Replace(vbCrLf, "%CRLF%"))
            ElseIf TypeOf (p) Is CrmNumberProperty Then
                Dim z As CrmNumberProperty = DirectCast(p, CrmNumberProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmBooleanProperty Then
                Dim z As CrmBooleanProperty = DirectCast(p, CrmBooleanProperty)
                s.AppendLine(z.Value.Value.ToString)

            ElseIf TypeOf (p) Is PicklistProperty Then
                Dim z As PicklistProperty = DirectCast(p, PicklistProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is LookupProperty Then
                Dim z As LookupProperty = DirectCast(p, LookupProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is StateProperty Then
                Dim z As StateProperty = DirectCast(p, StateProperty)
                s.AppendLine(z.Value)
            ElseIf TypeOf (p) Is StatusProperty Then
                Dim z As StatusProperty = DirectCast(p, StatusProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmDecimalProperty Then
                Dim z As CrmDecimalProperty = DirectCast(p, CrmDecimalProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmFloatProperty Then
                Dim z As CrmFloatProperty = DirectCast(p, CrmFloatProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmMoneyProperty Then
                Dim z As CrmMoneyProperty = DirectCast(p, CrmMoneyProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CrmDateTimeProperty Then
                Dim z As CrmDateTimeProperty = DirectCast(p, CrmDateTimeProperty)
                s.AppendLine(z.Value.Value)
            ElseIf TypeOf (p) Is OwnerProperty Then
                Dim z As OwnerProperty = DirectCast(p, OwnerProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is KeyProperty Then
                Dim z As KeyProperty = DirectCast(p, KeyProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is CustomerProperty Then
                Dim z As CustomerProperty = DirectCast(p, CustomerProperty)
                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is UniqueIdentifierProperty Then
                Dim z As UniqueIdentifierProperty = DirectCast(p, UniqueIdentifierProperty)

                s.AppendLine(z.Value.Value.ToString)
            ElseIf TypeOf (p) Is OwnerProperty Then
                Dim z As OwnerProperty = DirectCast(p, OwnerProperty)
                s.AppendLine(z.Value.Value.ToString)
            Else
                s.AppendLine("Unknown Type " & p.GetType.ToString)
            End If

        Next

        Return s.ToString

    End Function

    ''' <summary>
    ''' Maps a caller's field name to a CRM attribute name, first for all entity types and then for
    ''' the given type. Names with no mapping come back lower-cased and otherwise unchanged.
    ''' </summary>
    Private Function UnConvertName(ByVal name As String, ByVal typename As String) As Object
        'Do some conversion between known name diffs

        name = LCase(name)
        ' Both inputs are lower-cased, so "Email" and "EMAIL" map the same way.
        typename = LCase(typename)

        'for all types
        Select Case LCase(name)
            ' The shared names win over the type-specific ones. For example, "BillingCity" and
            ' "MailingCity" both become address1_city, and "ShippingCity" becomes address2_city.
            Case "email" : Return "emailaddress1"
            Case "website" : Return "websiteurl"
            Case "telephone", "phone" : Return "telephone1"
            Case "country", "billingcountry", "mailingcountry" : Return "address1_country"
            Case "city", "billingcity", "mailingcity" : Return "address1_city"
            Case "street", "billingstreet", "mailingstreet" : Return "address1_line1"
            Case "postalcode", "billingpostalcode", "mailingpostalcode" : Return "address1_postalcode"
            Case "shippingcountry" : Return "address2_country"
            Case "shippingcity" : Return "address2_city"
            Case "shippingstreet" : Return "address2_line1"
            Case "shippingpostalcode" : Return "address2_postalcode"

        End Select
        ' Per-type names are reached only when the shared list had no match.
        Select Case LCase(typename)
            Case "account" 'in Sugar this is the company name on Account entity
                ' For an account, "company" becomes name, and it is returned through the final
                ' line.
                If name = "company" Then name = "name"
            Case "contact"
                ' For a contact, "name" becomes fullname and "accountid" becomes parentcustomerid.
                If name = "name" Then Return "fullname"
                If name = "accountid" Then Return "parentcustomerid"
                If name = "leadsource" Then Return "description"
            Case "lead"
                If name = "company" Then Return "companyname"
                If name = "name" Then Return "fullname"
                If name = "leadsource" Then Return "subject"
            Case "task"
                If name = "comments" Then Return "description"
        End Select
        ' Example: "Description" on any type comes back as "description".
        Return name
    End Function



    ''' <summary>
    ''' Maps a CRM attribute name back to the caller's name for EntityToString output. It covers
    ''' fewer names than UnConvertName, so address1_line1, for example, comes back unchanged.
    ''' </summary>
    Private Function ConvertName(ByVal name As String, ByVal typename As String) As String
        'Do some conversion between known name diffs

        name = LCase(name)
        typename = LCase(typename)

        'for all types
        Select Case LCase(name)
            ' fullname becomes name for every entity type, which reverses the contact and lead
            ' mapping in UnConvertName.
            Case "emailaddress1" : Return "email"
            Case "websiteurl" : Return "website"
            Case "telephone1" : Return "telephone"
            Case "address1_country" : Return "country"
            Case "address1_city" : Return "city"
            Case "fullname" : Return "name"
        End Select
        ' Only contact and lead have their own reverse names; an account's attributes pass through
        ' with the shared mapping only.
        Select Case LCase(typename)
            Case "account"
            Case "contact"
                If name = "parentcustomerid" Then
                    Return "accountid"
                End If
            Case "lead"
                If name = "companyname" Then Return "company"

        End Select


        Return name
    End Function

    'Code to detect in Metadata what the input field should be
    Private Function GetPropertyType(ByVal name As String, ByVal typename As String) As CrmAttributeType
        ' Lower-casing here matches the key format used when the cache is filled below.
        typename = typename.ToLower
        name = name.ToLower
        ' On a cache miss, every attribute of the entity is loaded in one synchronous metadata
        ' call. Later lookups of its attributes are then answered from meta_types without a
        ' server call; a name the entity lacks loads it again, over the cached entries.
        If Not (meta_types.Contains(typename & "_" & name)) Then
            'load metadata for entity type and cache it
            Dim req As New RetrieveEntityRequest
            ' RetrieveAsIfPublished returns attribute definitions that have not been published
            ' yet, as well as published ones.
            req.RetrieveAsIfPublished = True
            req.LogicalName = typename
            req.EntityItems = EntityItems.IncludeAttributes
            ' TryCast yields Nothing for a response of another type, and in that case nothing is
            ' cached.
            Dim resp As RetrieveEntityResponse = TryCast(meta.Execute(req), RetrieveEntityResponse)

            If Not resp Is Nothing Then
                Dim md As AttributeMetadata
                For Each md In resp.EntityMetadata.Attributes
                    meta_types(typename & "_" & md.LogicalName.ToLower) = md.AttributeType
                Next
            End If
        End If

        ' A Hashtable gives Nothing for an absent key, so a name the entity does not have returns
        ' Nothing instead of throwing.
        Return meta_types.Item(typename & "_" & name)

    End Function

    ''' <summary>
    ''' Turns a parameter bag into a filter with one condition per key. Keys ending in "like" become
    ''' wildcard Like matches, and all other keys become Equal matches.
    ''' </summary>
    Private Function CreateFilter(ByRef filt As LANRATIX.CRMParams) As Query.FilterExpression
        Dim fe As New Query.FilterExpression
        Dim key, val As String
        Dim co As Query.ConditionOperator
        ' Removing useor keeps it from becoming a condition. Any value other than "y", including a
        ' missing key, gives And.
        If filt.Remove("useor") = "y" Then
            fe.FilterOperator = Query.LogicalOperator.Or
        Else
            fe.FilterOperator = Query.LogicalOperator.And
        End If
        For Each key In filt.KeyList
            Dim k As String = ""

            val = filt.Item(key)

            ' Example: "namelike" = "acme" becomes the condition name Like "%acme%".
            If key.EndsWith("like") Then
                k = key.Replace("like", "")
                co = Query.ConditionOperator.Like
                ' The value is wrapped in % on both sides, so it matches anywhere inside the
                ' field.
                val = "%" & val & "%"
            Else
                k = key
                co = Query.ConditionOperator.Equal
            End If
            fe.AddCondition(k, co, val)
        Next
        Return fe
    End Function
    ''' <summary>
    ''' Builds a typed SDK property from a string value according to its attribute type. Numbers
    ''' that fail to parse become 0, an unparsable date becomes the current time, and unsupported
    ''' types give Nothing.
    ''' </summary>
    Private Function CreateProperty(ByVal crmtype As CrmAttributeType, _
                                    ByVal val As String, _
                                    ByVal name As String) As Microsoft.Crm.Sdk.Property
        Dim decimalValue As Decimal
        Dim floatValue As Double
        Dim dateValue As DateTime
        Dim intValue As Integer
        Select Case crmtype.Value
            Case AttributeType.Boolean
                ' Only a case-insensitive "true" gives True; any other text gives False.
                Return CrmTypes.CreateCrmBooleanProperty(name, CrmTypes.CreateCrmBoolean(val.ToLower.Equals("true")))
            Case AttributeType.CalendarRules
                Return Nothing
            Case AttributeType.Customer
                ' Customer values are given as "type/guid", for example "contact/<guid>". A value
                ' without a slash is taken as an account GUID.
                Dim args As String() = val.Split("/")
                If args.Length = 2 Then
                    Return CrmTypes.CreateCustomerProperty(name, CrmTypes.CreateCustomer(args(0), New Guid(args(1))))
                Else
                    Return CrmTypes.CreateCustomerProperty(name, CrmTypes.CreateCustomer("account", New Guid(val)))
                End If
            Case AttributeType.DateTime
                ' TryParse follows the current culture's date format.
                If DateTime.TryParse(val, dateValue) Then
                    Return CrmTypes.CreateCrmDateTimeProperty(name, CrmTypes.CreateCrmDateTime(dateValue))
                Else
                    dateValue = Now
                    Return CrmTypes.CreateCrmDateTimeProperty(name, CrmTypes.CreateCrmDateTime(dateValue))
                End If
            Case AttributeType.Decimal
                ' Decimal, float, integer, money, picklist and status values all fall back to 0
                ' when the text does not parse under the current culture.
                If Decimal.TryParse(val, decimalValue) Then
                    Return CrmTypes.CreateCrmDecimalProperty(name, CrmTypes.CreateCrmDecimal(decimalValue))
                Else
                    Return CrmTypes.CreateCrmDecimalProperty(name, CrmTypes.CreateCrmDecimal(0))
                End If
            Case AttributeType.Float
                If Double.TryParse(val, floatValue) Then
                    Return CrmTypes.CreateCrmFloatProperty(name, CrmTypes.CreateCrmFloat(floatValue))
                Else
                    Return CrmTypes.CreateCrmFloatProperty(name, CrmTypes.CreateCrmFloat(0))
                End If
            Case AttributeType.Integer
                If Int32.TryParse(val, intValue) Then
                    Return CrmTypes.CreateCrmNumberProperty(name, CrmTypes.CreateCrmNumber(intValue))
                Else
                    Return CrmTypes.CreateCrmNumberProperty(name, CrmTypes.CreateCrmNumber(0))
                End If
            Case AttributeType.Lookup
                ' Lookups use the same "type/guid" form as customers and default to account. Any
                ' value whose split does not give two parts must be a bare GUID, or New Guid
                ' throws.
                Dim args As String() = val.Split("/")
                If args.Length = 2 Then
                    Return CrmTypes.CreateLookupProperty(name, CrmTypes.CreateLookup(args(0), New Guid(args(1))))
                Else
                    Return CrmTypes.CreateLookupProperty(name, CrmTypes.CreateLookup("account", New Guid(val)))
                End If

            Case AttributeType.Memo
                Return CrmTypes.CreateStringProperty(name, val)
            Case AttributeType.Money
                If Decimal.TryParse(val, decimalValue) Then
                    Return CrmTypes.CreateCrmMoneyProperty(name, CrmTypes.CreateCrmMoney(decimalValue))
                Else
                    Return CrmTypes.CreateCrmMoneyProperty(name, CrmTypes.CreateCrmMoney(0))
                End If
            Case AttributeType.Owner
                Dim args As String() = val.Split("/")
                If args.Length = 2 Then
                    Return CrmTypes.CreateOwnerProperty(name, CrmTypes.CreateOwner(args(0), New Guid(args(1))))
                Else
                    ' A bare GUID for an owner is taken as a systemuser.
                    Return CrmTypes.CreateOwnerProperty(name, CrmTypes.CreateOwner("systemuser", New Guid(val)))
                End If
            Case AttributeType.PartyList
                'need to preparse the val field with CSV style content
                Dim parties As String() = val.Split("#") 'this is activityparty field list
                ' Example: "systemuser/<guid>#contact/<guid>" gives two activityparty records,
                ' each holding a partyid lookup.
                Dim entities(parties.Length - 1) As DynamicEntity

                ' Each party must be "type/guid". A part without a slash has no second element and
                ' throws.
                For i As Integer = 0 To parties.Length - 1
                    Dim part As String() = parties(i).Split("/")
                    entities(i) = New DynamicEntity
                    entities(i).Name = "activityparty"
                    entities(i).Properties = New PropertyCollection
                    entities(i).Properties.Add(New LookupProperty("partyid", New Lookup(part(0), New Guid(part(1)))))
                Next

                Return New DynamicEntityArrayProperty(name, entities)

            Case AttributeType.Picklist
                If Int32.TryParse(val, intValue) Then
                    Return CrmTypes.CreatePicklistProperty(name, CrmTypes.CreatePicklist(intValue))
                Else
                    Return CrmTypes.CreatePicklistProperty(name, CrmTypes.CreatePicklist(0))
                End If
            Case AttributeType.State
                ' State is passed through as text, without parsing.
                Return CrmTypes.CreateStateProperty(name, val)
            Case AttributeType.Status
                If Int32.TryParse(val, intValue) Then
                    Return CrmTypes.CreateStatusProperty(name, CrmTypes.CreateStatus(intValue))
                Else
                    Return CrmTypes.CreateStatusProperty(name, CrmTypes.CreateStatus(0))
                End If
            Case AttributeType.[String]
                Return CrmTypes.CreateStringProperty(name, val)
            Case AttributeType.UniqueIdentifier
                ' The value must be a GUID string.
                Return CrmTypes.CreateUniqueIdentifierProperty(name, CrmTypes.CreateUniqueIdentifier(New Guid(val)))
            Case AttributeType.Virtual
                Return Nothing
            Case Else
                ' Calendar rules, virtual attributes and any unlisted type produce no property.
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Describes one entity's attributes, one line each, in the form "logicalname|display
    ''' label|attribute type|create|update|read". Each flag goes through BoolToY, and [NONE] is
    ''' written where there is no user label. The call is synchronous and returns "" with
    ''' ItemNotFound when the entity has no metadata.
    ''' </summary>
    Public Overrides Function DescribeEntity(ByVal DescribeParams As LANRATIX.CRMParams) As String
        Try
            Dim ds As New RetrieveEntityRequest
            ds.EntityItems = EntityItems.All
            ' The key here is "Type" with a capital T, unlike the "type" key read by the other
            ' methods.
            ds.LogicalName = DescribeParams.Remove("Type")

            ' Executed synchronously on meta, so the caller waits for the server.
            Dim dr As RetrieveEntityResponse = DirectCast(meta.Execute(ds), RetrieveEntityResponse)
            Dim md As AttributeMetadata
            Dim b As New StringBuilder
            If Not dr.EntityMetadata Is Nothing Then
                For Each md In dr.EntityMetadata.Attributes
                    b.Append(md.LogicalName.ToString)
                    b.Append("|")
                    If Not md.DisplayName.UserLocLabel Is Nothing Then
                        b.Append(md.DisplayName.UserLocLabel.Label.ToString)
                    Else
                        b.Append("[NONE]")
                    End If
                    ' Nothing here guards the three flags against being unset before .Value is
                    ' read; if reading throws, the catch below records UnknownError and returns
                    ' "".
                    b.AppendLine("|" & md.AttributeType.Value.ToString & "|" & BoolToY(md.ValidForCreate.Value) & "|" & BoolToY(md.ValidForUpdate.Value) & "|" & BoolToY(md.ValidForRead.Value))
                Next
            Else
                ' A response without entity metadata is reported as ItemNotFound with no
                ' exception.
                LastError = COMCRM.CRMError.ItemNotFound
                LastException = Nothing
                Return ""
            End If
            Return b.ToString

        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Lists every entity, one line each, as "logicalname|display label|Y|Y|Y|Y", using a
    ''' synchronous metadata call.
    ''' </summary>
    Public Overrides Function ListEntities() As String
        Try
            Dim ds As New RetrieveAllEntitiesRequest()
            ' EntitiesOnly asks for entity definitions without their attributes, keeping the reply
            ' small.
            ds.MetadataItems = MetadataItems.EntitiesOnly
            Dim dr As RetrieveAllEntitiesResponse = DirectCast(meta.Execute(ds), RetrieveAllEntitiesResponse)
            Dim md As EntityMetadata
            Dim b As New StringBuilder
            For Each md In dr.CrmMetadata
                b.Append(md.LogicalName.ToString)
                b.Append("|")
                If Not md.DisplayName.UserLocLabel Is Nothing Then
                    b.Append(md.DisplayName.UserLocLabel.Label.ToString)
                Else
                    b.Append("[NONE]")
                End If
                ' The four flags are written as Y for every entity and are not read from the
                ' metadata.
                b.AppendLine("|Y|Y|Y|Y")
            Next
            Return b.ToString
        Catch ex As Exception
            LastError = COMCRM.CRMError.UnknownError
            LastException = ex
            Return ""
        End Try
    End Function

End Class
