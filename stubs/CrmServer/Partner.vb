' The Salesforce partner API part of the stand-in: schema, record store, operations and the
' small SOQL subset the callers build, answered in batches of 500 records.

Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace CrmServer

    Partial Public Class Server
        Private Const SObjectNs As String = "urn:sobject.partner.soap.sforce.com"
        Private Const OrgId As String = "00D000000000001"
        Private Const UserId As String = "005000000000001AAA"
        ''' <summary>A query answers at most this many records at once, as the partner API's default batch.</summary>
        Private Const BatchSize As Integer = 500

        ''' <summary>
        ''' One line an object: name|key prefix|fields. A field is Name:type (a member of the proxy's
        ''' fieldType enum); a trailing * marks it read-only (neither createable nor updateable);
        ''' >Object names what a reference points at, its relationship being the name less "Id".
        ''' </summary>
        Private Shared ReadOnly SchemaTable() As String = {
            "Lead|00Q|Id:id* FirstName:string LastName:string Name:string* Company:string Email:email Phone:phone Description:textarea " &
                "Website:url Status:picklist LeadSource:picklist IsConverted:boolean* ConvertedAccountId:reference>Account* ConvertedContactId:reference>Contact*",
            "Contact|003|Id:id* FirstName:string LastName:string Name:string* AccountId:reference>Account Email:email Phone:phone Description:textarea LeadSource:picklist",
            "Account|001|Id:id* Name:string Phone:phone Website:url Description:textarea",
            "Task|00T|Id:id* WhoId:reference WhatId:reference Subject:string Description:textarea Status:picklist Type:picklist ActivityDate:date",
            "LeadStatus|01J|Id:id* MasterLabel:string* IsConverted:boolean*"}

        Private Class Fld
            Public Name, Type, Target As String
            Public Writable As Boolean
            Public ReadOnly Property Relationship As String
                Get
                    Return Name.Substring(0, Name.Length - 2)
                End Get
            End Property
        End Class

        Private Class SObj
            Public Name, Prefix As String
            Public Fields As New List(Of Fld)
            Public Function Field(ByVal name As String) As Fld
                Return Fields.Find(Function(f) Eq(f.Name, name))
            End Function
            Public ReadOnly Property Writable As Boolean
                Get
                    Return Fields.Exists(Function(f) f.Writable)
                End Get
            End Property
        End Class

        ''' <summary>A stored record, or the fields of one as sent (then keyed by the sent names).</summary>
        Private Class Rec
            Public Type, Id As String
            Public F As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        End Class

        ''' <summary>A selected or compared field: Rel is the reference field of a relationship hop.</summary>
        Private Class Path
            Public Rel, Field As Fld
        End Class

        Private Class Cond
            Public P As Path
            Public Op, Lit As String
        End Class

        Private objects As List(Of SObj)
        Private records As List(Of Rec)
        Private byId As Dictionary(Of String, Rec)
        Private sessions As HashSet(Of String)
        Private counter As Integer

        Private Sub Reset()
            objects = New List(Of SObj)
            records = New List(Of Rec)
            byId = New Dictionary(Of String, Rec)
            sessions = New HashSet(Of String)
            For Each line As String In SchemaTable
                Dim p() As String = line.Split("|"c)
                Dim o As New SObj With {.Name = p(0), .Prefix = p(1)}
                For Each spec As String In p(2).Split(" "c)
                    Dim s() As String = spec.TrimEnd("*"c).Split(":"c, ">"c)
                    o.Fields.Add(New Fld With {.Name = s(0), .Type = s(1), .Target = If(s.Length > 2, s(2), Nothing), .Writable = Not spec.EndsWith("*")})
                Next
                objects.Add(o)
            Next
            For Each seed As String In {"Open - Not Contacted|false", "Closed - Converted|true"}
                Dim r As New Rec With {.Type = "LeadStatus"}
                r.F("MasterLabel") = seed.Split("|"c)(0)
                r.F("IsConverted") = seed.Split("|"c)(1)
                Store(r, "01J")
            Next
        End Sub

        Private Sub Store(ByVal r As Rec, ByVal prefix As String)
            counter += 1
            r.Id = prefix & counter.ToString("D12") & "AAA"
            records.Add(r)
            byId(r.Id) = r
        End Sub

        Private Function ObjOf(ByVal name As String) As SObj
            Dim o As SObj = objects.Find(Function(x) Eq(x.Name, name))
            If o Is Nothing Then Throw New Fault("INVALID_TYPE", "sObject type '" & name & "' is not supported.")
            Return o
        End Function

        Private Function Lookup(ByVal id As String) As Rec
            Dim r As Rec = Nothing
            If id IsNot Nothing Then byId.TryGetValue(id.Trim(), r)
            Return r
        End Function

        ''' <summary>A field's value as stored; Id and the computed Name of leads and contacts included.</summary>
        Private Function Value(ByVal r As Rec, ByVal name As String) As String
            If Eq(name, "Id") Then Return r.Id
            If Eq(name, "Name") AndAlso ObjOf(r.Type).Field("LastName") IsNot Nothing Then
                Return (Value(r, "FirstName") & " " & Value(r, "LastName")).Trim()
            End If
            Dim v As String = Nothing
            r.F.TryGetValue(name, v)
            Return v
        End Function

        ''' <summary>The record a reference field of r points at, when it is of the target type.</summary>
        Private Function Related(ByVal r As Rec, ByVal rel As Fld) As Rec
            Dim t As Rec = Lookup(Value(r, rel.Name))
            Return If(t IsNot Nothing AndAlso t.Type = rel.Target, t, Nothing)
        End Function

#Region "Operations"

        Private Function Partner(ByVal body As String, ByRef status As Integer) As String
            Dim doc As New XmlDocument
            doc.LoadXml(body)
            Dim env As XmlElement = doc.DocumentElement
            Dim c As XmlElement = Nothing
            For Each n As XmlNode In Child(env, "Body").ChildNodes
                If n.NodeType = XmlNodeType.Element Then c = CType(n, XmlElement) : Exit For
            Next
            Try
                If c.LocalName <> "login" AndAlso Not sessions.Contains(If(Text(Child(Child(env, "Header"), "SessionHeader"), "sessionId"), "")) Then
                    Throw New Fault("INVALID_SESSION_ID", "Invalid Session ID found in SessionHeader: Illegal Session")
                End If
                Dim result As String
                Select Case c.LocalName
                    Case "login" : result = Login(c)
                    Case "create" : result = Create(c)
                    Case "upsert" : result = Upsert(c)
                    Case "update" : result = Update(c)
                    Case "retrieve" : result = Retrieve(c)
                    Case "query" : result = Query(c)
                    Case "convertLead" : result = ConvertLead(c)
                    Case "describeGlobal" : result = DescribeGlobal()
                    Case "describeSObject" : result = DescribeSObject(c)
                    ' Any other operation, such as delete or queryMore, gets an UNKNOWN_EXCEPTION
                    ' fault in this stub, while Salesforce supports them; a queryLocator from
                    ' Query therefore can't be followed.
                    Case Else : Throw New Fault("UNKNOWN_EXCEPTION", "Operation not supported: " & c.LocalName)
                End Select
                Return "<?xml version=""1.0"" encoding=""UTF-8""?><soapenv:Envelope xmlns:soapenv=""" & SoapNs & """ xmlns=""urn:partner.soap.sforce.com"" xmlns:xsi=""" &
                    XsiNs & """ xmlns:sf=""" & SObjectNs & """><soapenv:Body><" & c.LocalName & "Response>" & result & "</" & c.LocalName &
                    "Response></soapenv:Body></soapenv:Envelope>"
            Catch f As Fault
                status = 500
                Return "<?xml version=""1.0"" encoding=""UTF-8""?><soapenv:Envelope xmlns:soapenv=""" & SoapNs & """ xmlns:sf=""urn:fault.partner.soap.sforce.com"" xmlns:xsi=""" &
                    XsiNs & """><soapenv:Body><soapenv:Fault><faultcode>sf:" & f.Code & "</faultcode><faultstring>" & Esc(f.Code & ": " & f.Message) &
                    "</faultstring><detail><sf:UnexpectedErrorFault xsi:type=""sf:UnexpectedErrorFault""><sf:exceptionCode>" & f.Code &
                    "</sf:exceptionCode><sf:exceptionMessage>" & Esc(f.Message) & "</sf:exceptionMessage></sf:UnexpectedErrorFault></detail></soapenv:Fault></soapenv:Body></soapenv:Envelope>"
            End Try
        End Function

        Private Function Login(ByVal c As XmlElement) As String
            If Not Eq(Text(c, "username"), user) OrElse Text(c, "password") <> password & token Then
                Throw New Fault("INVALID_LOGIN", "Invalid username, password, security token; or user locked out.")
            End If
            Dim sid As String = OrgId & "!" & Guid.NewGuid().ToString("N")
            ' Session ids here stay valid for the server's lifetime, unlike Salesforce, which
            ' expires sessions after inactivity.
            sessions.Add(sid)
            Return "<result><passwordExpired>false</passwordExpired><sandbox>false</sandbox>" & E("serverUrl", BaseUrl & "/services/Soap/u/20.0/" & OrgId) &
                E("sessionId", sid) & E("userId", UserId) & "<userInfo>" & E("organizationId", OrgId) & E("userName", user) & "</userInfo></result>"
        End Function

        Private Shared Function ErrorResult(ByVal f As Fault) As String
            Return "<errors>" & E("message", f.Message) & E("statusCode", f.Code) & "</errors>"
        End Function

        ''' <summary>The fields of an sObject element as sent: structural parts are in the sobject namespace.</summary>
        Private Shared Function Sent(ByVal el As XmlElement) As Rec
            Dim r As New Rec
            For Each n As XmlNode In el.ChildNodes
                If n.NodeType <> XmlNodeType.Element Then Continue For
                Dim nil As Boolean = CType(n, XmlElement).GetAttribute("nil", XsiNs) = "true"
                Dim v As String = If(nil, Nothing, n.InnerText)
                If n.NamespaceURI = SObjectNs AndAlso n.LocalName = "type" Then
                    r.Type = v
                ElseIf n.NamespaceURI = SObjectNs AndAlso n.LocalName = "Id" Then
                    r.Id = v
                ElseIf n.NamespaceURI = SObjectNs AndAlso n.LocalName = "fieldsToNull" Then
                    If v IsNot Nothing Then r.F(v) = Nothing
                Else
                    r.F(n.LocalName) = v
                End If
            Next
            Return r
        End Function

        ''' <summary>Checks every sent field, then writes them onto r under their canonical names.</summary>
        Private Shared Sub Apply(ByVal o As SObj, ByVal r As Rec, ByVal s As Rec)
            For Each k As String In s.F.Keys
                Dim f As Fld = o.Field(k)
                If f Is Nothing Then Throw New Fault("INVALID_FIELD", "No such column '" & k & "' on entity '" & o.Name & "'.")
                If Not f.Writable Then Throw New Fault("INVALID_FIELD_FOR_INSERT_UPDATE", "Unable to create/update fields: " & f.Name & ".")
            Next
            For Each kv As KeyValuePair(Of String, String) In s.F
                Dim name As String = o.Field(kv.Key).Name
                If kv.Value Is Nothing Then r.F.Remove(name) Else r.F(name) = kv.Value
            Next
        End Sub

        Private Function Insert(ByVal o As SObj, ByVal s As Rec) As Rec
            Dim r As New Rec With {.Type = o.Name}
            For Each f As Fld In o.Fields.FindAll(Function(x) x.Type = "boolean")
                r.F(f.Name) = "false"
            Next
            ' This stub checks no required fields, so a Lead without LastName or Company is
            ' stored, while Salesforce rejects it with REQUIRED_FIELD_MISSING.
            Apply(o, r, s)
            Store(r, o.Prefix)
            Return r
        End Function

        Private Function Create(ByVal c As XmlElement) As String
            Dim sb As New StringBuilder
            For Each el As XmlElement In Children(c, "sObjects")
                Try
                    Dim s As Rec = Sent(el)
                    sb.Append("<result>" & E("id", Insert(ObjOf(s.Type), s).Id) & "<success>true</success></result>")
                Catch f As Fault
                    sb.Append("<result>" & ErrorResult(f) & E("id", Nothing) & "<success>false</success></result>")
                End Try
            Next
            Return sb.ToString()
        End Function

        Private Function Upsert(ByVal c As XmlElement) As String
            Dim sb As New StringBuilder
            Dim ext As String = Text(c, "externalIDFieldName")
            For Each el As XmlElement In Children(c, "sObjects")
                Try
                    Dim s As Rec = Sent(el)
                    Dim o As SObj = ObjOf(s.Type)
                    Dim f As Fld = o.Field(ext)
                    If f Is Nothing Then Throw New Fault("INVALID_FIELD", "No such column '" & ext & "' on entity '" & o.Name & "'.")
                    Dim v As String = Nothing
                    If Not s.F.TryGetValue(f.Name, v) OrElse String.IsNullOrEmpty(v) Then Throw New Fault("MISSING_ARGUMENT", f.Name & " not specified")
                    ' Any field of the object is accepted as the match field and the first
                    ' matching record is updated. Salesforce accepts only external ID or idLookup
                    ' fields, and fails with DUPLICATE_EXTERNAL_ID when several records match.
                    Dim r As Rec = records.Find(Function(x) x.Type = o.Name AndAlso Eq(Value(x, f.Name), v))
                    Dim created As Boolean = r Is Nothing
                    If created Then r = Insert(o, s) Else Apply(o, r, s)
                    sb.Append("<result><created>" & B(created) & "</created>" & E("id", r.Id) & "<success>true</success></result>")
                Catch f As Fault
                    sb.Append("<result><created>false</created>" & ErrorResult(f) & E("id", Nothing) & "<success>false</success></result>")
                End Try
            Next
            Return sb.ToString()
        End Function

        Private Function Update(ByVal c As XmlElement) As String
            Dim sb As New StringBuilder
            For Each el As XmlElement In Children(c, "sObjects")
                Try
                    Dim s As Rec = Sent(el)
                    Dim o As SObj = ObjOf(s.Type)
                    Dim r As Rec = Lookup(s.Id)
                    If r Is Nothing OrElse r.Type <> o.Name Then Throw New Fault("INVALID_ID_FIELD", "No " & o.Name & " with id '" & s.Id & "'.")
                    ' Converted leads are updated here like any other record, while Salesforce
                    ' refuses them with CANNOT_UPDATE_CONVERTED_LEAD.
                    Apply(o, r, s)
                    sb.Append("<result>" & E("id", r.Id) & "<success>true</success></result>")
                Catch f As Fault
                    sb.Append("<result>" & ErrorResult(f) & E("id", Nothing) & "<success>false</success></result>")
                End Try
            Next
            Return sb.ToString()
        End Function

        Private Function Retrieve(ByVal c As XmlElement) As String
            Dim o As SObj = ObjOf(Text(c, "sObjectType"))
            Dim sel As New List(Of Path)
            For Each name As String In If(Text(c, "fieldList"), "").Split(","c)
                If name.Trim() <> "" Then sel.Add(Resolve(o, name.Trim()))
            Next
            Dim sb As New StringBuilder
            For Each el As XmlElement In Children(c, "ids")
                Dim r As Rec = Lookup(el.InnerText)
                sb.Append(If(r Is Nothing OrElse r.Type <> o.Name, E("result", Nothing), Row("result", r, sel, True)))
            Next
            Return sb.ToString()
        End Function

        Private Function ConvertLead(ByVal c As XmlElement) As String
            Dim sb As New StringBuilder
            For Each el As XmlElement In Children(c, "leadConverts")
                Dim leadId As String = Text(el, "leadId")
                Try
                    Dim lead As Rec = Lookup(leadId)
                    If lead Is Nothing OrElse lead.Type <> "Lead" Then Throw New Fault("INVALID_ID_FIELD", "No Lead with id '" & leadId & "'.")
                    If Value(lead, "IsConverted") = "true" Then Throw New Fault("CANNOT_UPDATE_CONVERTED_LEAD", "This lead was already converted.")
                    Dim st As String = Text(el, "convertedStatus")
                    Dim status As Rec = records.Find(Function(x) x.Type = "LeadStatus" AndAlso Value(x, "IsConverted") = "true" AndAlso Eq(Value(x, "MasterLabel"), st))
                    If status Is Nothing Then Throw New Fault("INVALID_STATUS", "invalid convertedStatus: " & st)
                    ' Only leadId and convertedStatus are read, so accountId, contactId,
                    ' doNotCreateOpportunity and the rest are ignored. A new account and contact
                    ' are always made and no opportunity is ever made, unlike Salesforce, which
                    ' creates an opportunity unless doNotCreateOpportunity is true.
                    Dim acc As New Rec
                    acc.F("Name") = Value(lead, "Company")
                    acc = Insert(ObjOf("Account"), acc)
                    Dim con As New Rec
                    ' Only these four fields reach the contact, while Salesforce's standard
                    ' conversion also carries fields such as LeadSource and Description.
                    For Each name As String In {"FirstName", "LastName", "Email", "Phone"}
                        con.F(name) = Value(lead, name)
                    Next
                    con.F("AccountId") = acc.Id
                    con = Insert(ObjOf("Contact"), con)
                    lead.F("IsConverted") = "true"
                    lead.F("Status") = Value(status, "MasterLabel")
                    lead.F("ConvertedAccountId") = acc.Id
                    lead.F("ConvertedContactId") = con.Id
                    sb.Append("<result>" & E("accountId", acc.Id) & E("contactId", con.Id) & E("leadId", lead.Id) & E("opportunityId", Nothing) & "<success>true</success></result>")
                Catch f As Fault
                    sb.Append("<result>" & E("accountId", Nothing) & E("contactId", Nothing) & ErrorResult(f) & E("leadId", leadId) & E("opportunityId", Nothing) & "<success>false</success></result>")
                End Try
            Next
            Return sb.ToString()
        End Function

        Private Function DescribeGlobal() As String
            Dim sb As New StringBuilder("<result><encoding>UTF-8</encoding><maxBatchSize>200</maxBatchSize>")
            For Each o As SObj In objects
                sb.Append("<sobjects><createable>" & B(o.Writable) & "</createable><custom>false</custom>" & E("keyPrefix", o.Prefix) & E("label", Label(o.Name)) &
                    E("name", o.Name) & "<queryable>true</queryable><retrieveable>true</retrieveable><searchable>" & B(o.Writable) &
                    "</searchable><updateable>" & B(o.Writable) & "</updateable></sobjects>")
            Next
            Return sb.Append("</result>").ToString()
        End Function

        Private Function DescribeSObject(ByVal c As XmlElement) As String
            Dim o As SObj = ObjOf(Text(c, "sObjectType"))
            Dim sb As New StringBuilder("<result><createable>" & B(o.Writable) & "</createable><custom>false</custom>")
            For Each f As Fld In o.Fields
                sb.Append("<fields><createable>" & B(f.Writable) & "</createable><filterable>" & B(f.Type <> "textarea") & "</filterable>" &
                    E("label", If(f.Name = "Id", Label(o.Name) & " ID", Label(f.Name))) & E("name", f.Name) & E("type", f.Type) &
                    "<updateable>" & B(f.Writable) & "</updateable></fields>")
            Next
            Return sb.Append(E("keyPrefix", o.Prefix) & E("label", Label(o.Name)) & E("name", o.Name) & "<queryable>true</queryable>" &
                "<retrieveable>true</retrieveable><searchable>" & B(o.Writable) & "</searchable><updateable>" & B(o.Writable) & "</updateable></result>").ToString()
        End Function

        Private Shared Function Label(ByVal name As String) As String
            Return Regex.Replace(name, "(?<=[a-z])(?=[A-Z])", " ")
        End Function

        ''' <summary>
        ''' One record as an sObject element: type, Id (nil unless selected or idAlways), then the
        ''' selected fields in order, each relationship as one nested element where it first appears.
        ''' </summary>
        Private Function Row(ByVal tag As String, ByVal r As Rec, ByVal sel As List(Of Path), ByVal idAlways As Boolean) As String
            Dim idSelected As Boolean = sel.Exists(Function(p) p.Rel Is Nothing AndAlso p.Field.Name = "Id")
            Dim sb As New StringBuilder("<" & tag & " xsi:type=""sf:sObject"">" & E("sf:type", r.Type) & E("sf:Id", If(idAlways OrElse idSelected, r.Id, Nothing)))
            Dim done As New List(Of Fld)
            For Each p As Path In sel
                If p.Rel Is Nothing Then
                    sb.Append(E("sf:" & p.Field.Name, Value(r, p.Field.Name)))
                ElseIf Not done.Contains(p.Rel) Then
                    Dim rel As Fld = p.Rel
                    done.Add(rel)
                    Dim t As Rec = Related(r, rel)
                    If t Is Nothing Then
                        sb.Append(E("sf:" & rel.Relationship, Nothing))
                    Else
                        sb.Append(Row("sf:" & rel.Relationship, t, sel.FindAll(Function(x) x.Rel Is rel).ConvertAll(Function(x) New Path With {.Field = x.Field}), False))
                    End If
                End If
            Next
            Return sb.Append("</" & tag & ">").ToString()
        End Function

#End Region

#Region "SOQL"

        ''' <summary>SELECT paths FROM object [WHERE path (=|LIKE) value {AND|OR path (=|LIKE) value}]</summary>
        Private Function Query(ByVal c As XmlElement) As String
            Dim t As List(Of String) = Tokens(Text(c, "queryString"))
            Dim i As Integer = 0
            Expect(t, i, "select")
            Dim names As New List(Of String) From {Ident(t, i)}
            While Accept(t, i, ",")
                names.Add(Ident(t, i))
            End While
            Expect(t, i, "from")
            Dim o As SObj = ObjOf(Ident(t, i))
            Dim sel As List(Of Path) = names.ConvertAll(Function(n) Resolve(o, n))
            Dim conds As New List(Of Cond)
            Dim ors As New List(Of Boolean)
            If Accept(t, i, "where") Then
                Do
                    Dim cnd As New Cond With {.P = Resolve(o, Ident(t, i))}
                    cnd.Op = If(Accept(t, i, "="), "=", If(Accept(t, i, "like"), "like", Nothing))
                    If cnd.Op Is Nothing OrElse i >= t.Count OrElse t(i) = "," OrElse t(i) = "=" Then Throw Malformed("expected = or LIKE and a value near '" & String.Join(" ", t.Skip(i - 1).Take(3)) & "'")
                    cnd.Lit = If(t(i).StartsWith("'"), t(i).Substring(1), If(Eq(t(i), "null"), Nothing, t(i)))
                    i += 1
                    conds.Add(cnd)
                    If Accept(t, i, "and") Then
                        ors.Add(False)
                    ElseIf Accept(t, i, "or") Then
                        ors.Add(True)
                    Else
                        Exit Do
                    End If
                Loop
            End If
            ' Parentheses, ORDER BY, LIMIT and operators other than = and LIKE all end up here or
            ' in Tokens as MALFORMED_QUERY, though Salesforce's SOQL accepts them.
            If i < t.Count Then Throw Malformed("unexpected token '" & t(i) & "'")

            Dim sb As New StringBuilder
            Dim size As Integer = 0
            For Each r As Rec In records
                If r.Type <> o.Name Then Continue For
                ' AND binds tighter than OR: any OR-separated group whose terms all hold.
                Dim anyGroup As Boolean = False, group As Boolean = True
                For k As Integer = 0 To conds.Count - 1
                    If k > 0 AndAlso ors(k - 1) Then anyGroup = anyGroup Or group : group = True
                    group = group AndAlso Holds(r, conds(k))
                Next
                If anyGroup OrElse group Then
                    ' Only the first batch travels; size counts every match.
                    If size < BatchSize Then sb.Append(Row("records", r, sel, False))
                    size += 1
                End If
            Next
            ' The queryLocator is a fixed string built from OrgId and BatchSize rather than a
            ' cursor Salesforce could resume, and records come back in store order.
            Return "<result xsi:type=""QueryResult""><done>" & B(size <= BatchSize) & "</done>" & E("queryLocator", If(size <= BatchSize, Nothing, OrgId & "-" & BatchSize)) &
                sb.Append("<size>" & size & "</size></result>").ToString()
        End Function

        Private Function Holds(ByVal r As Rec, ByVal cnd As Cond) As Boolean
            Dim v As String
            If cnd.P.Rel Is Nothing Then
                v = Value(r, cnd.P.Field.Name)
            Else
                Dim t As Rec = Related(r, cnd.P.Rel)
                v = If(t Is Nothing, Nothing, Value(t, cnd.P.Field.Name))
            End If
            If cnd.Op = "like" Then
                If v Is Nothing OrElse cnd.Lit Is Nothing Then Return False
                Dim pattern As String = "^" & Regex.Escape(cnd.Lit).Replace("%", ".*").Replace("_", ".") & "$"
                Return Regex.IsMatch(v, pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            End If
            If cnd.Lit Is Nothing Then Return String.IsNullOrEmpty(v)
            Return Eq(If(v, ""), cnd.Lit)
        End Function

        ''' <summary>field, object.field, relationship.field or object.relationship.field.</summary>
        Private Function Resolve(ByVal o As SObj, ByVal path As String) As Path
            Dim s As List(Of String) = path.Split("."c).ToList()
            If s.Count > 1 AndAlso Eq(s(0), o.Name) Then s.RemoveAt(0)
            If s.Count = 1 AndAlso o.Field(s(0)) IsNot Nothing Then Return New Path With {.Field = o.Field(s(0))}
            If s.Count = 2 Then
                ' WhoId and WhatId have no Target, so a path like Who.Name fails with
                ' INVALID_FIELD here, while Salesforce resolves such polymorphic relationships for
                ' common fields like Name.
                Dim rel As Fld = o.Fields.Find(Function(f) f.Target IsNot Nothing AndAlso Eq(f.Relationship, s(0)))
                If rel IsNot Nothing AndAlso ObjOf(rel.Target).Field(s(1)) IsNot Nothing Then
                    Return New Path With {.Rel = rel, .Field = ObjOf(rel.Target).Field(s(1))}
                End If
            End If
            Throw New Fault("INVALID_FIELD", "No such column '" & path & "' on entity '" & o.Name & "'.")
        End Function

        ''' <summary>Words, ',', '=', and strings (kept with a leading quote, escapes undone).</summary>
        Private Shared Function Tokens(ByVal q As String) As List(Of String)
            Dim t As New List(Of String)
            Dim i As Integer = 0
            q = If(q, "")
            While i < q.Length
                Dim ch As Char = q(i)
                If Char.IsWhiteSpace(ch) Then
                    i += 1
                ElseIf ch = "'"c Then
                    Dim sb As New StringBuilder("'")
                    i += 1
                    While i < q.Length AndAlso q(i) <> "'"c
                        If q(i) = "\"c AndAlso i + 1 < q.Length Then i += 1
                        sb.Append(q(i))
                        i += 1
                    End While
                    If i >= q.Length Then Throw Malformed("unterminated string")
                    i += 1
                    t.Add(sb.ToString())
                ElseIf Char.IsLetterOrDigit(ch) OrElse ch = "_"c OrElse ch = "."c Then
                    Dim j As Integer = i
                    While j < q.Length AndAlso (Char.IsLetterOrDigit(q(j)) OrElse q(j) = "_"c OrElse q(j) = "."c)
                        j += 1
                    End While
                    t.Add(q.Substring(i, j - i))
                    i = j
                ElseIf ch = ","c OrElse ch = "="c Then
                    t.Add(ch)
                    i += 1
                Else
                    Throw Malformed("unexpected '" & ch & "'")
                End If
            End While
            Return t
        End Function

        Private Shared Function Malformed(ByVal message As String) As Fault
            Return New Fault("MALFORMED_QUERY", message)
        End Function

        Private Shared Function Accept(ByVal t As List(Of String), ByRef i As Integer, ByVal word As String) As Boolean
            If i >= t.Count OrElse Not Eq(t(i), word) Then Return False
            i += 1
            Return True
        End Function

        Private Shared Sub Expect(ByVal t As List(Of String), ByRef i As Integer, ByVal word As String)
            If Not Accept(t, i, word) Then Throw Malformed("expected " & word.ToUpper() & If(i < t.Count, " at '" & t(i) & "'", " at the end"))
        End Sub

        Private Shared Function Ident(ByVal t As List(Of String), ByRef i As Integer) As String
            If i >= t.Count OrElse t(i).StartsWith("'") OrElse t(i) = "," OrElse t(i) = "=" Then Throw Malformed("expected a name" & If(i < t.Count, " at '" & t(i) & "'", " at the end"))
            i += 1
            Return t(i - 1)
        End Function

#End Region

    End Class

End Namespace
