' Six record types, Account, ActionType, AccountToDo, AccountNote, TicketNote and Contact, each
' subclass Entity and add only stored values that callers and the XmlSerializer fill in and read
' back. Every added member is a private Object field paired with a public property whose getter
' returns that field and whose setter overwrites it, with no checks, conversions or links between
' fields. Data enters when a caller or the serializer sets a property and leaves when it is read.
' No element names are given, so each property name is also its XML element name within the types'
' namespace, and each class name is its XML type name. The classes share no state and need no
' particular order of calls.
Namespace net.autotask.webservices6

'''<remarks/>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
Public Class Account
    Inherits Entity

    ''' <summary>
    ''' Each Account field backs exactly one property below and starts as Nothing. Because it is
    ''' typed Object, it keeps whatever was last assigned, and the XmlSerializer writes that value's
    ''' runtime type as an xsi:type attribute so the same type can be rebuilt on read. Private field
    ''' names also appear in runtime-serialized data, because the class is marked Serializable, so
    ''' renaming a field changes that data.
    ''' </summary>
    Private address1Field As Object

    ''' <summary>
    ''' This field is independent of address1Field and of billToAddress2Field; nothing copies or
    ''' syncs values between the primary and bill-to address fields.
    ''' </summary>
    Private address2Field As Object

    Private alternatePhone1Field As Object

    Private alternatePhone2Field As Object

    ''' <summary>
    ''' The XML type follows what the caller assigned. For example, assigning 1500D stores a Decimal
    ''' written as xsd:decimal, while assigning 1500 stores an Integer written as xsd:int, and a
    ''' reader gets back the same type it was sent.
    ''' </summary>
    Private assetValueField As Object

    Private cityField As Object

    Private competitorIDField As Object

    ''' <summary>
    ''' country and countryID below are separate fields, and no code here keeps a name and an ID
    ''' consistent with each other.
    ''' </summary>
    Private countryField As Object

    ''' <summary>
    ''' A boxed DateTime assigned here is written as xsd:dateTime. A date held in a String stays a
    ''' String and is written as xsd:string, so the type of the value decides the wire format.
    ''' </summary>
    Private createDateField As Object

    Private faxField As Object

    Private keyAccountIconField As Object

    Private lastActivityDateField As Object

    Private marketSegmentIDField As Object

    ''' <summary>
    ''' Nothing here requires a name to be present. An unset or Nothing value means the AccountName
    ''' element is simply left out of the XML.
    ''' </summary>
    Private accountNameField As Object

    Private accountNumberField As Object

    Private ownerResourceIDField As Object

    ''' <summary>
    ''' This field is stored as given. No code here checks that it refers to an existing Account, or
    ''' that it differs from the account's own ID.
    ''' </summary>
    Private parentAccountIDField As Object

    Private phoneField As Object

    Private postalCodeField As Object

    Private sICCodeField As Object

    Private stateField As Object

    Private stockMarketField As Object

    Private stockSymbolField As Object

    Private territoryIDField As Object

    Private accountTypeField As Object

    Private webAddressField As Object

    ''' <summary>
    ''' Setting Active to True stores a boxed Boolean, which is written roughly as an Active element
    ''' carrying xsi:type xsd:boolean and the text true.
    ''' </summary>
    Private activeField As Object

    Private clientPortalActiveField As Object

    Private taskFireActiveField As Object

    Private taxExemptField As Object

    Private taxRegionIDField As Object

    Private taxIDField As Object

    Private additionalAddressInformationField As Object

    Private countryIDField As Object

    ''' <summary>
    ''' The billTo fields form a second address block beside address1Field through countryIDField.
    ''' Setting billToAddressToUseField does not copy or clear any of them.
    ''' </summary>
    Private billToAddressToUseField As Object

    Private billToAttentionField As Object

    Private billToAddress1Field As Object

    Private billToAddress2Field As Object

    Private billToCityField As Object

    Private billToStateField As Object

    Private billToZipCodeField As Object

    Private billToCountryIDField As Object

    Private billToAdditionalAddressInformationField As Object

    ''' <summary>
    ''' Like every field here, this one accepts any value. Any limit on allowed invoice methods must
    ''' be enforced by whatever receives the XML, not by this class.
    ''' </summary>
    Private invoiceMethodField As Object

    ''' <summary>
    ''' This is the last Account field. A new field needs its own property below, because only
    ''' public properties and fields are serialized, and this private field reaches the XML only
    ''' through InvoiceNonContractItemsToParentAccount.
    ''' </summary>
    Private invoiceNonContractItemsToParentAccountField As Object

    '''<remarks/>
    Public Property Address1() As Object
        Get
            ' The getter returns the stored reference itself. A mutable object read here and then
            ' changed is therefore changed inside this Account as well.
            Return Me.address1Field
        End Get
        Set(value As Object)
            ' The setter stores the value without validation. Assigning Nothing clears the field,
            ' and a Nothing Object member is omitted from the serialized XML rather than written
            ' empty.
            Me.address1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property Address2() As Object
        Get
            Return Me.address2Field
        End Get
        Set(value As Object)
            Me.address2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property AlternatePhone1() As Object
        Get
            Return Me.alternatePhone1Field
        End Get
        Set(value As Object)
            Me.alternatePhone1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property AlternatePhone2() As Object
        Get
            Return Me.alternatePhone2Field
        End Get
        Set(value As Object)
            Me.alternatePhone2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property AssetValue() As Object
        Get
            ' The getter hands back the boxed value unchanged. Callers must cast it to the numeric
            ' type they expect, and a cast fails if a different type was stored.
            Return Me.assetValueField
        End Get
        Set(value As Object)
            ' No range or sign check is made, so negative or very large values pass through as
            ' assigned.
            Me.assetValueField = value
        End Set
    End Property

    '''<remarks/>
    Public Property City() As Object
        Get
            Return Me.cityField
        End Get
        Set(value As Object)
            Me.cityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CompetitorID() As Object
        Get
            Return Me.competitorIDField
        End Get
        Set(value As Object)
            Me.competitorIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Country() As Object
        Get
            Return Me.countryField
        End Get
        Set(value As Object)
            Me.countryField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CreateDate() As Object
        Get
            Return Me.createDateField
        End Get
        Set(value As Object)
            ' A value deserialized without an xsi:type attribute comes back as an XmlNode array,
            ' not a DateTime, so readers of CreateDate should check the runtime type before
            ' casting.
            Me.createDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Fax() As Object
        Get
            Return Me.faxField
        End Get
        Set(value As Object)
            Me.faxField = value
        End Set
    End Property

    '''<remarks/>
    Public Property KeyAccountIcon() As Object
        Get
            Return Me.keyAccountIconField
        End Get
        Set(value As Object)
            Me.keyAccountIconField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastActivityDate() As Object
        Get
            Return Me.lastActivityDateField
        End Get
        Set(value As Object)
            Me.lastActivityDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property MarketSegmentID() As Object
        Get
            Return Me.marketSegmentIDField
        End Get
        Set(value As Object)
            Me.marketSegmentIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AccountName() As Object
        Get
            Return Me.accountNameField
        End Get
        Set(value As Object)
            ' Renaming this property changes the AccountName element name in the XML, because no
            ' XmlElement attribute pins it.
            Me.accountNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AccountNumber() As Object
        Get
            Return Me.accountNumberField
        End Get
        Set(value As Object)
            Me.accountNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property OwnerResourceID() As Object
        Get
            Return Me.ownerResourceIDField
        End Get
        Set(value As Object)
            Me.ownerResourceIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ParentAccountID() As Object
        Get
            Return Me.parentAccountIDField
        End Get
        Set(value As Object)
            ' Assigning the ID of this same account is accepted here, and nothing in this class
            ' detects a cycle through parent IDs.
            Me.parentAccountIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Phone() As Object
        Get
            Return Me.phoneField
        End Get
        Set(value As Object)
            Me.phoneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property PostalCode() As Object
        Get
            Return Me.postalCodeField
        End Get
        Set(value As Object)
            Me.postalCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property SICCode() As Object
        Get
            ' The element name is SICCode exactly as the property is spelled, because no
            ' XmlElement attribute overrides it.
            Return Me.sICCodeField
        End Get
        Set(value As Object)
            Me.sICCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property State() As Object
        Get
            Return Me.stateField
        End Get
        Set(value As Object)
            Me.stateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property StockMarket() As Object
        Get
            Return Me.stockMarketField
        End Get
        Set(value As Object)
            Me.stockMarketField = value
        End Set
    End Property

    '''<remarks/>
    Public Property StockSymbol() As Object
        Get
            Return Me.stockSymbolField
        End Get
        Set(value As Object)
            Me.stockSymbolField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TerritoryID() As Object
        Get
            Return Me.territoryIDField
        End Get
        Set(value As Object)
            Me.territoryIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AccountType() As Object
        Get
            Return Me.accountTypeField
        End Get
        Set(value As Object)
            Me.accountTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property WebAddress() As Object
        Get
            Return Me.webAddressField
        End Get
        Set(value As Object)
            Me.webAddressField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Active() As Object
        Get
            ' Callers get Nothing when Active was never set, which is different from a stored
            ' False, so treat a missing value as unknown rather than as inactive.
            Return Me.activeField
        End Get
        Set(value As Object)
            ' Any type is accepted, so a String such as "true" is stored as a String and written
            ' as xsd:string, not as a Boolean.
            Me.activeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ClientPortalActive() As Object
        Get
            Return Me.clientPortalActiveField
        End Get
        Set(value As Object)
            Me.clientPortalActiveField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TaskFireActive() As Object
        Get
            Return Me.taskFireActiveField
        End Get
        Set(value As Object)
            Me.taskFireActiveField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TaxExempt() As Object
        Get
            Return Me.taxExemptField
        End Get
        Set(value As Object)
            Me.taxExemptField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TaxRegionID() As Object
        Get
            Return Me.taxRegionIDField
        End Get
        Set(value As Object)
            Me.taxRegionIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TaxID() As Object
        Get
            Return Me.taxIDField
        End Get
        Set(value As Object)
            Me.taxIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AdditionalAddressInformation() As Object
        Get
            Return Me.additionalAddressInformationField
        End Get
        Set(value As Object)
            Me.additionalAddressInformationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CountryID() As Object
        Get
            Return Me.countryIDField
        End Get
        Set(value As Object)
            Me.countryIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToAddressToUse() As Object
        Get
            Return Me.billToAddressToUseField
        End Get
        Set(value As Object)
            ' Changing this value leaves every BillTo field as it was. Any switch between the
            ' primary and bill-to address happens outside this class.
            Me.billToAddressToUseField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToAttention() As Object
        Get
            Return Me.billToAttentionField
        End Get
        Set(value As Object)
            Me.billToAttentionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToAddress1() As Object
        Get
            Return Me.billToAddress1Field
        End Get
        Set(value As Object)
            Me.billToAddress1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToAddress2() As Object
        Get
            Return Me.billToAddress2Field
        End Get
        Set(value As Object)
            Me.billToAddress2Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToCity() As Object
        Get
            Return Me.billToCityField
        End Get
        Set(value As Object)
            Me.billToCityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToState() As Object
        Get
            Return Me.billToStateField
        End Get
        Set(value As Object)
            Me.billToStateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToZipCode() As Object
        Get
            Return Me.billToZipCodeField
        End Get
        Set(value As Object)
            Me.billToZipCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToCountryID() As Object
        Get
            Return Me.billToCountryIDField
        End Get
        Set(value As Object)
            ' BillToCountryID is kept apart from CountryID, so an account can carry two different
            ' country IDs.
            Me.billToCountryIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BillToAdditionalAddressInformation() As Object
        Get
            Return Me.billToAdditionalAddressInformationField
        End Get
        Set(value As Object)
            Me.billToAdditionalAddressInformationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property InvoiceMethod() As Object
        Get
            Return Me.invoiceMethodField
        End Get
        Set(value As Object)
            Me.invoiceMethodField = value
        End Set
    End Property

    '''<remarks/>
    Public Property InvoiceNonContractItemsToParentAccount() As Object
        Get
            Return Me.invoiceNonContractItemsToParentAccountField
        End Get
        Set(value As Object)
            ' Like every Account setter, this one affects only its own field, so the order in
            ' which properties are set never changes the result.
            Me.invoiceNonContractItemsToParentAccountField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class ActionType
    Inherits Entity

    ''' <summary>
    ''' ActionType carries four Object values and nothing else beyond Entity. Its class name doubles
    ''' as its XML type name, so renaming the class changes the xsi:type name that readers of the
    ''' XML must match.
    ''' </summary>
    Private nameField As Object

    Private viewField As Object

    Private activeField As Object

    ''' <summary>
    ''' This field is independent of activeField and nameField. No code here stops a caller from
    ''' changing a value the remote side may treat as fixed.
    ''' </summary>
    Private systemActionTypeField As Object

    '''<remarks/>
    Public Property Name() As Object
        Get
            Return Me.nameField
        End Get
        Set(value As Object)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property View() As Object
        Get
            Return Me.viewField
        End Get
        Set(value As Object)
            Me.viewField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Active() As Object
        Get
            Return Me.activeField
        End Get
        Set(value As Object)
            ' The setter stores any value. A class type the serializer was not told about cannot
            ' be serialized from this Object property, and serializing it throws.
            Me.activeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property SystemActionType() As Object
        Get
            Return Me.systemActionTypeField
        End Get
        Set(value As Object)
            Me.systemActionTypeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class AccountToDo
    Inherits Entity

    ''' <summary>
    ''' AccountToDo links to several other records through ID fields. Each link is just an Object
    ''' value, and none is required or checked against another here.
    ''' </summary>
    Private accountIDField As Object

    Private contactIDField As Object

    Private opportunityIDField As Object

    Private ticketIDField As Object

    Private contractIDField As Object

    Private assignedToResourceIDField As Object

    ''' <summary>
    ''' startDateTimeField and endDateTimeField are set independently, and no code here checks that
    ''' the end follows the start.
    ''' </summary>
    Private startDateTimeField As Object

    Private endDateTimeField As Object

    ''' <summary>
    ''' This field is typed Object, not as the ActionType class. Inside AccountToDo, the name
    ''' ActionType resolves to the property, so code here that means the class must use its
    ''' namespace-qualified name.
    ''' </summary>
    Private actionTypeField As Object

    Private activityDescriptionField As Object

    ''' <summary>
    ''' The element name here is CompletedDate, while AccountNote uses CompletedDateTime. Code that
    ''' maps between the two types must translate the name.
    ''' </summary>
    Private completedDateField As Object

    Private createDateTimeField As Object

    Private creatorResourceIDField As Object

    Private lastModifiedDateField As Object

    '''<remarks/>
    Public Property AccountID() As Object
        Get
            ' The getter returns exactly what was stored, including Nothing when AccountID was
            ' never set, so callers must handle a missing ID.
            Return Me.accountIDField
        End Get
        Set(value As Object)
            Me.accountIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ContactID() As Object
        Get
            Return Me.contactIDField
        End Get
        Set(value As Object)
            Me.contactIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property OpportunityID() As Object
        Get
            Return Me.opportunityIDField
        End Get
        Set(value As Object)
            Me.opportunityIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TicketID() As Object
        Get
            Return Me.ticketIDField
        End Get
        Set(value As Object)
            Me.ticketIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ContractID() As Object
        Get
            Return Me.contractIDField
        End Get
        Set(value As Object)
            Me.contractIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AssignedToResourceID() As Object
        Get
            Return Me.assignedToResourceIDField
        End Get
        Set(value As Object)
            ' Assigning a resource ID does not alter creatorResourceIDField; assignee and creator
            ' are tracked separately.
            Me.assignedToResourceIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property StartDateTime() As Object
        Get
            Return Me.startDateTimeField
        End Get
        Set(value As Object)
            Me.startDateTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EndDateTime() As Object
        Get
            Return Me.endDateTimeField
        End Get
        Set(value As Object)
            Me.endDateTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ActionType() As Object
        Get
            Return Me.actionTypeField
        End Get
        Set(value As Object)
            ' This setter accepts an ActionType instance as easily as a number, and the stored
            ' runtime type decides how it is written.
            Me.actionTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ActivityDescription() As Object
        Get
            Return Me.activityDescriptionField
        End Get
        Set(value As Object)
            Me.activityDescriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CompletedDate() As Object
        Get
            Return Me.completedDateField
        End Get
        Set(value As Object)
            Me.completedDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CreateDateTime() As Object
        Get
            Return Me.createDateTimeField
        End Get
        Set(value As Object)
            Me.createDateTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CreatorResourceID() As Object
        Get
            Return Me.creatorResourceIDField
        End Get
        Set(value As Object)
            Me.creatorResourceIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastModifiedDate() As Object
        Get
            Return Me.lastModifiedDateField
        End Get
        Set(value As Object)
            ' LastModifiedDate is not updated automatically when other setters run. It changes
            ' only when it is assigned directly.
            Me.lastModifiedDateField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class AccountNote
    Inherits Entity

    ''' <summary>
    ''' AccountNote has its own copies of the account, contact and opportunity links. These are
    ''' separate from AccountToDo's fields even where the names match, because the two classes share
    ''' only Entity.
    ''' </summary>
    Private accountIDField As Object

    Private contactIDField As Object

    Private opportunityIDField As Object

    Private assignedResourceIDField As Object

    ''' <summary>
    ''' As in AccountToDo, this Object field shares its property name with the ActionType class, so
    ''' inside this class the bare name means the property.
    ''' </summary>
    Private actionTypeField As Object

    Private startDateTimeField As Object

    Private endDateTimeField As Object

    ''' <summary>
    ''' This field is written under the element name CompletedDateTime. Setting it records nothing
    ''' about completion in any other field.
    ''' </summary>
    Private completedDateTimeField As Object

    Private nameField As Object

    ''' <summary>
    ''' noteField can hold text of any length. No trimming or limit is applied here, and a Nothing
    ''' value omits the Note element.
    ''' </summary>
    Private noteField As Object

    Private lastModifiedDateField As Object

    '''<remarks/>
    Public Property AccountID() As Object
        Get
            Return Me.accountIDField
        End Get
        Set(value As Object)
            Me.accountIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ContactID() As Object
        Get
            Return Me.contactIDField
        End Get
        Set(value As Object)
            Me.contactIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property OpportunityID() As Object
        Get
            Return Me.opportunityIDField
        End Get
        Set(value As Object)
            Me.opportunityIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AssignedResourceID() As Object
        Get
            Return Me.assignedResourceIDField
        End Get
        Set(value As Object)
            Me.assignedResourceIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ActionType() As Object
        Get
            Return Me.actionTypeField
        End Get
        Set(value As Object)
            ' The setter stores the value as given, whatever type it is, so matching it against an
            ' ActionType record is left to callers.
            Me.actionTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property StartDateTime() As Object
        Get
            Return Me.startDateTimeField
        End Get
        Set(value As Object)
            Me.startDateTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EndDateTime() As Object
        Get
            Return Me.endDateTimeField
        End Get
        Set(value As Object)
            Me.endDateTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CompletedDateTime() As Object
        Get
            Return Me.completedDateTimeField
        End Get
        Set(value As Object)
            Me.completedDateTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Name() As Object
        Get
            Return Me.nameField
        End Get
        Set(value As Object)
            Me.nameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Note() As Object
        Get
            Return Me.noteField
        End Get
        Set(value As Object)
            Me.noteField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastModifiedDate() As Object
        Get
            Return Me.lastModifiedDateField
        End Get
        Set(value As Object)
            ' The setter is a plain store, so a stale value stays until a caller or the serializer
            ' replaces it.
            Me.lastModifiedDateField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"), _
 System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class TicketNote
    Inherits Entity

    ''' <summary>
    ''' TicketNote ties its values to a ticket through ticketIDField. Like the other types, it keeps
    ''' each value as an independent Object with no cross-checks.
    ''' </summary>
    Private creatorResourceIDField As Object

    Private descriptionField As Object

    Private lastActivityDateField As Object

    Private noteTypeField As Object

    ''' <summary>
    ''' publishField is stored as whatever type the caller supplies. A Boolean, an Integer or a
    ''' String each produce a different xsi:type in the XML.
    ''' </summary>
    Private publishField As Object

    ''' <summary>
    ''' Nothing here requires a ticket ID before the note is serialized. An unset ID is simply left
    ''' out.
    ''' </summary>
    Private ticketIDField As Object

    Private titleField As Object

    '''<remarks/>
    Public Property CreatorResourceID() As Object
        Get
            Return Me.creatorResourceIDField
        End Get
        Set(value As Object)
            Me.creatorResourceIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Description() As Object
        Get
            Return Me.descriptionField
        End Get
        Set(value As Object)
            Me.descriptionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastActivityDate() As Object
        Get
            Return Me.lastActivityDateField
        End Get
        Set(value As Object)
            Me.lastActivityDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property NoteType() As Object
        Get
            Return Me.noteTypeField
        End Get
        Set(value As Object)
            Me.noteTypeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Publish() As Object
        Get
            Return Me.publishField
        End Get
        Set(value As Object)
            ' The setter has no side effects on titleField or descriptionField, so a note can be
            ' published while empty.
            Me.publishField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TicketID() As Object
        Get
            Return Me.ticketIDField
        End Get
        Set(value As Object)
            Me.ticketIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Title() As Object
        Get
            Return Me.titleField
        End Get
        Set(value As Object)
            Me.titleField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")> _
Public Class Contact
    Inherits Entity

    ''' <summary>
    ''' Contact holds personal and address values as independent Object fields, and it links to an
    ''' account only through accountIDField.
    ''' </summary>
    Private activeField As Object

    ''' <summary>
    ''' addressLineField and addressLine1Field are two separate fields with separate elements.
    ''' Writing one never fills or clears the other.
    ''' </summary>
    Private addressLineField As Object

    Private addressLine1Field As Object

    Private alternatePhoneField As Object

    Private cityField As Object

    Private countryField As Object

    Private createDateField As Object

    ''' <summary>
    ''' The element name is EMailAddress with a capital M, following the property spelling, and no
    ''' format check is applied to the address.
    ''' </summary>
    Private eMailAddressField As Object

    Private extensionField As Object

    Private faxNumberField As Object

    Private firstNameField As Object

    ''' <summary>
    ''' This ID is stored as given. No code here checks that an Account with that ID exists.
    ''' </summary>
    Private accountIDField As Object

    Private lastNameField As Object

    Private lastActivityDateField As Object

    Private lastModifiedDateField As Object

    Private middleInitialField As Object

    Private mobilePhoneField As Object

    Private noteField As Object

    Private notificationField As Object

    Private phoneField As Object

    Private roomNumberField As Object

    Private stateField As Object

    Private titleField As Object

    Private zipCodeField As Object

    Private additionalAddressInformationField As Object

    Private externalIDField As Object

    Private countryIDField As Object

    ''' <summary>
    ''' bulkEmailOptOutField and bulkEmailOptOutTimeField are not coupled, so setting the flag does
    ''' not stamp a time and clearing it does not clear the time.
    ''' </summary>
    Private bulkEmailOptOutField As Object

    Private bulkEmailOptOutTimeField As Object

    Private surveyOptOutField As Object

    Private namePrefixField As Object

    Private nameSuffixField As Object

    ''' <summary>
    ''' The three profile URL fields keep any string as assigned, with no parsing or checks.
    ''' </summary>
    Private facebookUrlField As Object

    Private twitterUrlField As Object

    Private linkedInUrlField As Object

    '''<remarks/>
    Public Property Active() As Object
        Get
            Return Me.activeField
        End Get
        Set(value As Object)
            ' As with every Contact setter, the new value replaces the old one outright, and a
            ' Nothing value drops the Active element from the XML.
            Me.activeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AddressLine() As Object
        Get
            Return Me.addressLineField
        End Get
        Set(value As Object)
            ' Assigning AddressLine leaves AddressLine1 untouched, so a caller that means to move
            ' text between them must clear the old one itself.
            Me.addressLineField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AddressLine1() As Object
        Get
            Return Me.addressLine1Field
        End Get
        Set(value As Object)
            Me.addressLine1Field = value
        End Set
    End Property

    '''<remarks/>
    Public Property AlternatePhone() As Object
        Get
            Return Me.alternatePhoneField
        End Get
        Set(value As Object)
            Me.alternatePhoneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property City() As Object
        Get
            Return Me.cityField
        End Get
        Set(value As Object)
            Me.cityField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Country() As Object
        Get
            Return Me.countryField
        End Get
        Set(value As Object)
            Me.countryField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CreateDate() As Object
        Get
            Return Me.createDateField
        End Get
        Set(value As Object)
            Me.createDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property EMailAddress() As Object
        Get
            Return Me.eMailAddressField
        End Get
        Set(value As Object)
            Me.eMailAddressField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Extension() As Object
        Get
            Return Me.extensionField
        End Get
        Set(value As Object)
            Me.extensionField = value
        End Set
    End Property

    '''<remarks/>
    Public Property FaxNumber() As Object
        Get
            Return Me.faxNumberField
        End Get
        Set(value As Object)
            Me.faxNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property FirstName() As Object
        Get
            Return Me.firstNameField
        End Get
        Set(value As Object)
            Me.firstNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AccountID() As Object
        Get
            Return Me.accountIDField
        End Get
        Set(value As Object)
            ' The setter accepts any type. An ID written as a String produces xsd:string rather
            ' than a numeric xsd type, and readers that cast to a number will fail on it.
            Me.accountIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastName() As Object
        Get
            Return Me.lastNameField
        End Get
        Set(value As Object)
            Me.lastNameField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastActivityDate() As Object
        Get
            Return Me.lastActivityDateField
        End Get
        Set(value As Object)
            Me.lastActivityDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LastModifiedDate() As Object
        Get
            Return Me.lastModifiedDateField
        End Get
        Set(value As Object)
            Me.lastModifiedDateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property MiddleInitial() As Object
        Get
            Return Me.middleInitialField
        End Get
        Set(value As Object)
            Me.middleInitialField = value
        End Set
    End Property

    '''<remarks/>
    Public Property MobilePhone() As Object
        Get
            Return Me.mobilePhoneField
        End Get
        Set(value As Object)
            Me.mobilePhoneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Note() As Object
        Get
            Return Me.noteField
        End Get
        Set(value As Object)
            Me.noteField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Notification() As Object
        Get
            Return Me.notificationField
        End Get
        Set(value As Object)
            Me.notificationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Phone() As Object
        Get
            Return Me.phoneField
        End Get
        Set(value As Object)
            Me.phoneField = value
        End Set
    End Property

    '''<remarks/>
    Public Property RoomNumber() As Object
        Get
            Return Me.roomNumberField
        End Get
        Set(value As Object)
            Me.roomNumberField = value
        End Set
    End Property

    '''<remarks/>
    Public Property State() As Object
        Get
            Return Me.stateField
        End Get
        Set(value As Object)
            Me.stateField = value
        End Set
    End Property

    '''<remarks/>
    Public Property Title() As Object
        Get
            Return Me.titleField
        End Get
        Set(value As Object)
            Me.titleField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ZipCode() As Object
        Get
            Return Me.zipCodeField
        End Get
        Set(value As Object)
            Me.zipCodeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property AdditionalAddressInformation() As Object
        Get
            Return Me.additionalAddressInformationField
        End Get
        Set(value As Object)
            Me.additionalAddressInformationField = value
        End Set
    End Property

    '''<remarks/>
    Public Property ExternalID() As Object
        Get
            Return Me.externalIDField
        End Get
        Set(value As Object)
            Me.externalIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property CountryID() As Object
        Get
            Return Me.countryIDField
        End Get
        Set(value As Object)
            Me.countryIDField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BulkEmailOptOut() As Object
        Get
            Return Me.bulkEmailOptOutField
        End Get
        Set(value As Object)
            ' The setter does not touch BulkEmailOptOutTime. Any code that needs the two to agree
            ' must set both.
            Me.bulkEmailOptOutField = value
        End Set
    End Property

    '''<remarks/>
    Public Property BulkEmailOptOutTime() As Object
        Get
            Return Me.bulkEmailOptOutTimeField
        End Get
        Set(value As Object)
            Me.bulkEmailOptOutTimeField = value
        End Set
    End Property

    '''<remarks/>
    Public Property SurveyOptOut() As Object
        Get
            Return Me.surveyOptOutField
        End Get
        Set(value As Object)
            Me.surveyOptOutField = value
        End Set
    End Property

    '''<remarks/>
    Public Property NamePrefix() As Object
        Get
            Return Me.namePrefixField
        End Get
        Set(value As Object)
            Me.namePrefixField = value
        End Set
    End Property

    '''<remarks/>
    Public Property NameSuffix() As Object
        Get
            Return Me.nameSuffixField
        End Get
        Set(value As Object)
            Me.nameSuffixField = value
        End Set
    End Property

    '''<remarks/>
    Public Property FacebookUrl() As Object
        Get
            Return Me.facebookUrlField
        End Get
        Set(value As Object)
            Me.facebookUrlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property TwitterUrl() As Object
        Get
            Return Me.twitterUrlField
        End Get
        Set(value As Object)
            Me.twitterUrlField = value
        End Set
    End Property

    '''<remarks/>
    Public Property LinkedInUrl() As Object
        Get
            Return Me.linkedInUrlField
        End Get
        Set(value As Object)
            ' This is the final Contact setter. Adding a property after it gives a new public
            ' member that the XmlSerializer writes as another element under its property name.
            Me.linkedInUrlField = value
        End Set
    End Property
End Class

End Namespace
