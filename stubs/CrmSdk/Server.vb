' Stand-in for a Microsoft Dynamics CRM 4.0 server, in process: a plain schema (lead, contact,
' account, annotation, task) and an in-memory record store shared by every CrmService and
' MetadataService in the process. The proxies in Proxy.vb call it directly.

Imports System.Text.RegularExpressions
Imports System.Web.Services.Protocols
Imports Microsoft.Crm.Sdk
Imports Microsoft.Crm.Sdk.Metadata
Imports Microsoft.Crm.Sdk.Query
Imports Microsoft.Crm.SdkTypeProxy
Imports Microsoft.Crm.SdkTypeProxy.Metadata

Friend NotInheritable Class CrmServer

    Private Shared ReadOnly EntityLabels() As String = {"lead|Lead", "contact|Contact", "account|Account", "annotation|Note", "task|Task"}

    ''' <summary>"entities|attribute|type|label", the entities comma-separated.</summary>
    Private Shared ReadOnly Table() As String = {
        "lead|leadid|PrimaryKey|Lead",
        "contact|contactid|PrimaryKey|Contact",
        "account|accountid|PrimaryKey|Account",
        "annotation|annotationid|PrimaryKey|Note",
        "task|activityid|PrimaryKey|Task",
        "lead,contact|firstname|String|First Name",
        "lead,contact|lastname|String|Last Name",
        "lead,contact|fullname|String|Name",
        "lead|companyname|String|Company Name",
        "account|name|String|Account Name",
        "contact|parentcustomerid|Customer|Parent Customer",
        "lead,contact,account|emailaddress1|String|E-mail",
        "lead,contact,account|telephone1|String|Business Phone",
        "lead,contact,account|websiteurl|String|Website",
        "lead,task,annotation|subject|String|Subject",
        "lead,contact,account,task|description|Memo|Description",
        "lead,contact,account|address1_line1|String|Address 1: Street 1",
        "lead,contact,account|address1_city|String|Address 1: City",
        "lead,contact,account|address1_postalcode|String|Address 1: ZIP/Postal Code",
        "lead,contact,account|address1_country|String|Address 1: Country/Region",
        "lead,contact,account|address2_line1|String|Address 2: Street 1",
        "lead,contact,account|address2_city|String|Address 2: City",
        "lead,contact,account|address2_postalcode|String|Address 2: ZIP/Postal Code",
        "lead,contact,account|address2_country|String|Address 2: Country/Region",
        "lead|statecode|State|Status",
        "lead|statuscode|Status|Status Reason",
        "annotation|objectid|Lookup|Regarding",
        "annotation|objecttypecode|String|Object Type",
        "annotation|ownerid|Owner|Owner",
        "annotation|notetext|Memo|Note Text",
        "task|regardingobjectid|Lookup|Regarding"}

    Private Shared ReadOnly Gate As New Object
    Private Shared ReadOnly Schema As Dictionary(Of String, EntityMetadata) = BuildSchema()
    Private Shared ReadOnly Records As New List(Of DynamicEntity)
    ''' <summary>
    ''' One id is made fresh when the process starts and given to every WhoAmI, whatever the
    ''' credentials. A real server answers with the calling user's own id, which stays the same
    ''' across runs.
    ''' </summary>
    Private Shared ReadOnly UserId As Guid = Guid.NewGuid()

    Private Shared Function BuildSchema() As Dictionary(Of String, EntityMetadata)
        Dim s As New Dictionary(Of String, EntityMetadata)
        For Each row As String In EntityLabels
            Dim f() As String = row.Split("|"c)
            s.Add(f(0), New EntityMetadata With {.LogicalName = f(0), .DisplayName = Label(f(1)), .Attributes = New AttributeMetadata() {}})
        Next
        For Each row As String In Table
            Dim f() As String = row.Split("|"c)
            Dim key As Boolean = f(2) = "PrimaryKey"
            For Each ent As String In f(0).Split(","c)
                Dim a As New AttributeMetadata With {
                    .LogicalName = f(1), .DisplayName = Label(f(3)),
                    .AttributeType = New CrmAttributeType With {.Value = CType([Enum].Parse(GetType(AttributeType), f(2)), AttributeType)},
                    .ValidForCreate = CrmTypes.CreateCrmBoolean(Not key), .ValidForUpdate = CrmTypes.CreateCrmBoolean(Not key),
                    .ValidForRead = CrmTypes.CreateCrmBoolean(True)}
                Dim em As EntityMetadata = s(ent)
                Dim list As New List(Of AttributeMetadata)(em.Attributes)
                list.Add(a)
                em.Attributes = list.ToArray()
            Next
        Next
        Return s
    End Function

    Private Shared Function Label(ByVal text As String) As CrmLabel
        ' Every label is English (1033) only, and UserLocLabel is that same label. A real server
        ' gives one LocLabel per installed language and the user's own language as UserLocLabel.
        Dim l As New LocLabel With {.LanguageCode = CrmTypes.CreateCrmNumber(1033), .Label = text}
        Return New CrmLabel With {.LocLabels = New LocLabel() {l}, .UserLocLabel = l}
    End Function

    Friend Shared Function AsFault(ByVal ex As Exception) As SoapException
        If TypeOf ex Is SoapException Then Return DirectCast(ex, SoapException)
        Return Fault(ex.Message)
    End Function

    ''' <summary>A server fault carries its description in the detail element, as the server's own do.</summary>
    Private Shared Function Fault(ByVal message As String) As SoapException
        Dim detail As System.Xml.XmlNode = New System.Xml.XmlDocument().CreateElement("detail")
        ' Only a description is written. A CRM server's error element also carries a code (the
        ' error number) and a type, so code that reads the code from the detail finds none here.
        detail.InnerXml = "<error><description>" & System.Security.SecurityElement.Escape(message) & "</description></error>"
        Return New SoapException("Server was unable to process request: " & message, SoapException.ServerFaultCode, "", detail)
    End Function

    Private Shared Function Entity(ByVal name As String) As EntityMetadata
        If name IsNot Nothing AndAlso Schema.ContainsKey(name.ToLower()) Then Return Schema(name.ToLower())
        Throw Fault("The entity '" & name & "' does not exist.")
    End Function

    Private Shared Function HasAttribute(ByVal entityName As String, ByVal attribute As String) As Boolean
        Return Array.Exists(Entity(entityName).Attributes, Function(a) String.Equals(a.LogicalName, attribute, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Sub CheckAttribute(ByVal entityName As String, ByVal attribute As String)
        If Not HasAttribute(entityName, attribute) Then Throw Fault("The attribute '" & attribute & "' does not exist on entity '" & entityName & "'.")
    End Sub

    Private Shared Function KeyName(ByVal entityName As String) As String
        Return Array.Find(Entity(entityName).Attributes, Function(a) a.AttributeType.Value = AttributeType.PrimaryKey).LogicalName
    End Function

    Private Shared Function Stored(ByVal entityName As String, ByVal id As Guid) As DynamicEntity
        Dim key As String = KeyName(entityName)
        Return Records.Find(Function(r) r.Name = entityName.ToLower() AndAlso DirectCast(r(key), Key).Value = id)
    End Function

    Private Shared Function Existing(ByVal entityName As String, ByVal id As Guid) As DynamicEntity
        Dim r As DynamicEntity = Stored(entityName, id)
        If r Is Nothing Then Throw Fault("The " & entityName & " with id " & id.ToString() & " does not exist.")
        Return r
    End Function

    ''' <summary>A copy of the record: every property with AllColumns, else only its key.</summary>
    Private Shared Function Answer(ByVal rec As DynamicEntity, ByVal columns As ColumnSetBase) As DynamicEntity
        Dim copy As New DynamicEntity With {.Name = rec.Name}
        Dim key As String = KeyName(rec.Name)
        For Each p As [Property] In rec.Properties
            If TypeOf columns Is AllColumns OrElse p.Name = key Then copy.Properties.Add(p.Copy())
        Next
        Return copy
    End Function

    ''' <summary>The string form a condition compares with: a String as is, else the Value inside.</summary>
    Private Shared Function Text(ByVal v As Object) As String
        If v Is Nothing Then Return ""
        If TypeOf v Is String Then Return DirectCast(v, String)
        Dim pi As System.Reflection.PropertyInfo = v.GetType().GetProperty("Value")
        If pi Is Nothing Then Return v.ToString()
        Return Convert.ToString(pi.GetValue(v, Nothing))
    End Function

    Private Shared Sub SetFullName(ByVal rec As DynamicEntity)
        If rec.Name <> "lead" AndAlso rec.Name <> "contact" Then Return
        Dim first As [Property] = rec.Properties.Find("firstname")
        Dim last As [Property] = rec.Properties.Find("lastname")
        If first Is Nothing AndAlso last Is Nothing Then Return
        rec.Properties("fullname") = CrmTypes.CreateStringProperty("fullname", (Text(If(first Is Nothing, Nothing, first.Raw)) & " " & Text(If(last Is Nothing, Nothing, last.Raw))).Trim())
    End Sub

    Private Shared Function Create(ByVal target As TargetCreate) As Guid
        Dim ent As DynamicEntity
        If TypeOf target Is TargetCreateDynamic Then
            ent = DirectCast(target, TargetCreateDynamic).Entity
        ElseIf TypeOf target Is TargetCreateContact Then
            ent = New DynamicEntity With {.Name = "contact", .Properties = DirectCast(target, TargetCreateContact).Contact.Props}
        Else
            Dim n As annotation = DirectCast(target, TargetCreateAnnotation).Annotation
            ent = New DynamicEntity With {.Name = "annotation"}
            If n.objectid IsNot Nothing Then ent.Properties.Add(New LookupProperty("objectid", n.objectid))
            If n.objecttypecode IsNot Nothing Then ent.Properties.Add(CrmTypes.CreateStringProperty("objecttypecode", n.objecttypecode.Value))
            If n.ownerid IsNot Nothing Then ent.Properties.Add(CrmTypes.CreateOwnerProperty("ownerid", n.ownerid))
            If n.subject IsNot Nothing Then ent.Properties.Add(CrmTypes.CreateStringProperty("subject", n.subject))
            If n.notetext IsNot Nothing Then ent.Properties.Add(CrmTypes.CreateStringProperty("notetext", n.notetext))
        End If

        Dim name As String = Entity(ent.Name).LogicalName
        Dim rec As New DynamicEntity With {.Name = name}
        For Each p As [Property] In ent.Properties
            CheckAttribute(name, p.Name)
            Dim owner As OwnerProperty = TryCast(p, OwnerProperty)
            If owner IsNot Nothing AndAlso owner.Value.type <> "systemuser" AndAlso owner.Value.type <> "team" Then
                Throw Fault("The owner of a record is a systemuser or a team, not a " & owner.Value.type & ".")
            End If
            rec.Properties(p.Name) = p.Copy()
        Next
        If name = "annotation" Then
            Dim regarding As [Property] = rec.Properties.Find("objectid")
            If regarding Is Nothing Then Throw Fault("A note needs objectid, the record it is attached to.")
            Dim l As Lookup = DirectCast(regarding.Raw, Lookup)
            Existing(l.type, l.Value)
        End If
        If name = "lead" AndAlso Not rec.Properties.Contains("statecode") Then
            rec.Properties("statecode") = CrmTypes.CreateStateProperty("statecode", LeadState.Open.ToString())
            rec.Properties("statuscode") = CrmTypes.CreateStatusProperty("statuscode", CrmTypes.CreateStatus(1))
        End If
        SetFullName(rec)
        ' A new Guid is always made here, replacing any key the caller supplied in the entity. A
        ' real CRM 4.0 server keeps an id given on create.
        Dim id As Guid = Guid.NewGuid()
        rec.Properties(KeyName(name)) = New KeyProperty With {.Name = KeyName(name), .Value = New Key With {.Value = id}}
        Records.Add(rec)
        Return id
    End Function

    Private Shared Sub Update(ByVal ent As DynamicEntity)
        Dim key As String = KeyName(ent.Name)
        If Not ent.Properties.Contains(key) Then Throw Fault("The " & ent.Name & " to update carries no " & key & ".")
        Dim rec As DynamicEntity = Existing(ent.Name, DirectCast(ent(key), Key).Value)
        For Each p As [Property] In ent.Properties
            CheckAttribute(rec.Name, p.Name)
        Next
        For Each p As [Property] In ent.Properties
            rec.Properties(p.Name) = p.Copy()
        Next
        SetFullName(rec)
    End Sub

    Private Shared Function RetrieveMultiple(ByVal q As QueryExpression) As RetrieveMultipleResponse
        Dim name As String = Entity(q.EntityName).LogicalName
        Dim conditions As New List(Of Tuple(Of String, ConditionOperator, Object))
        Dim useOr As Boolean = False
        If q.Criteria IsNot Nothing Then
            conditions = q.Criteria.Conditions
            useOr = q.Criteria.FilterOperator = LogicalOperator.Or
        End If
        For Each c As Tuple(Of String, ConditionOperator, Object) In conditions
            CheckAttribute(name, c.Item1)
        Next
        Dim resp As New RetrieveMultipleResponse
        For Each rec As DynamicEntity In Records
            If rec.Name <> name Then Continue For
            Dim hits As Integer = 0
            For Each c As Tuple(Of String, ConditionOperator, Object) In conditions
                Dim p As [Property] = rec.Properties.Find(c.Item1)
                Dim want As String = Convert.ToString(c.Item3)
                If p Is Nothing Then Continue For
                If c.Item2 = ConditionOperator.Like Then
                    ' Only % acts as a wildcard here, matching any run of characters, while _ and
                    ' [ ] match themselves. The SQL LIKE behind a real server treats _ as any one
                    ' character and [ ] as a set. For example, 'Sm%' matches 'smith' here, since
                    ' case is ignored.
                    If Regex.IsMatch(Text(p.Raw), "^" & Regex.Escape(want).Replace("%", ".*") & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then hits += 1
                ElseIf String.Equals(Text(p.Raw), want, StringComparison.OrdinalIgnoreCase) Then
                    hits += 1
                End If
            Next
            If conditions.Count = 0 OrElse (useOr AndAlso hits > 0) OrElse hits = conditions.Count Then
                resp.BusinessEntityCollection.BusinessEntities.Add(Answer(rec, q.ColumnSet))
            End If
        Next
        Return resp
    End Function

    Private Shared Function InitializeFrom(ByVal req As InitializeFromRequest) As BusinessEntity
        Dim src As DynamicEntity = Existing(req.EntityMoniker.Name, req.EntityMoniker.Id)
        Dim target As String = Entity(req.TargetEntityName).LogicalName
        Dim props As New PropertyCollection
        For Each p As [Property] In src.Properties
            If p.Name <> KeyName(src.Name) AndAlso HasAttribute(target, p.Name) Then props.Add(p.Copy())
        Next
        If target = "contact" Then
            Dim c As New contact
            For Each p As [Property] In props
                c.Props.Add(p)
            Next
            Return c
        End If
        Return New DynamicEntity With {.Name = target, .Properties = props}
    End Function

    Friend Shared Function Execute(ByVal request As Request) As Response
        SyncLock Gate
            If TypeOf request Is CreateRequest Then
                Return New CreateResponse With {.id = Create(DirectCast(request, CreateRequest).Target)}
            ElseIf TypeOf request Is RetrieveRequest Then
                Dim r As RetrieveRequest = DirectCast(request, RetrieveRequest)
                Dim rec As DynamicEntity = Stored(Entity(r.Target.EntityName).LogicalName, r.Target.EntityId)
                ' A missing id gives a RetrieveResponse whose BusinessEntity is Nothing. A real
                ' server answers with a fault saying that the record does not exist.
                Return New RetrieveResponse With {.BusinessEntity = If(rec Is Nothing, Nothing, Answer(rec, r.ColumnSet))}
            ElseIf TypeOf request Is RetrieveMultipleRequest Then
                Return RetrieveMultiple(DirectCast(request, RetrieveMultipleRequest).Query)
            ElseIf TypeOf request Is UpdateRequest Then
                Update(DirectCast(request, UpdateRequest).Target.Entity)
                Return New UpdateResponse
            ElseIf TypeOf request Is SetStateLeadRequest Then
                Dim r As SetStateLeadRequest = DirectCast(request, SetStateLeadRequest)
                Dim rec As DynamicEntity = Existing("lead", r.EntityId)
                Dim defaults() As Integer = {1, 3, 4}
                Dim status As Integer = If(r.LeadStatus = -1, defaults(r.LeadState), r.LeadStatus)
                rec.Properties("statecode") = CrmTypes.CreateStateProperty("statecode", r.LeadState.ToString())
                rec.Properties("statuscode") = CrmTypes.CreateStatusProperty("statuscode", CrmTypes.CreateStatus(status))
                Return New SetStateLeadResponse
            ElseIf TypeOf request Is InitializeFromRequest Then
                Return New InitializeFromResponse With {.Entity = InitializeFrom(DirectCast(request, InitializeFromRequest))}
            ElseIf TypeOf request Is WhoAmIRequest Then
                Return New WhoAmIResponse With {.UserId = UserId}
            End If
            Throw Fault("The request " & request.GetType().Name & " is not supported.")
        End SyncLock
    End Function

    Friend Shared Function ExecuteMetadata(ByVal request As MetadataServiceRequest) As MetadataServiceResponse
        If TypeOf request Is RetrieveEntityRequest Then
            Dim r As RetrieveEntityRequest = DirectCast(request, RetrieveEntityRequest)
            Return New RetrieveEntityResponse With {.EntityMetadata = Describe(Entity(r.LogicalName), r.EntityItems <> EntityItems.EntityOnly)}
        ElseIf TypeOf request Is RetrieveAllEntitiesRequest Then
            Dim withAttributes As Boolean = DirectCast(request, RetrieveAllEntitiesRequest).MetadataItems <> MetadataItems.EntitiesOnly
            Dim all As New List(Of EntityMetadata)
            For Each em As EntityMetadata In Schema.Values
                all.Add(Describe(em, withAttributes))
            Next
            Return New RetrieveAllEntitiesResponse With {.CrmMetadata = all.ToArray()}
        End If
        Throw Fault("The request " & request.GetType().Name & " is not supported.")
    End Function

    Private Shared Function Describe(ByVal em As EntityMetadata, ByVal withAttributes As Boolean) As EntityMetadata
        Return New EntityMetadata With {.LogicalName = em.LogicalName, .DisplayName = em.DisplayName,
                                        .Attributes = If(withAttributes, CType(em.Attributes.Clone(), AttributeMetadata()), New AttributeMetadata() {})}
    End Function

End Class
