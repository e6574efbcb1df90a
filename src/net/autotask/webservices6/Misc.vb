' Defines data-only entity classes that the .NET XmlSerializer turns into XML elements for a web
' service and rebuilds from its replies. Each class inherits Entity and adds a set of Object-typed
' properties, each backed by one private field and passed through unchanged. No property converts,
' validates or links its value to any other. The serializer writes each public property as a child
' element named after the property, in declaration order. The value's runtime type decides the
' xsi:type written out, and the element's xsi:type decides what type comes back.
Namespace net.autotask.webservices6
    ''' <summary>
    ''' Resource holds one person's account, contact and display settings. Serializable lets runtime
    ''' formatters copy its private fields. DebuggerStepThrough makes the debugger step over its
    ''' accessors. XmlType puts the type's XML name in the service namespace, which identifies it
    ''' wherever it is written under that name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>
    Public Class Resource
        Inherits garroTia.net.autotask.webservices6.Entity

        ''' <summary>
        ''' Backing fields are private, so XmlSerializer ignores them and reads only the public
        ''' properties. Serializable formatters work on fields, so renaming a field changes that
        ''' format even though the XML stays the same.
        ''' </summary>
        Private activeField As Object

        ''' <summary>
        ''' Email, Email2 and Email3 are three separate slots. Clearing one does not shift the
        ''' others, so a null Email with a non-null Email2 is sent exactly as stored.
        ''' </summary>
        Private emailField As Object

        Private email2Field As Object

        Private email3Field As Object

        ''' <summary>
        ''' The three type-code fields sit beside the email fields by name only. No code here pairs
        ''' EmailTypeCode2 with Email2 or requires one when the other is set.
        ''' </summary>
        Private emailTypeCodeField As Object

        Private emailTypeCode2Field As Object

        Private emailTypeCode3Field As Object

        Private firstNameField As Object

        Private genderField As Object

        Private greetingField As Object

        Private homePhoneField As Object

        Private initialsField As Object

        Private lastNameField As Object

        Private locationIDField As Object

        Private middleNameField As Object

        Private mobilePhoneField As Object

        Private officeExtensionField As Object

        Private officePhoneField As Object

        Private resourceTypeField As Object

        Private suffixField As Object

        Private titleField As Object

        ''' <summary>
        ''' No range is applied. An Integer 150 stored here is written as xsi:type xsd:int with text
        ''' 150, exactly as given.
        ''' </summary>
        Private travelAvailabilityPctField As Object

        Private userNameField As Object

        Private userTypeField As Object

        Private defaultServiceDeskRoleIDField As Object

        Private dateFormatField As Object

        Private timeFormatField As Object

        Private passwordField As Object

        Private payrollTypeField As Object

        Private numberFormatField As Object

        Private accountingReferenceIDField As Object

        Private internalCostField As Object

        ''' <summary>
        ''' Because the property is typed Object, the serializer adds xsi:type from the runtime
        ''' value. Assigning True writes an Active element with xsi:type xsd:boolean and text true.
        ''' Assigning the String "true" writes xsd:string instead, and the receiver may read those
        ''' two differently.
        ''' </summary>
        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set(value As Object)
                Me.activeField = value
            End Set
        End Property

        ''' <summary>
        ''' A String value is written with xsi:type xsd:string. A value of Nothing writes no Email
        ''' element at all, so leaving a property unset and clearing it look the same on the wire.
        ''' </summary>
        Public Property Email() As Object
            Get
                Return Me.emailField
            End Get
            Set(value As Object)
                Me.emailField = value
            End Set
        End Property

        Public Property Email2() As Object
            Get
                Return Me.email2Field
            End Get
            Set(value As Object)
                Me.email2Field = value
            End Set
        End Property

        Public Property Email3() As Object
            Get
                Return Me.email3Field
            End Get
            Set(value As Object)
                Me.email3Field = value
            End Set
        End Property

        ''' <summary>
        ''' Whatever object is assigned is sent. A code stored as Integer 1 goes out as xsd:int,
        ''' while "1" goes out as xsd:string.
        ''' </summary>
        Public Property EmailTypeCode() As Object
            Get
                Return Me.emailTypeCodeField
            End Get
            Set(value As Object)
                Me.emailTypeCodeField = value
            End Set
        End Property

        Public Property EmailTypeCode2() As Object
            Get
                Return Me.emailTypeCode2Field
            End Get
            Set(value As Object)
                Me.emailTypeCode2Field = value
            End Set
        End Property

        Public Property EmailTypeCode3() As Object
            Get
                Return Me.emailTypeCode3Field
            End Get
            Set(value As Object)
                Me.emailTypeCode3Field = value
            End Set
        End Property

        Public Property FirstName() As Object
            Get
                Return Me.firstNameField
            End Get
            Set(value As Object)
                Me.firstNameField = value
            End Set
        End Property

        Public Property Gender() As Object
            Get
                Return Me.genderField
            End Get
            Set(value As Object)
                Me.genderField = value
            End Set
        End Property

        Public Property Greeting() As Object
            Get
                Return Me.greetingField
            End Get
            Set(value As Object)
                Me.greetingField = value
            End Set
        End Property

        Public Property HomePhone() As Object
            Get
                Return Me.homePhoneField
            End Get
            Set(value As Object)
                Me.homePhoneField = value
            End Set
        End Property

        Public Property Initials() As Object
            Get
                Return Me.initialsField
            End Get
            Set(value As Object)
                Me.initialsField = value
            End Set
        End Property

        Public Property LastName() As Object
            Get
                Return Me.lastNameField
            End Get
            Set(value As Object)
                Me.lastNameField = value
            End Set
        End Property

        ''' <summary>
        ''' On deserialization, an element carrying xsi:type xsd:int comes back as a boxed Integer.
        ''' An element with no xsi:type comes back as an XmlNode array, so test the runtime type
        ''' before using CInt or DirectCast on the result.
        ''' </summary>
        Public Property LocationID() As Object
            Get
                Return Me.locationIDField
            End Get
            Set(value As Object)
                Me.locationIDField = value
            End Set
        End Property

        Public Property MiddleName() As Object
            Get
                Return Me.middleNameField
            End Get
            Set(value As Object)
                Me.middleNameField = value
            End Set
        End Property

        Public Property MobilePhone() As Object
            Get
                Return Me.mobilePhoneField
            End Get
            Set(value As Object)
                Me.mobilePhoneField = value
            End Set
        End Property

        Public Property OfficeExtension() As Object
            Get
                Return Me.officeExtensionField
            End Get
            Set(value As Object)
                Me.officeExtensionField = value
            End Set
        End Property

        Public Property OfficePhone() As Object
            Get
                Return Me.officePhoneField
            End Get
            Set(value As Object)
                Me.officePhoneField = value
            End Set
        End Property

        Public Property ResourceType() As Object
            Get
                Return Me.resourceTypeField
            End Get
            Set(value As Object)
                Me.resourceTypeField = value
            End Set
        End Property

        Public Property Suffix() As Object
            Get
                Return Me.suffixField
            End Get
            Set(value As Object)
                Me.suffixField = value
            End Set
        End Property

        Public Property Title() As Object
            Get
                Return Me.titleField
            End Get
            Set(value As Object)
                Me.titleField = value
            End Set
        End Property

        ''' <summary>
        ''' Integer 50 and Double 0.5 are written as different XML types and values. The getter
        ''' returns whichever object was stored, with no scaling between them.
        ''' </summary>
        Public Property TravelAvailabilityPct() As Object
            Get
                Return Me.travelAvailabilityPctField
            End Get
            Set(value As Object)
                Me.travelAvailabilityPctField = value
            End Set
        End Property

        Public Property UserName() As Object
            Get
                Return Me.userNameField
            End Get
            Set(value As Object)
                Me.userNameField = value
            End Set
        End Property

        Public Property UserType() As Object
            Get
                Return Me.userTypeField
            End Get
            Set(value As Object)
                Me.userTypeField = value
            End Set
        End Property

        Public Property DefaultServiceDeskRoleID() As Object
            Get
                Return Me.defaultServiceDeskRoleIDField
            End Get
            Set(value As Object)
                Me.defaultServiceDeskRoleIDField = value
            End Set
        End Property

        ''' <summary>
        ''' DateFormat, TimeFormat and NumberFormat are stored as opaque objects. Nothing here
        ''' parses them or applies them to the date or number properties of any class.
        ''' </summary>
        Public Property DateFormat() As Object
            Get
                Return Me.dateFormatField
            End Get
            Set(value As Object)
                Me.dateFormatField = value
            End Set
        End Property

        Public Property TimeFormat() As Object
            Get
                Return Me.timeFormatField
            End Get
            Set(value As Object)
                Me.timeFormatField = value
            End Set
        End Property

        Public Property Password() As Object
            Get
                Return Me.passwordField
            End Get
            Set(value As Object)
                Me.passwordField = value
            End Set
        End Property

        Public Property PayrollType() As Object
            Get
                Return Me.payrollTypeField
            End Get
            Set(value As Object)
                Me.payrollTypeField = value
            End Set
        End Property

        Public Property NumberFormat() As Object
            Get
                Return Me.numberFormatField
            End Get
            Set(value As Object)
                Me.numberFormatField = value
            End Set
        End Property

        Public Property AccountingReferenceID() As Object
            Get
                Return Me.accountingReferenceIDField
            End Get
            Set(value As Object)
                Me.accountingReferenceIDField = value
            End Set
        End Property

        ''' <summary>
        ''' The numeric type of the stored value sets the XML type. Decimal 12.5 is written as
        ''' xsd:decimal, while Double 12.5 is written as xsd:double, so pick the .NET type on
        ''' purpose.
        ''' </summary>
        Public Property InternalCost() As Object
            Get
                Return Me.internalCostField
            End Get
            Set(value As Object)
                Me.internalCostField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This class links an installed product type to a user-defined field definition by two ID
    ''' values, plus a Required flag and a SortOrder. Its four properties serialize in the order
    ''' they are declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>
    Public Class InstalledProductTypeUdfAssociation
        Inherits garroTia.net.autotask.webservices6.Entity

        ''' <summary>
        ''' Only the ID value is held, not an InstalledProductType object. Nothing here loads or
        ''' checks the referenced type.
        ''' </summary>
        Private installedProductTypeIdField As Object

        Private userDefinedFieldDefinitionIdField As Object

        Private requiredField As Object

        Private sortOrderField As Object

        Public Property InstalledProductTypeId() As Object
            Get
                Return Me.installedProductTypeIdField
            End Get
            Set(value As Object)
                Me.installedProductTypeIdField = value
            End Set
        End Property

        Public Property UserDefinedFieldDefinitionId() As Object
            Get
                Return Me.userDefinedFieldDefinitionIdField
            End Get
            Set(value As Object)
                Me.userDefinedFieldDefinitionIdField = value
            End Set
        End Property

        ''' <summary>
        ''' Required is an ordinary Object. If it is left as Nothing, no Required element is
        ''' written, rather than a false value.
        ''' </summary>
        Public Property Required() As Object
            Get
                Return Me.requiredField
            End Get
            Set(value As Object)
                Me.requiredField = value
            End Set
        End Property

        ''' <summary>
        ''' SortOrder is carried as given. No code here orders associations by it or stops two
        ''' associations from sharing the same number.
        ''' </summary>
        Public Property SortOrder() As Object
            Get
                Return Me.sortOrderField
            End Get
            Set(value As Object)
                Me.sortOrderField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' InstalledProductType has just a name and an active flag. It is referred to from other
    ''' records by an ID value, not by object reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>
    Public Class InstalledProductType
        Inherits Entity

        Private nameField As Object

        Private activeField As Object

        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set(value As Object)
                Me.nameField = value
            End Set
        End Property

        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set(value As Object)
                Me.activeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' InstalledProduct records one installed item against an account, with its costs, dates,
    ''' identifiers and links to other records held as raw values. Its elements are written in the
    ''' declaration order below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>
    Public Class InstalledProduct
        Inherits Entity

        ''' <summary>
        ''' A DateTime value is written as xsd:dateTime, and its Kind sets the text. Utc values end
        ''' in Z, Local values carry the machine's offset, and Unspecified values carry no offset.
        ''' </summary>
        Private createDateField As Object

        Private accountIDField As Object

        Private activeField As Object

        ''' <summary>
        ''' Daily, hourly, monthly and per-use costs are independent fields. Setting one does not
        ''' derive or clear the others.
        ''' </summary>
        Private dailyCostField As Object

        Private hourlyCostField As Object

        Private installDateField As Object

        Private monthlyCostField As Object

        Private notesField As Object

        Private numberOfUsersField As Object

        Private perUseCostField As Object

        Private productIDField As Object

        Private referenceNumberField As Object

        Private referenceTitleField As Object

        Private serialNumberField As Object

        Private setupFeeField As Object

        Private warrantyExpirationDateField As Object

        Private contractIDField As Object

        Private serviceIDField As Object

        Private serviceBundleIDField As Object

        Private typeField As Object

        Private locationField As Object

        Private contactIDField As Object

        Private vendorIDField As Object

        Private installedByIDField As Object

        Private installedByContactIDField As Object

        Private parentInstalledProductIDField As Object

        Public Property CreateDate() As Object
            Get
                Return Me.createDateField
            End Get
            Set(value As Object)
                Me.createDateField = value
            End Set
        End Property

        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set(value As Object)
                Me.accountIDField = value
            End Set
        End Property

        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set(value As Object)
                Me.activeField = value
            End Set
        End Property

        Public Property DailyCost() As Object
            Get
                Return Me.dailyCostField
            End Get
            Set(value As Object)
                Me.dailyCostField = value
            End Set
        End Property

        Public Property HourlyCost() As Object
            Get
                Return Me.hourlyCostField
            End Get
            Set(value As Object)
                Me.hourlyCostField = value
            End Set
        End Property

        ''' <summary>
        ''' InstallDate and WarrantyExpirationDate are not compared anywhere here. An expiration
        ''' earlier than the install date is sent as stored.
        ''' </summary>
        Public Property InstallDate() As Object
            Get
                Return Me.installDateField
            End Get
            Set(value As Object)
                Me.installDateField = value
            End Set
        End Property

        Public Property MonthlyCost() As Object
            Get
                Return Me.monthlyCostField
            End Get
            Set(value As Object)
                Me.monthlyCostField = value
            End Set
        End Property

        Public Property Notes() As Object
            Get
                Return Me.notesField
            End Get
            Set(value As Object)
                Me.notesField = value
            End Set
        End Property

        Public Property NumberOfUsers() As Object
            Get
                Return Me.numberOfUsersField
            End Get
            Set(value As Object)
                Me.numberOfUsersField = value
            End Set
        End Property

        Public Property PerUseCost() As Object
            Get
                Return Me.perUseCostField
            End Get
            Set(value As Object)
                Me.perUseCostField = value
            End Set
        End Property

        Public Property ProductID() As Object
            Get
                Return Me.productIDField
            End Get
            Set(value As Object)
                Me.productIDField = value
            End Set
        End Property

        Public Property ReferenceNumber() As Object
            Get
                Return Me.referenceNumberField
            End Get
            Set(value As Object)
                Me.referenceNumberField = value
            End Set
        End Property

        Public Property ReferenceTitle() As Object
            Get
                Return Me.referenceTitleField
            End Get
            Set(value As Object)
                Me.referenceTitleField = value
            End Set
        End Property

        Public Property SerialNumber() As Object
            Get
                Return Me.serialNumberField
            End Get
            Set(value As Object)
                Me.serialNumberField = value
            End Set
        End Property

        Public Property SetupFee() As Object
            Get
                Return Me.setupFeeField
            End Get
            Set(value As Object)
                Me.setupFeeField = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other dates, a String assigned here is written as xsd:string, not xsd:dateTime.
        ''' </summary>
        Public Property WarrantyExpirationDate() As Object
            Get
                Return Me.warrantyExpirationDateField
            End Get
            Set(value As Object)
                Me.warrantyExpirationDateField = value
            End Set
        End Property

        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(value As Object)
                Me.contractIDField = value
            End Set
        End Property

        Public Property ServiceID() As Object
            Get
                Return Me.serviceIDField
            End Get
            Set(value As Object)
                Me.serviceIDField = value
            End Set
        End Property

        Public Property ServiceBundleID() As Object
            Get
                Return Me.serviceBundleIDField
            End Get
            Set(value As Object)
                Me.serviceBundleIDField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets escape the keyword Type so it can be used as a property name. The
        ''' serializer still names the element Type.
        ''' </summary>
        Public Property [Type]() As Object
            Get
                Return Me.typeField
            End Get
            Set(value As Object)
                Me.typeField = value
            End Set
        End Property

        Public Property Location() As Object
            Get
                Return Me.locationField
            End Get
            Set(value As Object)
                Me.locationField = value
            End Set
        End Property

        Public Property ContactID() As Object
            Get
                Return Me.contactIDField
            End Get
            Set(value As Object)
                Me.contactIDField = value
            End Set
        End Property

        Public Property VendorID() As Object
            Get
                Return Me.vendorIDField
            End Get
            Set(value As Object)
                Me.vendorIDField = value
            End Set
        End Property

        Public Property InstalledByID() As Object
            Get
                Return Me.installedByIDField
            End Get
            Set(value As Object)
                Me.installedByIDField = value
            End Set
        End Property

        Public Property InstalledByContactID() As Object
            Get
                Return Me.installedByContactIDField
            End Get
            Set(value As Object)
                Me.installedByContactIDField = value
            End Set
        End Property

        ''' <summary>
        ''' The parent is held as an ID value. No code here follows it or checks it against this
        ''' product's own identity.
        ''' </summary>
        Public Property ParentInstalledProductID() As Object
            Get
                Return Me.parentInstalledProductIDField
            End Get
            Set(value As Object)
                Me.parentInstalledProductIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Contract describes an agreement for an account: names and numbers, category and type codes,
    ''' billing and time-reporting settings, dates, estimates and fees. It also carries ID values
    ''' linking it to other records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>
    Public Class Contract
        Inherits Entity

        Private accountIDField As Object

        Private billingPreferenceField As Object

        Private complianceField As Object

        Private contactNameField As Object

        Private contractCategoryField As Object

        Private contractNameField As Object

        Private contractNumberField As Object

        Private contractPeriodTypeField As Object

        Private contractTypeField As Object

        Private isDefaultContractField As Object

        Private descriptionField As Object

        ''' <summary>
        ''' EndDate and StartDate are stored separately. No check makes StartDate come first, and
        ''' the declaration order here, not date order, decides element order.
        ''' </summary>
        Private endDateField As Object

        ''' <summary>
        ''' The three estimates are plain stored values. EstimatedRevenue is not computed from cost
        ''' or hours.
        ''' </summary>
        Private estimatedCostField As Object

        Private estimatedHoursField As Object

        Private estimatedRevenueField As Object

        Private overageBillingRateField As Object

        Private setupFeeField As Object

        Private startDateField As Object

        Private statusField As Object

        ''' <summary>
        ''' This flag is only carried. Nothing in these classes reads it when handling time values.
        ''' </summary>
        Private timeReportingRequiresStartAndStopTimesField As Object

        Private serviceLevelAgreementIDField As Object

        Private purchaseOrderNumberField As Object

        Private opportunityIDField As Object

        Private renewedContractIDField As Object

        Private setupFeeAllocationCodeIDField As Object


        ''' <summary>
        ''' AccountID holds only the account's ID value. The account record itself is not resolved
        ''' here.
        ''' </summary>
        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set(value As Object)
                Me.accountIDField = value
            End Set
        End Property

        Public Property BillingPreference() As Object
            Get
                Return Me.billingPreferenceField
            End Get
            Set(value As Object)
                Me.billingPreferenceField = value
            End Set
        End Property

        Public Property Compliance() As Object
            Get
                Return Me.complianceField
            End Get
            Set(value As Object)
                Me.complianceField = value
            End Set
        End Property

        Public Property ContactName() As Object
            Get
                Return Me.contactNameField
            End Get
            Set(value As Object)
                Me.contactNameField = value
            End Set
        End Property

        Public Property ContractCategory() As Object
            Get
                Return Me.contractCategoryField
            End Get
            Set(value As Object)
                Me.contractCategoryField = value
            End Set
        End Property

        Public Property ContractName() As Object
            Get
                Return Me.contractNameField
            End Get
            Set(value As Object)
                Me.contractNameField = value
            End Set
        End Property

        Public Property ContractNumber() As Object
            Get
                Return Me.contractNumberField
            End Get
            Set(value As Object)
                Me.contractNumberField = value
            End Set
        End Property

        Public Property ContractPeriodType() As Object
            Get
                Return Me.contractPeriodTypeField
            End Get
            Set(value As Object)
                Me.contractPeriodTypeField = value
            End Set
        End Property

        Public Property ContractType() As Object
            Get
                Return Me.contractTypeField
            End Get
            Set(value As Object)
                Me.contractTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Only this object's flag is held. Nothing here ensures that one contract per account has
        ''' it set.
        ''' </summary>
        Public Property IsDefaultContract() As Object
            Get
                Return Me.isDefaultContractField
            End Get
            Set(value As Object)
                Me.isDefaultContractField = value
            End Set
        End Property


        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set(value As Object)
                Me.descriptionField = value
            End Set
        End Property

        Public Property EndDate() As Object
            Get
                Return Me.endDateField
            End Get
            Set(value As Object)
                Me.endDateField = value
            End Set
        End Property

        Public Property EstimatedCost() As Object
            Get
                Return Me.estimatedCostField
            End Get
            Set(value As Object)
                Me.estimatedCostField = value
            End Set
        End Property

        Public Property EstimatedHours() As Object
            Get
                Return Me.estimatedHoursField
            End Get
            Set(value As Object)
                Me.estimatedHoursField = value
            End Set
        End Property

        Public Property EstimatedRevenue() As Object
            Get
                Return Me.estimatedRevenueField
            End Get
            Set(value As Object)
                Me.estimatedRevenueField = value
            End Set
        End Property

        Public Property OverageBillingRate() As Object
            Get
                Return Me.overageBillingRateField
            End Get
            Set(value As Object)
                Me.overageBillingRateField = value
            End Set
        End Property

        ''' <summary>
        ''' Contract and InstalledProduct each declare their own SetupFee. The two are unrelated
        ''' fields that merely share a name.
        ''' </summary>
        Public Property SetupFee() As Object
            Get
                Return Me.setupFeeField
            End Get
            Set(value As Object)
                Me.setupFeeField = value
            End Set
        End Property

        Public Property StartDate() As Object
            Get
                Return Me.startDateField
            End Get
            Set(value As Object)
                Me.startDateField = value
            End Set
        End Property

        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set(value As Object)
                Me.statusField = value
            End Set
        End Property

        Public Property TimeReportingRequiresStartAndStopTimes() As Object
            Get
                Return Me.timeReportingRequiresStartAndStopTimesField
            End Get
            Set(value As Object)
                Me.timeReportingRequiresStartAndStopTimesField = value
            End Set
        End Property

        Public Property ServiceLevelAgreementID() As Object
            Get
                Return Me.serviceLevelAgreementIDField
            End Get
            Set(value As Object)
                Me.serviceLevelAgreementIDField = value
            End Set
        End Property

        Public Property PurchaseOrderNumber() As Object
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set(value As Object)
                Me.purchaseOrderNumberField = value
            End Set
        End Property

        Public Property OpportunityID() As Object
            Get
                Return Me.opportunityIDField
            End Get
            Set(value As Object)
                Me.opportunityIDField = value
            End Set
        End Property

        ''' <summary>
        ''' This holds only an ID value for another contract. Nothing here follows the reference or
        ''' checks that it differs from this contract.
        ''' </summary>
        Public Property RenewedContractID() As Object
            Get
                Return Me.renewedContractIDField
            End Get
            Set(value As Object)
                Me.renewedContractIDField = value
            End Set
        End Property

        Public Property SetupFeeAllocationCodeID() As Object
            Get
                Return Me.setupFeeAllocationCodeIDField
            End Get
            Set(value As Object)
                Me.setupFeeAllocationCodeIDField = value
            End Set
        End Property


    End Class


    ''' <summary>
    ''' AccountTeam pairs one account with one resource through two ID values and declares its own
    ''' ID property. Its three properties serialize in declaration order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>
    Public Class AccountTeam
        Inherits garroTia.net.autotask.webservices6.Entity

        Private idField As Object

        Private accountIDField As Object

        Private resourceIDField As Object

        ''' <summary>
        ''' ID is declared on this class itself, so its element is written with this class's own
        ''' elements. Anything serialized from Entity is written before them.
        ''' </summary>
        Public Property ID() As Object
            Get
                Return Me.idField
            End Get
            Set(value As Object)
                Me.idField = value
            End Set
        End Property

        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set(value As Object)
                Me.accountIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Each AccountTeam object holds one account and resource pair. Nothing here prevents two
        ''' objects from holding the same pair.
        ''' </summary>
        Public Property ResourceID() As Object
            Get
                Return Me.resourceIDField
            End Get
            Set(value As Object)
                Me.resourceIDField = value
            End Set
        End Property
    End Class

End Namespace
