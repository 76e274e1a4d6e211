Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SalesForce
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class MergeResult
        
        ''' <summary>
        ''' MergeResult is read from a merge response in urn:partner.soap.sforce.com. Each property
        ''' name is also its XML element name, case included. Renaming a property stops that element
        ''' from being read. The private fields are what Serializable binary serialization stores,
        ''' so renaming them breaks data already serialized that way. Error is a Visual Basic
        ''' keyword, so the element type is written in brackets.
        ''' </summary>
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private mergedRecordIdsField() As String
        
        Private successField As Boolean
        
        Private updatedRelatedIdsField() As String
        
        ''' <summary>
        ''' XmlElement on an array means there is no wrapper element. Each error is its own errors
        ''' element directly inside the result, in array order. When no such element arrives the
        ''' array can be Nothing, so test for Nothing as well as for zero length.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With IsNullable, a Nothing id is written as an element marked xsi:nil instead of being
        ''' left out, and a nil id is read back as Nothing. Check success before relying on id.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A flattened array like errors: one mergedRecordIds element per id. It can be Nothing
        ''' when the response has none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mergedRecordIds")>  _
        Public Property mergedRecordIds() As String()
            Get
                Return Me.mergedRecordIdsField
            End Get
            Set
                Me.mergedRecordIdsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' success is a Boolean with no matching successSpecified member. It is therefore always
        ''' written, and a response that lacks the element reads as False.
        ''' </summary>
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Another flattened array, and it can be Nothing rather than empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("updatedRelatedIds")>  _
        Public Property updatedRelatedIds() As String()
            Get
                Return Me.updatedRelatedIdsField
            End Get
            Set
                Me.updatedRelatedIdsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class MergeRequest
        
        ''' <summary>
        ''' MergeRequest is sent to the service. The serializer writes properties in the order they
        ''' are declared, so moving masterRecord below recordToMergeIds changes the XML the service
        ''' receives.
        ''' </summary>
        Private masterRecordField As sObject
        
        Private recordToMergeIdsField() As String
        
        Public Property masterRecord() As sObject
            Get
                Return Me.masterRecordField
            End Get
            Set
                Me.masterRecordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each id becomes its own recordToMergeIds element. An empty or Nothing array writes no
        ''' element at all, and the request then names no records to merge.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recordToMergeIds")>  _
        Public Property recordToMergeIds() As String()
            Get
                Return Me.recordToMergeIdsField
            End Get
            Set
                Me.recordToMergeIdsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class UpsertResult
        
        ''' <summary>
        ''' UpsertResult holds two plain Booleans, created and success. Missing elements read as
        ''' False, so a default instance looks like a failed call rather than a successful one.
        ''' </summary>
        Private createdField As Boolean
        
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private successField As Boolean
        
        Public Property created() As Boolean
            Get
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nillable like the id in MergeResult: xsi:nil is read back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class SaveResult
        
        ''' <summary>
        ''' SaveResult follows the same rules as MergeResult. id may be written and read as xsi:nil,
        ''' errors may be Nothing, and success is False when absent.
        ''' </summary>
        Private errorsField() As [Error]
        
        Private idField As String
        
        Private successField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("errors")>  _
        Public Property errors() As [Error]()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeTab
        
        ''' <summary>
        ''' custom reads as False when absent. The URL properties are kept as plain strings exactly
        ''' as sent, and nothing here parses them.
        ''' </summary>
        Private customField As Boolean
        
        Private iconUrlField As String
        
        Private labelField As String
        
        Private miniIconUrlField As String
        
        Private sobjectNameField As String
        
        Private urlField As String
        
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set
                Me.customField = value
            End Set
        End Property
        
        Public Property iconUrl() As String
            Get
                Return Me.iconUrlField
            End Get
            Set
                Me.iconUrlField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property miniIconUrl() As String
            Get
                Return Me.miniIconUrlField
            End Get
            Set
                Me.miniIconUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only sobjectName is nillable in this class. The other strings are simply omitted from
        ''' the XML when they are Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property sobjectName() As String
            Get
                Return Me.sobjectNameField
            End Get
            Set
                Me.sobjectNameField = value
            End Set
        End Property
        
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeTabSetResult
        
        ''' <summary>
        ''' selected reads as False when absent. tabs is a flattened array of tabs elements and can
        ''' be Nothing.
        ''' </summary>
        Private labelField As String
        
        Private logoUrlField As String
        
        Private namespaceField As String
        
        Private selectedField As Boolean
        
        Private tabsField() As DescribeTab
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property logoUrl() As String
            Get
                Return Me.logoUrlField
            End Get
            Set
                Me.logoUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' namespace is a Visual Basic keyword, so the brackets let it be used as a property name.
        ''' The XML element name is still namespace.
        ''' </summary>
        Public Property [namespace]() As String
            Get
                Return Me.namespaceField
            End Get
            Set
                Me.namespaceField = value
            End Set
        End Property
        
        Public Property selected() As Boolean
            Get
                Return Me.selectedField
            End Get
            Set
                Me.selectedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("tabs")>  _
        Public Property tabs() As DescribeTab()
            Get
                Return Me.tabsField
            End Get
            Set
                Me.tabsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutItem
        
        Private itemApiNameField As String
        
        Public Property itemApiName() As String
            Get
                Return Me.itemApiNameField
            End Get
            Set
                Me.itemApiNameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutSection
        
        ''' <summary>
        ''' items is a flattened array of items elements and can be Nothing for a section with no
        ''' items.
        ''' </summary>
        Private entityApiNameField As String
        
        Private itemsField() As DescribeSoftphoneLayoutItem
        
        Public Property entityApiName() As String
            Get
                Return Me.entityApiNameField
            End Get
            Set
                Me.entityApiNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("items")>  _
        Public Property items() As DescribeSoftphoneLayoutItem()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneScreenPopOption
        
        ''' <summary>
        ''' matchType and screenPopType are plain strings, not enums. Any value the service sends is
        ''' kept as is, and no set of allowed values is checked here.
        ''' </summary>
        Private matchTypeField As String
        
        Private screenPopDataField As String
        
        Private screenPopTypeField As String
        
        Public Property matchType() As String
            Get
                Return Me.matchTypeField
            End Get
            Set
                Me.matchTypeField = value
            End Set
        End Property
        
        Public Property screenPopData() As String
            Get
                Return Me.screenPopDataField
            End Get
            Set
                Me.screenPopDataField = value
            End Set
        End Property
        
        Public Property screenPopType() As String
            Get
                Return Me.screenPopTypeField
            End Get
            Set
                Me.screenPopTypeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutInfoField
        
        Private nameField As String
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutCallType
        
        ''' <summary>
        ''' A call type owns three separate flattened arrays: infoFields, screenPopOptions and
        ''' sections. Any of them can be Nothing independently of the others.
        ''' </summary>
        Private infoFieldsField() As DescribeSoftphoneLayoutInfoField
        
        Private nameField As String
        
        Private screenPopOptionsField() As DescribeSoftphoneScreenPopOption
        
        ''' <summary>
        ''' Also a plain string, stored without checking against any list of values.
        ''' </summary>
        Private screenPopsOpenWithinField As String
        
        Private sectionsField() As DescribeSoftphoneLayoutSection
        
        <System.Xml.Serialization.XmlElementAttribute("infoFields")>  _
        Public Property infoFields() As DescribeSoftphoneLayoutInfoField()
            Get
                Return Me.infoFieldsField
            End Get
            Set
                Me.infoFieldsField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("screenPopOptions")>  _
        Public Property screenPopOptions() As DescribeSoftphoneScreenPopOption()
            Get
                Return Me.screenPopOptionsField
            End Get
            Set
                Me.screenPopOptionsField = value
            End Set
        End Property
        
        Public Property screenPopsOpenWithin() As String
            Get
                Return Me.screenPopsOpenWithinField
            End Get
            Set
                Me.screenPopsOpenWithinField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sections")>  _
        Public Property sections() As DescribeSoftphoneLayoutSection()
            Get
                Return Me.sectionsField
            End Get
            Set
                Me.sectionsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeSoftphoneLayoutResult
        
        ''' <summary>
        ''' A softphone layout forms a tree: the result holds call types, call types hold sections,
        ''' and sections hold items. Each level's array is flattened and can be Nothing.
        ''' </summary>
        Private callTypesField() As DescribeSoftphoneLayoutCallType
        
        Private idField As String
        
        Private nameField As String
        
        <System.Xml.Serialization.XmlElementAttribute("callTypes")>  _
        Public Property callTypes() As DescribeSoftphoneLayoutCallType()
            Get
                Return Me.callTypesField
            End Get
            Set
                Me.callTypesField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class PicklistForRecordType
        
        ''' <summary>
        ''' picklistName pairs with picklistValues, but nothing here checks that the entries belong
        ''' to that name.
        ''' </summary>
        Private picklistNameField As String
        
        Private picklistValuesField() As PicklistEntry
        
        Public Property picklistName() As String
            Get
                Return Me.picklistNameField
            End Get
            Set
                Me.picklistNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable on an array element means each Nothing entry is written as its own
        ''' picklistValues element marked xsi:nil, instead of being dropped. A nil element read from
        ''' the service becomes a Nothing entry. Loops over this array must allow for Nothing
        ''' entries, not only for a Nothing array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("picklistValues", IsNullable:=true)>  _
        Public Property picklistValues() As PicklistEntry()
            Get
                Return Me.picklistValuesField
            End Get
            Set
                Me.picklistValuesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class PicklistEntry
        
        ''' <summary>
        ''' active and defaultValue read as False when absent. Nothing here stops more than one
        ''' entry from having defaultValue set.
        ''' </summary>
        Private activeField As Boolean
        
        Private defaultValueField As Boolean
        
        Private labelField As String
        
        Private validForField() As Byte
        
        Private valueField As String
        
        Public Property active() As Boolean
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property defaultValue() As Boolean
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A nil label is read as Nothing. value is not nillable, so a Nothing value is omitted
        ''' when written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The base64Binary data type makes the serializer carry these bytes as base64 text. For
        ''' example, the three bytes 1, 2, 3 travel as "AQID". The property holds the decoded bytes,
        ''' and nothing here checks their length or content.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property validFor() As Byte()
            Get
                Return Me.validForField
            End Get
            Set
                Me.validForField = value
            End Set
        End Property
        
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside a Set block, value names the setter's parameter, not this property. This
                ' line stores the incoming string and does not call the property again.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RecordTypeMapping
        
        ''' <summary>
        ''' available and defaultRecordTypeMapping read as False when absent. recordTypeId is
        ''' nillable, but layoutId is not, so a Nothing layoutId is left out when written.
        ''' </summary>
        Private availableField As Boolean
        
        Private defaultRecordTypeMappingField As Boolean
        
        Private layoutIdField As String
        
        Private nameField As String
        
        Private picklistsForRecordTypeField() As PicklistForRecordType
        
        Private recordTypeIdField As String
        
        Public Property available() As Boolean
            Get
                Return Me.availableField
            End Get
            Set
                Me.availableField = value
            End Set
        End Property
        
        Public Property defaultRecordTypeMapping() As Boolean
            Get
                Return Me.defaultRecordTypeMappingField
            End Get
            Set
                Me.defaultRecordTypeMappingField = value
            End Set
        End Property
        
        Public Property layoutId() As String
            Get
                Return Me.layoutIdField
            End Get
            Set
                Me.layoutIdField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' As with picklistValues, each Nothing entry here travels as a nil picklistsForRecordType
        ''' element, and a nil element comes back as a Nothing entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("picklistsForRecordType", IsNullable:=true)>  _
        Public Property picklistsForRecordType() As PicklistForRecordType()
            Get
                Return Me.picklistsForRecordTypeField
            End Get
            Set
                Me.picklistsForRecordTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property recordTypeId() As String
            Get
                Return Me.recordTypeIdField
            End Get
            Set
                Me.recordTypeIdField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RelatedListSort
        
        ''' <summary>
        ''' ascending reads as False when absent, which is indistinguishable from a descending sort.
        ''' </summary>
        Private ascendingField As Boolean
        
        Private columnField As String
        
        Public Property ascending() As Boolean
            Get
                Return Me.ascendingField
            End Get
            Set
                Me.ascendingField = value
            End Set
        End Property
        
        Public Property column() As String
            Get
                Return Me.columnField
            End Get
            Set
                Me.columnField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RelatedListColumn
        
        Private fieldField As String
        
        Private formatField As String
        
        Private labelField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' field and format are nillable, while label and name are not. A Nothing label or name is
        ''' omitted rather than sent as nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property format() As String
            Get
                Return Me.formatField
            End Get
            Set
                Me.formatField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class RelatedList
        
        ''' <summary>
        ''' The columns array is flattened and can be Nothing.
        ''' </summary>
        Private columnsField() As RelatedListColumn
        
        Private customField As Boolean
        
        Private fieldField As String
        
        Private labelField As String
        
        ''' <summary>
        ''' limitRows reads as 0 when absent. The setter stores any Integer, including negative
        ''' ones.
        ''' </summary>
        Private limitRowsField As Integer
        
        Private nameField As String
        
        Private sobjectField As String
        
        ''' <summary>
        ''' sort holds several sort keys in the order their elements appear, and can be Nothing when
        ''' there is no sort.
        ''' </summary>
        Private sortField() As RelatedListSort
        
        <System.Xml.Serialization.XmlElementAttribute("columns")>  _
        Public Property columns() As RelatedListColumn()
            Get
                Return Me.columnsField
            End Get
            Set
                Me.columnsField = value
            End Set
        End Property
        
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set
                Me.customField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property limitRows() As Integer
            Get
                Return Me.limitRowsField
            End Get
            Set
                Me.limitRowsField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sort")>  _
        Public Property sort() As RelatedListSort()
            Get
                Return Me.sortField
            End Get
            Set
                Me.sortField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutComponent
        
        ''' <summary>
        ''' displayLines and tabOrder read as 0 when absent, and the setters accept any Integer.
        ''' </summary>
        Private displayLinesField As Integer
        
        Private tabOrderField As Integer
        
        Private typeField As layoutComponentType
        
        Private valueField As String
        
        Public Property displayLines() As Integer
            Get
                Return Me.displayLinesField
            End Get
            Set
                Me.displayLinesField = value
            End Set
        End Property
        
        Public Property tabOrder() As Integer
            Get
                Return Me.tabOrderField
            End Get
            Set
                Me.tabOrderField = value
            End Set
        End Property
        
        Public Property type() As layoutComponentType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutItem
        
        ''' <summary>
        ''' editable, placeholder and required read as False when absent. Nothing here ties them to
        ''' each other or to layoutComponents.
        ''' </summary>
        Private editableField As Boolean
        
        Private labelField As String
        
        Private layoutComponentsField() As DescribeLayoutComponent
        
        Private placeholderField As Boolean
        
        Private requiredField As Boolean
        
        Public Property editable() As Boolean
            Get
                Return Me.editableField
            End Get
            Set
                Me.editableField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("layoutComponents")>  _
        Public Property layoutComponents() As DescribeLayoutComponent()
            Get
                Return Me.layoutComponentsField
            End Get
            Set
                Me.layoutComponentsField = value
            End Set
        End Property
        
        Public Property placeholder() As Boolean
            Get
                Return Me.placeholderField
            End Get
            Set
                Me.placeholderField = value
            End Set
        End Property
        
        Public Property required() As Boolean
            Get
                Return Me.requiredField
            End Get
            Set
                Me.requiredField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutRow
        
        ''' <summary>
        ''' numItems is sent separately from layoutItems, and the setters never keep the two in
        ''' step. Use layoutItems, checked for Nothing, when looping.
        ''' </summary>
        Private layoutItemsField() As DescribeLayoutItem
        
        Private numItemsField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute("layoutItems")>  _
        Public Property layoutItems() As DescribeLayoutItem()
            Get
                Return Me.layoutItemsField
            End Get
            Set
                Me.layoutItemsField = value
            End Set
        End Property
        
        Public Property numItems() As Integer
            Get
                Return Me.numItemsField
            End Get
            Set
                Me.numItemsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutSection
        
        ''' <summary>
        ''' columns and rows are plain counts that read as 0 when absent. They are not derived from
        ''' layoutRows, and nothing keeps them in step with it. The name columns is an Integer here
        ''' but an array in RelatedList.
        ''' </summary>
        Private columnsField As Integer
        
        Private headingField As String
        
        Private layoutRowsField() As DescribeLayoutRow
        
        Private rowsField As Integer
        
        Private useCollapsibleSectionField As Boolean
        
        Private useHeadingField As Boolean
        
        Public Property columns() As Integer
            Get
                Return Me.columnsField
            End Get
            Set
                Me.columnsField = value
            End Set
        End Property
        
        Public Property heading() As String
            Get
                Return Me.headingField
            End Get
            Set
                Me.headingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("layoutRows")>  _
        Public Property layoutRows() As DescribeLayoutRow()
            Get
                Return Me.layoutRowsField
            End Get
            Set
                Me.layoutRowsField = value
            End Set
        End Property
        
        Public Property rows() As Integer
            Get
                Return Me.rowsField
            End Get
            Set
                Me.rowsField = value
            End Set
        End Property
        
        Public Property useCollapsibleSection() As Boolean
            Get
                Return Me.useCollapsibleSectionField
            End Get
            Set
                Me.useCollapsibleSectionField = value
            End Set
        End Property
        
        Public Property useHeading() As Boolean
            Get
                Return Me.useHeadingField
            End Get
            Set
                Me.useHeadingField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutButton
        
        Private customField As Boolean
        
        Private labelField As String
        
        Private nameField As String
        
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set
                Me.customField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayout
        
        ''' <summary>
        ''' detailLayoutSections and editLayoutSections share the DescribeLayoutSection type but
        ''' come from separate elements. Either one can be Nothing while the other is filled.
        ''' </summary>
        Private buttonLayoutSectionField() As DescribeLayoutButton
        
        Private detailLayoutSectionsField() As DescribeLayoutSection
        
        Private editLayoutSectionsField() As DescribeLayoutSection
        
        Private idField As String
        
        Private relatedListsField() As RelatedList
        
        ''' <summary>
        ''' XmlArrayItem, unlike the XmlElement arrays elsewhere in these classes, adds a wrapper.
        ''' One buttonLayoutSection element holds the buttons, and each child element is named
        ''' detailButtons. IsNullable is false, so Nothing entries are skipped when writing, and
        ''' fewer buttons can be written than the array holds.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("detailButtons", IsNullable:=false)>  _
        Public Property buttonLayoutSection() As DescribeLayoutButton()
            Get
                Return Me.buttonLayoutSectionField
            End Get
            Set
                Me.buttonLayoutSectionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("detailLayoutSections")>  _
        Public Property detailLayoutSections() As DescribeLayoutSection()
            Get
                Return Me.detailLayoutSectionsField
            End Get
            Set
                Me.detailLayoutSectionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("editLayoutSections")>  _
        Public Property editLayoutSections() As DescribeLayoutSection()
            Get
                Return Me.editLayoutSectionsField
            End Get
            Set
                Me.editLayoutSectionsField = value
            End Set
        End Property
        
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("relatedLists")>  _
        Public Property relatedLists() As RelatedList()
            Get
                Return Me.relatedListsField
            End Get
            Set
                Me.relatedListsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeLayoutResult
        
        ''' <summary>
        ''' layouts and recordTypeMappings are separate arrays. Any link between
        ''' RecordTypeMapping.layoutId and DescribeLayout.id is made by callers, and nothing here
        ''' checks that the two match. recordTypeSelectorRequired reads as False when absent.
        ''' </summary>
        Private layoutsField() As DescribeLayout
        
        Private recordTypeMappingsField() As RecordTypeMapping
        
        Private recordTypeSelectorRequiredField As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("layouts")>  _
        Public Property layouts() As DescribeLayout()
            Get
                Return Me.layoutsField
            End Get
            Set
                Me.layoutsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("recordTypeMappings")>  _
        Public Property recordTypeMappings() As RecordTypeMapping()
            Get
                Return Me.recordTypeMappingsField
            End Get
            Set
                Me.recordTypeMappingsField = value
            End Set
        End Property
        
        Public Property recordTypeSelectorRequired() As Boolean
            Get
                Return Me.recordTypeSelectorRequiredField
            End Get
            Set
                Me.recordTypeSelectorRequiredField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DataCategory
        
        ''' <summary>
        ''' DataCategory holds an array of itself, so a category group forms a tree with no depth
        ''' limit in the type. Code walking it has to expect childCategories to be Nothing or empty
        ''' at the leaves. A graph that points back to an ancestor makes the serializer fail with a
        ''' circular reference error when writing.
        ''' </summary>
        Private childCategoriesField() As DataCategory
        
        Private labelField As String
        
        Private nameField As String
        
        <System.Xml.Serialization.XmlElementAttribute("childCategories")>  _
        Public Property childCategories() As DataCategory()
            Get
                Return Me.childCategoriesField
            End Get
            Set
                Me.childCategoriesField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeDataCategoryGroupStructureResult
        
        ''' <summary>
        ''' topCategories holds the root categories of the group's tree. It can be Nothing when the
        ''' group sends none.
        ''' </summary>
        Private descriptionField As String
        
        Private labelField As String
        
        Private nameField As String
        
        Private sobjectField As String
        
        Private topCategoriesField() As DataCategory
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("topCategories")>  _
        Public Property topCategories() As DataCategory()
            Get
                Return Me.topCategoriesField
            End Get
            Set
                Me.topCategoriesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DataCategoryGroupSobjectTypePair
        
        Private dataCategoryGroupNameField As String
        
        Private sobjectField As String
        
        Public Property dataCategoryGroupName() As String
            Get
                Return Me.dataCategoryGroupNameField
            End Get
            Set
                Me.dataCategoryGroupNameField = value
            End Set
        End Property
        
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:partner.soap.sforce.com")>  _
    Partial Public Class DescribeDataCategoryGroupResult
        
        ''' <summary>
        ''' categoryCount reads as 0 when absent. It is stored as sent, and nothing here checks it
        ''' against any category array.
        ''' </summary>
        Private categoryCountField As Integer
        
        Private descriptionField As String
        
        Private labelField As String
        
        Private nameField As String
        
        Private sobjectField As String
        
        Public Property categoryCount() As Integer
            Get
                Return Me.categoryCountField
            End Get
            Set
                Me.categoryCountField = value
            End Set
        End Property
        
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property sobject() As String
            Get
                Return Me.sobjectField
            End Get
            Set
                Me.sobjectField = value
            End Set
        End Property
    End Class
    
End Namespace
