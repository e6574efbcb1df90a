' Defines the XML-serializable data classes exchanged with a SOAP web service: a SOAP header
' carrying a partner identifier, a response envelope with a return code, errors and per-entity
' results, and an abstract Entity base with concrete record types. Each class is a passive holder,
' with private backing fields exposed through get/set properties and no other logic.
' System.Xml.Serialization maps each public property to an element qualified by the namespace in
' the class's XmlTypeAttribute. A response is read into ATWSResponse, whose Entity() array is
' filled with the concrete subclasses that Entity registers through XmlInclude. Instances share no
' state, and no call order is required beyond setting properties before serialization.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.autotask.webservices6
    
    ''' <summary>
    ''' Inheriting SoapHeader lets a client proxy or service method attach this object as a SOAP
    ''' header. XmlRoot with IsNullable false means the serializer writes no xsi:nil root element
    ''' for a Nothing instance. Changing the namespace string on either attribute would stop the
    ''' element from matching the one the service sends or expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/", IsNullable:=false)>  _
    Public Class AutotaskIntegrations
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Holds whatever partner identifier the caller assigns. The class never checks or fills
        ''' it, so it is sent as-is and is omitted when left as Nothing.
        ''' </summary>
        Private partnerIDField As String
        
        ''' <summary>
        ''' Receives any XML attributes on the header element that are not mapped to a property. It
        ''' is reset on each deserialization, and when serializing, its contents are written back as
        ''' attributes of the same element.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Property PartnerID() As String
            Get
                Return Me.partnerIDField
            End Get
            Set
                Me.partnerIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute gives this array every unmapped attribute, so extra attributes from the
        ''' service are kept instead of dropped. Attributes added to it before serializing are
        ''' written out on the header element.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Plain result holder with a URL, an error code, a database type string and an integer named
    ''' CI. Nothing here validates or links the four values, so any meaning of their combinations
    ''' comes from the code that reads them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ATWSZoneInfo
        
        Private uRLField As String
        
        ''' <summary>
        ''' An Integer defaults to 0, so a response that omits this element cannot be told apart
        ''' from one that sends 0.
        ''' </summary>
        Private errorCodeField As Integer
        
        Private dataBaseTypeField As String
        
        Private ciField As Integer
        
        Public Property URL() As String
            Get
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property
        
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        Public Property DataBaseType() As String
            Get
                Return Me.dataBaseTypeField
            End Get
            Set
                Me.dataBaseTypeField = value
            End Set
        End Property
        
        Public Property CI() As Integer
            Get
                Return Me.ciField
            End Get
            Set
                Me.ciField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Flags plus a free-text string describing a duplicate check on an entity. Both Booleans
    ''' default to False when their elements are absent, so a missing flag reads the same as an
    ''' explicit false.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class EntityDuplicateStatus
        
        Private foundField As Boolean
        
        Private matchInfoField As String
        
        Private ignoredField As Boolean
        
        Public Property Found() As Boolean
            Get
                Return Me.foundField
            End Get
            Set
                Me.foundField = value
            End Set
        End Property
        
        Public Property MatchInfo() As String
            Get
                Return Me.matchInfoField
            End Get
            Set
                Me.matchInfoField = value
            End Set
        End Property
        
        Public Property Ignored() As Boolean
            Get
                Return Me.ignoredField
            End Get
            Set
                Me.ignoredField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Per-entity result of a write operation: a numeric id, a value of the
    ''' EntityReturnInfoDatabaseAction type, an optional EntityDuplicateStatus and a message.
    ''' Instances appear in ATWSResponse.EntityReturnInfoResults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class EntityReturnInfo
        
        ''' <summary>
        ''' Declared as Long, unlike the Object-typed Id properties on the Entity subclasses below,
        ''' so a Long key can be compared with those only after a cast or conversion.
        ''' </summary>
        Private entityIdField As Long
        
        Private databaseActionField As EntityReturnInfoDatabaseAction
        
        ''' <summary>
        ''' Stays Nothing unless the response contains the element, so a caller must test for
        ''' Nothing before reading Found, MatchInfo or Ignored.
        ''' </summary>
        Private duplicateStatusField As EntityDuplicateStatus
        
        Private messageField As String
        
        Public Property EntityId() As Long
            Get
                Return Me.entityIdField
            End Get
            Set
                Me.entityIdField = value
            End Set
        End Property
        
        Public Property DatabaseAction() As EntityReturnInfoDatabaseAction
            Get
                Return Me.databaseActionField
            End Get
            Set
                Me.databaseActionField = value
            End Set
        End Property
        
        Public Property DuplicateStatus() As EntityDuplicateStatus
            Get
                Return Me.duplicateStatusField
            End Get
            Set
                Me.duplicateStatusField = value
            End Set
        End Property
        
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps one error message. ATWSResponse holds a list of these rather than a single string, so
    ''' one call can report several errors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ATWSError
        
        Private messageField As String
        
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Envelope returned by service calls. ReturnCode is the status value, Errors lists problems,
    ''' and results arrive either as full entities in EntityResults or as per-entity outcomes in
    ''' EntityReturnInfoResults. Every array field starts as Nothing and nothing in this class
    ''' creates an empty array, so callers must test for Nothing before iterating.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ATWSResponse
        
        ''' <summary>
        ''' Defaults to 0 when the element is absent, so a missing code reads the same as 0.
        ''' </summary>
        Private returnCodeField As Integer
        
        ''' <summary>
        ''' Typed as the abstract Entity, so each element is built as the concrete subclass named by
        ''' the xsi:type attribute in the XML. This only works for subclasses registered with
        ''' XmlInclude on Entity.
        ''' </summary>
        Private entityResultsField() As Entity
        
        ''' <summary>
        ''' A free-form string beside EntityResults. This class does not check that it matches the
        ''' runtime types in that array.
        ''' </summary>
        Private entityResultTypeField As String
        
        Private errorsField() As ATWSError
        
        ''' <summary>
        ''' Parallel to EntityResults but holds outcome records (id, action, duplicate status,
        ''' message) instead of full entity objects.
        ''' </summary>
        Private entityReturnInfoResultsField() As EntityReturnInfo
        
        Public Property ReturnCode() As Integer
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        Public Property EntityResults() As Entity()
            Get
                Return Me.entityResultsField
            End Get
            Set
                Me.entityResultsField = value
            End Set
        End Property
        
        Public Property EntityResultType() As String
            Get
                Return Me.entityResultTypeField
            End Get
            Set
                Me.entityResultTypeField = value
            End Set
        End Property
        
        Public Property Errors() As ATWSError()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        Public Property EntityReturnInfoResults() As EntityReturnInfo()
            Get
                Return Me.entityReturnInfoResultsField
            End Get
            Set
                Me.entityReturnInfoResultsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Each XmlInclude lets XmlSerializer recognise that subclass when an Entity or Entity() member
    ''' holds it, such as ATWSResponse.EntityResults. A new subclass that is not added to this list
    ''' makes the serializer throw when it meets that type. MustInherit means only the concrete
    ''' subclasses are ever created.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Task)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ActionType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Account)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceCallTicketResource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AttachmentInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QuoteLocation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Tax)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TaxCategory)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TaxRegion)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccountLocation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Service)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceBundle)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ShippingType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Quote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SalesOrder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Country)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(QuoteItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PurchaseOrderItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PurchaseOrder)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PurchaseOrderReceive)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InventoryTransfer)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InventoryItemSerialNumber)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InventoryItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InventoryLocation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceBundleService)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractServiceBundleUnit)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractServiceUnit)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractServiceAdjustment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractServiceBundleAdjustment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractRetainer)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractBlock)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractTicketPurchase)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractFactor)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractRate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractMilestone)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractNote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractServiceBundle)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractService)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TimeEntry)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Appointment)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceCallTask)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceCallTicket)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceCall)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ServiceCallTaskResource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Product)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProductVendor)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Project)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Phase)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Role)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Invoice)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AllocationCode)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Ticket)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Contact)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TicketNote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccountNote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccountToDo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Opportunity)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AccountTeam)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Contract)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InstalledProduct)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InstalledProductType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InstalledProductTypeUdfAssociation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Resource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BillingItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ClientPortalUser)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ExpenseReport)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ExpenseItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TaskNote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProjectNote)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(BillingItemApprovalLevel)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ContractCost)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProjectCost)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ChangeRequestLink)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TicketChangeRequestApproval)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TicketCost)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InternalLocation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserDefinedFieldDefinition)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(UserDefinedFieldListItem)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdditionalInvoiceFieldValue)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(InvoiceTemplate)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(PaymentTerm)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Department)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TaskPredecessor)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TaskSecondaryResource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(TicketSecondaryResource)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ResourceRole))>  _
    Public MustInherit Class Entity
        
        ''' <summary>
        ''' Stays Nothing unless set or present in the XML. The base class never fills it.
        ''' </summary>
        Private fieldsField() As Field
        
        ''' <summary>
        ''' The lowercase property name becomes the XML element name, so renaming it changes the
        ''' wire format. Subclasses below declare a Shadows Id of type Object. VB names are
        ''' case-insensitive, so that Id hides this one: code typed as the subclass sees the Object
        ''' field, code typed as Entity sees this Long field, and the two hold separate values that
        ''' are never synchronised.
        ''' </summary>
        Private idField As Long
        
        ''' <summary>
        ''' Name/value pairs kept apart from the typed subclass properties. The array stays Nothing
        ''' until assigned or deserialized.
        ''' </summary>
        Private userDefinedFieldsField() As UserDefinedField
        
        Public Property Fields() As Field()
            Get
                Return Me.fieldsField
            End Get
            Set
                Me.fieldsField = value
            End Set
        End Property
        
        Public Property id() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property UserDefinedFields() As UserDefinedField()
            Get
                Return Me.userDefinedFieldsField
            End Get
            Set
                Me.userDefinedFieldsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Metadata record for one field: name, label, type string, length, description, several
    ''' capability flags, reference and picklist details, and a default value. The Booleans have no
    ''' Specified companions, so an absent flag and an explicit false both read as False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Field
        
        Private nameField As String
        
        Private labelField As String
        
        Private typeField As String
        
        ''' <summary>
        ''' Integer that defaults to 0, so an absent length reads as 0 and is not distinguishable
        ''' from a real zero.
        ''' </summary>
        Private lengthField As Integer
        
        Private descriptionField As String
        
        Private isRequiredField As Boolean
        
        Private isReadOnlyField As Boolean
        
        Private isQueryableField As Boolean
        
        ''' <summary>
        ''' Pairs with ReferenceEntityType. Nothing here enforces that the string is filled when
        ''' this flag is True, or empty when it is False.
        ''' </summary>
        Private isReferenceField As Boolean
        
        Private referenceEntityTypeField As String
        
        ''' <summary>
        ''' Pairs with PicklistValues in the same way. The class does not check that the array is
        ''' non-empty when this is True.
        ''' </summary>
        Private isPickListField As Boolean
        
        ''' <summary>
        ''' Array of PickListValue entries that stays Nothing unless supplied. Each entry carries
        ''' its own parentValue string, which sits beside PicklistParentValueField on this class.
        ''' </summary>
        Private picklistValuesField() As PickListValue
        
        Private picklistParentValueFieldField As String
        
        ''' <summary>
        ''' Kept as a string whatever the Type says, so a caller must convert it before use and must
        ''' handle Nothing when no default is sent.
        ''' </summary>
        Private defaultValueField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property Length() As Integer
            Get
                Return Me.lengthField
            End Get
            Set
                Me.lengthField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property IsRequired() As Boolean
            Get
                Return Me.isRequiredField
            End Get
            Set
                Me.isRequiredField = value
            End Set
        End Property
        
        Public Property IsReadOnly() As Boolean
            Get
                Return Me.isReadOnlyField
            End Get
            Set
                Me.isReadOnlyField = value
            End Set
        End Property
        
        Public Property IsQueryable() As Boolean
            Get
                Return Me.isQueryableField
            End Get
            Set
                Me.isQueryableField = value
            End Set
        End Property
        
        Public Property IsReference() As Boolean
            Get
                Return Me.isReferenceField
            End Get
            Set
                Me.isReferenceField = value
            End Set
        End Property
        
        Public Property ReferenceEntityType() As String
            Get
                Return Me.referenceEntityTypeField
            End Get
            Set
                Me.referenceEntityTypeField = value
            End Set
        End Property
        
        Public Property IsPickList() As Boolean
            Get
                Return Me.isPickListField
            End Get
            Set
                Me.isPickListField = value
            End Set
        End Property
        
        Public Property PicklistValues() As PickListValue()
            Get
                Return Me.picklistValuesField
            End Get
            Set
                Me.picklistValuesField = value
            End Set
        End Property
        
        Public Property PicklistParentValueField() As String
            Get
                Return Me.picklistParentValueFieldField
            End Get
            Set
                Me.picklistParentValueFieldField = value
            End Set
        End Property
        
        Public Property DefaultValue() As String
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One picklist option with value, label, default flag, sort order, parent value and two
    ''' optional flags. IsActive and IsSystem follow the XmlSerializer "Specified" convention, so
    ''' their elements can be omitted instead of being sent as false.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class PickListValue
        
        Private valueField As String
        
        Private labelField As String
        
        Private isDefaultValueField As Boolean
        
        ''' <summary>
        ''' Integer defaulting to 0. Entries with no sort order element all sort as 0, and their
        ''' order among themselves then depends on the sort used by the caller.
        ''' </summary>
        Private sortOrderField As Integer
        
        Private parentValueField As String
        
        Private isActiveField As Boolean
        
        ''' <summary>
        ''' Companion flag for isActiveField. XmlSerializer sets it to True when the IsActive
        ''' element is read and only writes IsActive when it is True.
        ''' </summary>
        Private isActiveFieldSpecified As Boolean
        
        Private isSystemField As Boolean
        
        ''' <summary>
        ''' Same convention as isActiveFieldSpecified, applied to isSystemField.
        ''' </summary>
        Private isSystemFieldSpecified As Boolean
        
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        Public Property Label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property IsDefaultValue() As Boolean
            Get
                Return Me.isDefaultValueField
            End Get
            Set
                Me.isDefaultValueField = value
            End Set
        End Property
        
        Public Property SortOrder() As Integer
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lowercase name becomes the lowercase XML element name, so recasing it to match the other
        ''' properties would change the element the serializer reads and writes.
        ''' </summary>
        Public Property parentValue() As String
            Get
                Return Me.parentValueField
            End Get
            Set
                Me.parentValueField = value
            End Set
        End Property
        
        Public Property IsActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. Example: with IsActive False and
        ''' IsActiveSpecified False, no IsActive element is written. With IsActive False and
        ''' IsActiveSpecified True, an element with value false is written. When reading, an absent
        ''' element leaves both False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsActiveSpecified() As Boolean
            Get
                Return Me.isActiveFieldSpecified
            End Get
            Set
                Me.isActiveFieldSpecified = value
            End Set
        End Property
        
        Public Property IsSystem() As Boolean
            Get
                Return Me.isSystemField
            End Get
            Set
                Me.isSystemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Works like IsActiveSpecified: setting IsSystem without also setting this to True means
        ''' IsSystem is never serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsSystemSpecified() As Boolean
            Get
                Return Me.isSystemFieldSpecified
            End Get
            Set
                Me.isSystemFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Name/value pair attached to an Entity through UserDefinedFields. Both parts are strings, so
    ''' any typed value must be converted by the caller, and neither part is checked for Nothing or
    ''' duplicates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class UserDefinedField
        
        Private nameField As String
        
        Private valueField As String
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' First of the concrete Entity subclasses. Each declares its own Object-typed properties, and
    ''' the serializer writes the actual runtime type of each value, so a caller must cast the
    ''' values it reads back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ServiceBundleService
        Inherits Entity
        
        ''' <summary>
        ''' Backing store for the shadowing Id. It is separate from Entity's Long id, so assigning
        ''' one leaves the other unchanged.
        ''' </summary>
        Private idField As Object
        
        Private serviceBundleIDField As Object
        
        Private serviceIDField As Object
        
        ''' <summary>
        ''' Shadows hides Entity.id through case-insensitive name matching. Code that holds this
        ''' object as Entity reads the base Long, not this Object value.
        ''' </summary>
        Public Shadows Property Id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property ServiceBundleID() As Object
            Get
                Return Me.serviceBundleIDField
            End Get
            Set
                Me.serviceBundleIDField = value
            End Set
        End Property
        
        Public Property ServiceID() As Object
            Get
                Return Me.serviceIDField
            End Get
            Set
                Me.serviceIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern: an Object-typed shadowing Id plus Object-typed ID-style properties and an
    ''' Active value. None are typed or validated here, so a caller can store any value and must
    ''' cast when reading.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ResourceRole
        Inherits Entity
        
        Private idField As Object
        
        Private departmentIDField As Object
        
        Private queueIDField As Object
        
        Private resourceIDField As Object
        
        Private roleIDField As Object
        
        Private activeField As Object
        
        Public Shadows Property Id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property DepartmentID() As Object
            Get
                Return Me.departmentIDField
            End Get
            Set
                Me.departmentIDField = value
            End Set
        End Property
        
        Public Property QueueID() As Object
            Get
                Return Me.queueIDField
            End Get
            Set
                Me.queueIDField = value
            End Set
        End Property
        
        Public Property ResourceID() As Object
            Get
                Return Me.resourceIDField
            End Get
            Set
                Me.resourceIDField = value
            End Set
        End Property
        
        Public Property RoleID() As Object
            Get
                Return Me.roleIDField
            End Get
            Set
                Me.roleIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Object rather than Boolean, so Nothing is possible and distinct from False. Readers must
        ''' handle both Nothing and the actual runtime type before treating it as a flag.
        ''' </summary>
        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Four Object properties, including the shadowing Id. The class does not check that the
    ''' ticket, resource and role values are set or agree with each other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class TicketSecondaryResource
        Inherits Entity
        
        Private idField As Object
        
        Private ticketIDField As Object
        
        Private resourceIDField As Object
        
        Private roleIDField As Object
        
        ''' <summary>
        ''' Same shadowing as in the other subclasses: this Object-typed Id and Entity.id are
        ''' separate stores.
        ''' </summary>
        Public Shadows Property Id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property TicketID() As Object
            Get
                Return Me.ticketIDField
            End Get
            Set
                Me.ticketIDField = value
            End Set
        End Property
        
        Public Property ResourceID() As Object
            Get
                Return Me.resourceIDField
            End Get
            Set
                Me.resourceIDField = value
            End Set
        End Property
        
        Public Property RoleID() As Object
            Get
                Return Me.roleIDField
            End Get
            Set
                Me.roleIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as TicketSecondaryResource but with TaskID in place of TicketID. No shared base
    ''' links the two, so a change to one must be copied to the other by hand.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class TaskSecondaryResource
        Inherits Entity
        
        Private idField As Object
        
        Private taskIDField As Object
        
        Private resourceIDField As Object
        
        Private roleIDField As Object
        
        Public Shadows Property Id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property TaskID() As Object
            Get
                Return Me.taskIDField
            End Get
            Set
                Me.taskIDField = value
            End Set
        End Property
        
        Public Property ResourceID() As Object
            Get
                Return Me.resourceIDField
            End Get
            Set
                Me.resourceIDField = value
            End Set
        End Property
        
        Public Property RoleID() As Object
            Get
                Return Me.roleIDField
            End Get
            Set
                Me.roleIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds two task references and a LagDays value, all as Object. Nothing here stops both task
    ''' references from holding the same value or LagDays from being negative.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class TaskPredecessor
        Inherits Entity
        
        Private idField As Object
        
        Private predecessorTaskIDField As Object
        
        Private successorTaskIDField As Object
        
        ''' <summary>
        ''' Object-typed, so the runtime type is whatever was assigned or deserialized. Convert it
        ''' explicitly before doing any arithmetic with it.
        ''' </summary>
        Private lagDaysField As Object
        
        Public Shadows Property Id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property PredecessorTaskID() As Object
            Get
                Return Me.predecessorTaskIDField
            End Get
            Set
                Me.predecessorTaskIDField = value
            End Set
        End Property
        
        Public Property SuccessorTaskID() As Object
            Get
                Return Me.successorTaskIDField
            End Get
            Set
                Me.successorTaskIDField = value
            End Set
        End Property
        
        Public Property LagDays() As Object
            Get
                Return Me.lagDaysField
            End Get
            Set
                Me.lagDaysField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Name, location reference, number and description are all Object here, unlike Field, which
    ''' types similar values as String. Callers must convert before string operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Department
        Inherits Entity
        
        Private idField As Object
        
        Private nameField As Object
        
        Private primaryLocationIDField As Object
        
        Private numberField As Object
        
        Private descriptionField As Object
        
        Public Shadows Property Id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property PrimaryLocationID() As Object
            Get
                Return Me.primaryLocationIDField
            End Get
            Set
                Me.primaryLocationIDField = value
            End Set
        End Property
        
        Public Property Number() As Object
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern: shadowing Object Id plus name, description, an Active value and a due-in-days
    ''' value, all Object and unvalidated.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class PaymentTerm
        Inherits Entity
        
        Private idField As Object
        
        Private nameField As Object
        
        Private descriptionField As Object
        
        Private activeField As Object
        
        ''' <summary>
        ''' Object rather than Integer, so a missing value stays Nothing instead of becoming 0.
        ''' Callers adding this to a date must check for Nothing and convert first.
        ''' </summary>
        Private paymentDueInDaysField As Object
        
        Public Shadows Property Id() As Object
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        Public Property PaymentDueInDays() As Object
            Get
                Return Me.paymentDueInDaysField
            End Get
            Set
                Me.paymentDueInDaysField = value
            End Set
        End Property
    End Class
    
End Namespace
