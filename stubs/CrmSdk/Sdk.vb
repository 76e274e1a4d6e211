' Stand-in for the Microsoft Dynamics CRM 4.0 SDK (Microsoft.Crm.Sdk, Microsoft.Crm.Sdk.Query,
' Microsoft.Crm.Sdk.Metadata), in process: the entity, property and value types, the type
' helpers, the query and the metadata classes that the application uses. Written from how the
' application calls them; the server side is in Server.vb.

Namespace Microsoft.Crm.Sdk

    Public Class CrmAuthenticationToken
        Public Property AuthenticationType As Integer
        Public Property OrganizationName As String
        Public Property CrmTicket As String
        Public Property CallerId As Guid
    End Class

    Public Class Moniker
        Public Property Id As Guid
        Public Property Name As String
    End Class

    Public Class BusinessEntity
    End Class

    Public Class DynamicEntity
        Inherits BusinessEntity
        Public Property Name As String
        Public Property Properties As New PropertyCollection

        ''' <summary>The value of the named property; KeyNotFoundException when it is absent.</summary>
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Properties(name)
            End Get
        End Property
    End Class

    ''' <summary>Properties in insertion order; names compare case-blind.</summary>
    Public Class PropertyCollection
        Implements IEnumerable

        Private ReadOnly list As New List(Of [Property])

        Public Sub Add(ByVal p As [Property])
            list.Add(p)
        End Sub

        Public Function Contains(ByVal name As String) As Boolean
            Return Find(name) IsNot Nothing
        End Function

        Public Sub Remove(ByVal name As String)
            list.Remove(Find(name))
        End Sub

        ''' <summary>
        ''' Get yields the property's value (a String, a Key, ...) and throws
        ''' KeyNotFoundException for a missing name. Set takes a Property and replaces the one of
        ''' that name, or adds it.
        ''' </summary>
        Default Public Property Item(ByVal name As String) As Object
            Get
                Dim p As [Property] = Find(name)
                If p Is Nothing Then Throw New KeyNotFoundException("The property '" & name & "' is not in the collection.")
                Return p.Raw
            End Get
            Set(ByVal value As Object)
                Dim i As Integer = list.IndexOf(Find(name))
                If i < 0 Then list.Add(DirectCast(value, [Property])) Else list(i) = DirectCast(value, [Property])
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function

        Friend Function Find(ByVal name As String) As [Property]
            Return list.Find(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public MustInherit Class [Property]
        Private Shared ReadOnly CloneMethod As System.Reflection.MethodInfo =
            GetType(Object).GetMethod("MemberwiseClone", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)

        Public Property Name As String

        ''' <summary>The derived class's Value, whatever its type.</summary>
        Friend Property Raw As Object
            Get
                Return Me.GetType().GetProperty("Value").GetValue(Me, Nothing)
            End Get
            Set(ByVal value As Object)
                Me.GetType().GetProperty("Value").SetValue(Me, value, Nothing)
            End Set
        End Property

        ''' <summary>A copy that shares nothing mutable with this one, as a round trip to a server would give.</summary>
        Friend Function Copy() As [Property]
            Dim c As [Property] = DirectCast(MemberwiseClone(), [Property])
            Dim v As Object = Raw
            If v IsNot Nothing AndAlso Not TypeOf v Is String Then c.Raw = CloneMethod.Invoke(v, Nothing)
            Return c
        End Function
    End Class

    Public Class StringProperty : Inherits [Property] : Public Property Value As String : End Class
    Public Class CrmNumberProperty : Inherits [Property] : Public Property Value As CrmNumber : End Class
    Public Class CrmBooleanProperty : Inherits [Property] : Public Property Value As CrmBoolean : End Class
    Public Class PicklistProperty : Inherits [Property] : Public Property Value As Picklist : End Class
    Public Class StateProperty : Inherits [Property] : Public Property Value As String : End Class
    Public Class StatusProperty : Inherits [Property] : Public Property Value As Status : End Class
    Public Class CrmDecimalProperty : Inherits [Property] : Public Property Value As CrmDecimal : End Class
    Public Class CrmFloatProperty : Inherits [Property] : Public Property Value As CrmFloat : End Class
    Public Class CrmMoneyProperty : Inherits [Property] : Public Property Value As CrmMoney : End Class
    Public Class CrmDateTimeProperty : Inherits [Property] : Public Property Value As CrmDateTime : End Class
    Public Class OwnerProperty : Inherits [Property] : Public Property Value As Owner : End Class
    Public Class KeyProperty : Inherits [Property] : Public Property Value As Key : End Class
    Public Class CustomerProperty : Inherits [Property] : Public Property Value As Customer : End Class
    Public Class UniqueIdentifierProperty : Inherits [Property] : Public Property Value As UniqueIdentifier : End Class

    Public Class LookupProperty
        Inherits [Property]
        Public Property Value As Lookup
        Public Sub New(ByVal name As String, ByVal value As Lookup)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class DynamicEntityArrayProperty
        Inherits [Property]
        Public Property Value As DynamicEntity()
        Public Sub New(ByVal name As String, ByVal value As DynamicEntity())
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    ''' <summary>
    ''' These value classes hold only Value. In the SDK, CrmNumber, CrmBoolean and the like also
    ''' carry IsNull and IsNullSpecified, so code that sets IsNull to clear a field finds no such
    ''' member here.
    ''' </summary>
    Public Class CrmNumber : Public Property Value As Integer : End Class
    Public Class CrmBoolean : Public Property Value As Boolean : End Class
    Public Class Picklist : Public Property Value As Integer : End Class
    Public Class Status : Public Property Value As Integer : End Class
    Public Class CrmDecimal : Public Property Value As Decimal : End Class
    Public Class CrmFloat : Public Property Value As Double : End Class
    Public Class CrmMoney : Public Property Value As Decimal : End Class
    ''' <summary>The date and time as text, "yyyy-MM-ddTHH:mm:ss".</summary>
    Public Class CrmDateTime : Public Property Value As String : End Class
    Public Class Key : Public Property Value As Guid : End Class
    Public Class UniqueIdentifier : Public Property Value As Guid : End Class
    Public Class EntityNameReference : Public Property Value As String : End Class
    Public Class Owner : Public Property type As String : Public Property Value As Guid : End Class
    Public Class Customer : Public Property type As String : Public Property Value As Guid : End Class

    Public Class Lookup
        Public Property type As String
        Public Property Value As Guid
        Public Sub New()
        End Sub
        Public Sub New(ByVal type As String, ByVal value As Guid)
            Me.type = type
            Me.Value = value
        End Sub
    End Class

    Public NotInheritable Class CrmTypes
        Public Shared Function CreateStringProperty(ByVal name As String, ByVal value As String) As StringProperty
            Return New StringProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateCrmNumberProperty(ByVal name As String, ByVal value As CrmNumber) As CrmNumberProperty
            Return New CrmNumberProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateCrmBooleanProperty(ByVal name As String, ByVal value As CrmBoolean) As CrmBooleanProperty
            Return New CrmBooleanProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreatePicklistProperty(ByVal name As String, ByVal value As Picklist) As PicklistProperty
            Return New PicklistProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateLookupProperty(ByVal name As String, ByVal value As Lookup) As LookupProperty
            Return New LookupProperty(name, value)
        End Function
        Public Shared Function CreateStateProperty(ByVal name As String, ByVal value As String) As StateProperty
            Return New StateProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateStatusProperty(ByVal name As String, ByVal value As Status) As StatusProperty
            Return New StatusProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateCrmDecimalProperty(ByVal name As String, ByVal value As CrmDecimal) As CrmDecimalProperty
            Return New CrmDecimalProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateCrmFloatProperty(ByVal name As String, ByVal value As CrmFloat) As CrmFloatProperty
            Return New CrmFloatProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateCrmMoneyProperty(ByVal name As String, ByVal value As CrmMoney) As CrmMoneyProperty
            Return New CrmMoneyProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateCrmDateTimeProperty(ByVal name As String, ByVal value As CrmDateTime) As CrmDateTimeProperty
            Return New CrmDateTimeProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateOwnerProperty(ByVal name As String, ByVal value As Owner) As OwnerProperty
            Return New OwnerProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateCustomerProperty(ByVal name As String, ByVal value As Customer) As CustomerProperty
            Return New CustomerProperty With {.Name = name, .Value = value}
        End Function
        Public Shared Function CreateUniqueIdentifierProperty(ByVal name As String, ByVal value As UniqueIdentifier) As UniqueIdentifierProperty
            Return New UniqueIdentifierProperty With {.Name = name, .Value = value}
        End Function

        Public Shared Function CreateCrmNumber(ByVal value As Integer) As CrmNumber
            Return New CrmNumber With {.Value = value}
        End Function
        Public Shared Function CreateCrmBoolean(ByVal value As Boolean) As CrmBoolean
            Return New CrmBoolean With {.Value = value}
        End Function
        Public Shared Function CreatePicklist(ByVal value As Integer) As Picklist
            Return New Picklist With {.Value = value}
        End Function
        Public Shared Function CreateStatus(ByVal value As Integer) As Status
            Return New Status With {.Value = value}
        End Function
        Public Shared Function CreateCrmDecimal(ByVal value As Decimal) As CrmDecimal
            Return New CrmDecimal With {.Value = value}
        End Function
        Public Shared Function CreateCrmFloat(ByVal value As Double) As CrmFloat
            Return New CrmFloat With {.Value = value}
        End Function
        Public Shared Function CreateCrmMoney(ByVal value As Decimal) As CrmMoney
            Return New CrmMoney With {.Value = value}
        End Function
        Public Shared Function CreateCrmDateTime(ByVal value As DateTime) As CrmDateTime
            Return New CrmDateTime With {.Value = value.ToString("yyyy-MM-ddTHH:mm:ss")}
        End Function
        Public Shared Function CreateLookup(ByVal type As String, ByVal value As Guid) As Lookup
            Return New Lookup(type, value)
        End Function
        Public Shared Function CreateOwner(ByVal type As String, ByVal value As Guid) As Owner
            Return New Owner With {.type = type, .Value = value}
        End Function
        Public Shared Function CreateCustomer(ByVal type As String, ByVal value As Guid) As Customer
            Return New Customer With {.type = type, .Value = value}
        End Function
        Public Shared Function CreateUniqueIdentifier(ByVal value As Guid) As UniqueIdentifier
            Return New UniqueIdentifier With {.Value = value}
        End Function
    End Class

    Public Class LocLabel
        Public Property LanguageCode As CrmNumber
        Public Property Label As String
    End Class

    Public Class CrmLabel
        Public Property LocLabels As LocLabel()
        Public Property UserLocLabel As LocLabel
    End Class

End Namespace

Namespace Microsoft.Crm.Sdk.Query

    Public Enum LogicalOperator
        [And]
        [Or]
    End Enum

    ''' <summary>
    ''' Only Equal and Like exist here, and Server.vb treats anything other than Like as Equal. The
    ''' SDK's ConditionOperator also has NotEqual, Null, NotNull, In, GreaterThan and many more.
    ''' </summary>
    Public Enum ConditionOperator
        Equal
        [Like]
    End Enum

    ''' <summary>
    ''' Only AllColumns derives from this here. The SDK also has ColumnSet, which names the
    ''' attributes to return, and this stub's server cannot answer that case.
    ''' </summary>
    Public MustInherit Class ColumnSetBase
    End Class

    Public Class AllColumns
        Inherits ColumnSetBase
    End Class

    Public Class FilterExpression
        Public Property FilterOperator As LogicalOperator
        Friend ReadOnly Conditions As New List(Of Tuple(Of String, ConditionOperator, Object))

        Public Sub AddCondition(ByVal attributeName As String, ByVal conditionOperator As ConditionOperator, ByVal value As Object)
            Conditions.Add(Tuple.Create(attributeName, conditionOperator, value))
        End Sub
    End Class

    Public Class QueryExpression
        Public Property EntityName As String
        Public Property Criteria As FilterExpression
        Public Property ColumnSet As ColumnSetBase
        Public Sub New()
        End Sub
        Public Sub New(ByVal entityName As String)
            Me.EntityName = entityName
        End Sub
    End Class

End Namespace

Namespace Microsoft.Crm.Sdk.Metadata

    Public Enum AttributeType
        [Boolean]
        CalendarRules
        Customer
        DateTime
        [Decimal]
        Float
        [Integer]
        Lookup
        Memo
        Money
        Owner
        PartyList
        Picklist
        PrimaryKey
        State
        Status
        [String]
        UniqueIdentifier
        Virtual
    End Enum

    Public Enum EntityItems
        EntityOnly
        IncludeAttributes
        All
    End Enum

    Public Enum MetadataItems
        EntitiesOnly
        All
    End Enum

    Public Class CrmAttributeType
        Public Property Value As AttributeType
    End Class

    Public Class AttributeMetadata
        Public Property LogicalName As String
        Public Property DisplayName As CrmLabel
        Public Property AttributeType As CrmAttributeType
        Public Property ValidForCreate As CrmBoolean
        Public Property ValidForUpdate As CrmBoolean
        Public Property ValidForRead As CrmBoolean
    End Class

    Public Class EntityMetadata
        Public Property LogicalName As String
        Public Property DisplayName As CrmLabel
        Public Property Attributes As AttributeMetadata()
    End Class

End Namespace
