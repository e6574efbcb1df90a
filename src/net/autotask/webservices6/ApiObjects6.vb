' Holds the data classes that XmlSerializer converts to and from XML for a SOAP web service: quote
' lines and quotes, sales orders, countries, shipping types, services, service bundles, account
' locations, tax regions and tax categories. Each class inherits Entity and keeps its data in
' private Object fields, reached only through get/set properties that store and return the value
' as given, with no validation, defaults or computed values. Because every member is typed Object,
' the runtime type of the stored value decides how it is written to XML, and code that reads
' values back must cast them. Classes point at each other only through plain ID values such as
' QuoteID or AccountID, never through object references, so the calling code has to keep those
' values consistent. No call order is required: properties can be set in any order, and any of
' them can be left as Nothing.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.autotask.webservices6

    ''' <summary>
    ''' Data for one quote line. XmlType places the serialized type in the service's XML namespace,
    ''' and the type name defaults to the class name, so renaming the class or changing that
    ''' namespace string stops the XML from matching the service schema. Serializable lets runtime
    ''' serializers copy the private fields. DebuggerStepThrough makes the debugger step over these
    ''' accessors, and DesignerCategory("code") keeps the IDE opening the file in the code editor
    ''' rather than a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class QuoteItem
        Inherits Entity
        
        ''' <summary>
        ''' Backing store for QuoteID. Like every field in this file it is Object and starts as
        ''' Nothing. XmlSerializer never reads private fields, so it reaches this value only through
        ''' the public property.
        ''' </summary>
        Private quoteIDField As Object
        
        Private typeField As Object
        
        Private productIDField As Object
        
        Private costIDField As Object
        
        Private laborIDField As Object
        
        Private expenseIDField As Object
        
        Private shippingIDField As Object
        
        Private serviceIDField As Object
        
        Private serviceBundleIDField As Object
        
        Private nameField As Object
        
        Private unitPriceField As Object
        
        Private unitCostField As Object
        
        Private markupRateField As Object
        
        Private quantityField As Object
        
        Private isTaxableField As Object
        
        Private isOptionalField As Object
        
        Private periodTypeField As Object
        
        Private descriptionField As Object
        
        Private unitDiscountField As Object
        
        Private percentageDiscountField As Object
        
        Private lineDiscountField As Object
        
        Private averageCostField As Object
        
        Private highestCostField As Object
        
        Private taxCategoryIDField As Object
        
        Private totalEffectiveTaxField As Object
        
        ''' <summary>
        ''' Links the line to a quote by value only. Quote has no collection of items, so finding a
        ''' quote's lines means matching on this ID. The setter accepts any object, so both a String
        ''' and an Integer compile here, and the serializer writes whichever runtime type was
        ''' stored.
        ''' </summary>
        Public Property QuoteID() As Object
            Get
                Return Me.quoteIDField
            End Get
            Set
                Me.quoteIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The XML element name is the property name, because no XmlElement attribute overrides it.
        ''' Renaming this property, or any other property in the file, renames the element it
        ''' produces, and the service will then not recognise it.
        ''' </summary>
        Public Property Type() As Object
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ProductID, CostID, LaborID, ExpenseID, ShippingID, ServiceID and ServiceBundleID are
        ''' separate fields. Nothing in this class requires exactly one of them to be set, and
        ''' assigning one does not clear the others. Any rule of that kind must be enforced by the
        ''' caller or the service.
        ''' </summary>
        Public Property ProductID() As Object
            Get
                Return Me.productIDField
            End Get
            Set
                Me.productIDField = value
            End Set
        End Property
        
        Public Property CostID() As Object
            Get
                Return Me.costIDField
            End Get
            Set
                Me.costIDField = value
            End Set
        End Property
        
        Public Property LaborID() As Object
            Get
                Return Me.laborIDField
            End Get
            Set
                Me.laborIDField = value
            End Set
        End Property
        
        Public Property ExpenseID() As Object
            Get
                Return Me.expenseIDField
            End Get
            Set
                Me.expenseIDField = value
            End Set
        End Property
        
        Public Property ShippingID() As Object
            Get
                Return Me.shippingIDField
            End Get
            Set
                Me.shippingIDField = value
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
        
        Public Property ServiceBundleID() As Object
            Get
                Return Me.serviceBundleIDField
            End Get
            Set
                Me.serviceBundleIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds whatever object is assigned. Strings are not trimmed or length-checked, and
        ''' Nothing leaves the element out of the serialized XML.
        ''' </summary>
        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning 19.99D stores a boxed Decimal, which XmlSerializer writes with an xsi:type
        ''' naming the XML Schema decimal type. Assigning the Double 19.99 writes a double type
        ''' instead. The class does no arithmetic on UnitPrice, UnitCost, MarkupRate, Quantity or
        ''' the discounts, so any line total is worked out outside this class.
        ''' </summary>
        Public Property UnitPrice() As Object
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property
        
        Public Property UnitCost() As Object
            Get
                Return Me.unitCostField
            End Get
            Set
                Me.unitCostField = value
            End Set
        End Property
        
        ''' <summary>
        ''' MarkupRate is not applied to UnitCost to produce UnitPrice. With UnitCost set to 80 and
        ''' MarkupRate set to 25, UnitPrice stays at whatever was last assigned or read.
        ''' </summary>
        Public Property MarkupRate() As Object
            Get
                Return Me.markupRateField
            End Get
            Set
                Me.markupRateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When read back, an element whose xsi:type is int becomes a boxed Integer, so
        ''' CInt(item.Quantity) works. An element with no xsi:type comes back from XmlSerializer as
        ''' an XmlNode array, and a direct numeric cast of that throws InvalidCastException.
        ''' </summary>
        Public Property Quantity() As Object
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsTaxable and IsOptional are Object, so they can hold True, False or Nothing. A missing
        ''' element leaves Nothing, and a VB Boolean conversion turns Nothing into False, so after
        ''' CBool an absent flag can't be told apart from False.
        ''' </summary>
        Public Property IsTaxable() As Object
            Get
                Return Me.isTaxableField
            End Get
            Set
                Me.isTaxableField = value
            End Set
        End Property
        
        Public Property IsOptional() As Object
            Get
                Return Me.isOptionalField
            End Get
            Set
                Me.isOptionalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds any object the caller supplies. The class checks no set of allowed values, so an
        ''' unknown value is only rejected, if at all, when the service processes it.
        ''' </summary>
        Public Property PeriodType() As Object
            Get
                Return Me.periodTypeField
            End Get
            Set
                Me.periodTypeField = value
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
        
        ''' <summary>
        ''' UnitDiscount, PercentageDiscount and LineDiscount are stored independently. Setting one
        ''' neither recalculates nor clears the others, so a caller sending more than one must make
        ''' sure they agree.
        ''' </summary>
        Public Property UnitDiscount() As Object
            Get
                Return Me.unitDiscountField
            End Get
            Set
                Me.unitDiscountField = value
            End Set
        End Property
        
        Public Property PercentageDiscount() As Object
            Get
                Return Me.percentageDiscountField
            End Get
            Set
                Me.percentageDiscountField = value
            End Set
        End Property
        
        Public Property LineDiscount() As Object
            Get
                Return Me.lineDiscountField
            End Get
            Set
                Me.lineDiscountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' AverageCost and HighestCost have public setters like every other property. XmlSerializer
        ''' serializes only public properties that have both a getter and a setter, so these must
        ''' stay writable even if callers only ever read them.
        ''' </summary>
        Public Property AverageCost() As Object
            Get
                Return Me.averageCostField
            End Get
            Set
                Me.averageCostField = value
            End Set
        End Property
        
        Public Property HighestCost() As Object
            Get
                Return Me.highestCostField
            End Get
            Set
                Me.highestCostField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds an ID value, not a TaxCategory object. Nothing checks that the ID matches an
        ''' existing TaxCategory instance.
        ''' </summary>
        Public Property TaxCategoryID() As Object
            Get
                Return Me.taxCategoryIDField
            End Get
            Set
                Me.taxCategoryIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Never derived from TaxCategoryID, IsTaxable or the prices. It holds only the value last
        ''' assigned or deserialized, which may be Nothing.
        ''' </summary>
        Public Property TotalEffectiveTax() As Object
            Get
                Return Me.totalEffectiveTaxField
            End Get
            Set
                Me.totalEffectiveTaxField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Data for one country, using the same serialization attributes and namespace as the other
    ''' classes in this file. An instance is therefore written under its own type name, and renaming
    ''' the class changes that name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Country
        Inherits Entity
        
        ''' <summary>
        ''' No format or length check is made on the code. Any object, including a number or
        ''' Nothing, is accepted and written with its own runtime type.
        ''' </summary>
        Private countryCodeField As Object
        
        Private nameField As Object
        
        Private displayNameField As Object
        
        Private activeField As Object
        
        Private isDefaultCountryField As Object
        
        Private addressFormatIDField As Object
        
        Public Property CountryCode() As Object
            Get
                Return Me.countryCodeField
            End Get
            Set
                Me.countryCodeField = value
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
        
        Public Property DisplayName() As Object
            Get
                Return Me.displayNameField
            End Get
            Set
                Me.displayNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Active is an Object flag. A value of Nothing converts to False in VB, so an element that
        ''' was missing and one that was false look the same after conversion.
        ''' </summary>
        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here stops several Country objects from having this flag set at once. A rule
        ''' allowing a single default would have to be enforced by the caller or the service.
        ''' </summary>
        Public Property IsDefaultCountry() As Object
            Get
                Return Me.isDefaultCountryField
            End Get
            Set
                Me.isDefaultCountryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as a plain value. Nothing here ties it to any address-formatting logic.
        ''' </summary>
        Public Property AddressFormatID() As Object
            Get
                Return Me.addressFormatIDField
            End Get
            Set
                Me.addressFormatIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Sales order data. The billing and shipping addresses are spread over flat fields rather than
    ''' a nested address object, so each address part becomes its own XML element, in the order the
    ''' properties are declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class SalesOrder
        Inherits Entity
        
        ''' <summary>
        ''' Holds an account ID value only. Nothing links it to, or checks it against, any other
        ''' object in this file.
        ''' </summary>
        Private accountIDField As Object
        
        Private titleField As Object
        
        Private statusField As Object
        
        Private contactField As Object
        
        Private ownerResourceIDField As Object
        
        Private salesOrderDateField As Object
        
        Private promisedDueDateField As Object
        
        Private billToAddress1Field As Object
        
        Private billToAddress2Field As Object
        
        Private billToCityField As Object
        
        Private billToStateField As Object
        
        Private billToPostalCodeField As Object
        
        ''' <summary>
        ''' Both a country value and a country ID are stored for each address. Neither setter
        ''' updates the other, so BillToCountry and BillToCountryID can disagree if a caller sets
        ''' only one of them.
        ''' </summary>
        Private billToCountryField As Object
        
        Private shipToAddress1Field As Object
        
        Private shipToAddress2Field As Object
        
        Private shipToCityField As Object
        
        Private shipToStateField As Object
        
        Private shipToPostalCodeField As Object
        
        Private shipToCountryField As Object
        
        Private opportunityIDField As Object
        
        Private additionalBillToAddressInformationField As Object
        
        Private additionalShipToAddressInformationField As Object
        
        Private billToCountryIDField As Object
        
        Private shipToCountryIDField As Object
        
        ''' <summary>
        ''' Plain pass-through. The same ID can be given to many SalesOrder objects, because the
        ''' class keeps no registry or uniqueness check.
        ''' </summary>
        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property
        
        Public Property Title() As Object
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property Contact() As Object
            Get
                Return Me.contactField
            End Get
            Set
                Me.contactField = value
            End Set
        End Property
        
        Public Property OwnerResourceID() As Object
            Get
                Return Me.ownerResourceIDField
            End Get
            Set
                Me.ownerResourceIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A DateTime assigned here is written with the XML Schema dateTime type, while a String is
        ''' written as text with a string type. The class does not convert one form to the other, so
        ''' the caller chooses which form goes over the wire.
        ''' </summary>
        Public Property SalesOrderDate() As Object
            Get
                Return Me.salesOrderDateField
            End Get
            Set
                Me.salesOrderDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No check keeps this date on or after SalesOrderDate. Both hold whatever was assigned, in
        ''' whatever type was assigned.
        ''' </summary>
        Public Property PromisedDueDate() As Object
            Get
                Return Me.promisedDueDateField
            End Get
            Set
                Me.promisedDueDateField = value
            End Set
        End Property
        
        Public Property BillToAddress1() As Object
            Get
                Return Me.billToAddress1Field
            End Get
            Set
                Me.billToAddress1Field = value
            End Set
        End Property
        
        Public Property BillToAddress2() As Object
            Get
                Return Me.billToAddress2Field
            End Get
            Set
                Me.billToAddress2Field = value
            End Set
        End Property
        
        Public Property BillToCity() As Object
            Get
                Return Me.billToCityField
            End Get
            Set
                Me.billToCityField = value
            End Set
        End Property
        
        Public Property BillToState() As Object
            Get
                Return Me.billToStateField
            End Get
            Set
                Me.billToStateField = value
            End Set
        End Property
        
        Public Property BillToPostalCode() As Object
            Get
                Return Me.billToPostalCodeField
            End Get
            Set
                Me.billToPostalCodeField = value
            End Set
        End Property
        
        Public Property BillToCountry() As Object
            Get
                Return Me.billToCountryField
            End Get
            Set
                Me.billToCountryField = value
            End Set
        End Property
        
        Public Property ShipToAddress1() As Object
            Get
                Return Me.shipToAddress1Field
            End Get
            Set
                Me.shipToAddress1Field = value
            End Set
        End Property
        
        Public Property ShipToAddress2() As Object
            Get
                Return Me.shipToAddress2Field
            End Get
            Set
                Me.shipToAddress2Field = value
            End Set
        End Property
        
        Public Property ShipToCity() As Object
            Get
                Return Me.shipToCityField
            End Get
            Set
                Me.shipToCityField = value
            End Set
        End Property
        
        Public Property ShipToState() As Object
            Get
                Return Me.shipToStateField
            End Get
            Set
                Me.shipToStateField = value
            End Set
        End Property
        
        Public Property ShipToPostalCode() As Object
            Get
                Return Me.shipToPostalCodeField
            End Get
            Set
                Me.shipToPostalCodeField = value
            End Set
        End Property
        
        Public Property ShipToCountry() As Object
            Get
                Return Me.shipToCountryField
            End Get
            Set
                Me.shipToCountryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' OpportunityID also appears on Quote, but the two objects share nothing except whatever
        ''' values callers put in these fields.
        ''' </summary>
        Public Property OpportunityID() As Object
            Get
                Return Me.opportunityIDField
            End Get
            Set
                Me.opportunityIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This free-form field sits alongside the structured address fields and is serialized
        ''' independently of them. Setting it neither replaces nor clears BillToAddress1 or
        ''' BillToAddress2.
        ''' </summary>
        Public Property AdditionalBillToAddressInformation() As Object
            Get
                Return Me.additionalBillToAddressInformationField
            End Get
            Set
                Me.additionalBillToAddressInformationField = value
            End Set
        End Property
        
        Public Property AdditionalShipToAddressInformation() As Object
            Get
                Return Me.additionalShipToAddressInformationField
            End Get
            Set
                Me.additionalShipToAddressInformationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized after the other address fields because it is declared last. Reordering these
        ''' properties changes the order of elements in the XML, which matters if the schema
        ''' requires a fixed sequence.
        ''' </summary>
        Public Property BillToCountryID() As Object
            Get
                Return Me.billToCountryIDField
            End Get
            Set
                Me.billToCountryIDField = value
            End Set
        End Property
        
        Public Property ShipToCountryID() As Object
            Get
                Return Me.shipToCountryIDField
            End Get
            Set
                Me.shipToCountryIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Quote header data. It holds no list of QuoteItem objects; the link runs the other way,
    ''' through QuoteItem.QuoteID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Quote
        Inherits Entity
        
        Private opportunityIDField As Object
        
        Private nameField As Object
        
        ''' <summary>
        ''' The field starts with a lower-case letter to follow its property name. The property
        ''' name's casing is what reaches the XML.
        ''' </summary>
        Private eQuoteActiveField As Object
        
        Private effectiveDateField As Object
        
        Private expirationDateField As Object
        
        Private createDateField As Object
        
        Private creatorResourceIDField As Object
        
        Private contactIDField As Object
        
        Private taxGroupField As Object
        
        Private proposalProjectIDField As Object
        
        Private billToLocationIDField As Object
        
        Private shipToLocationIDField As Object
        
        Private soldToLocationIDField As Object
        
        Private shippingTypeField As Object
        
        Private paymentTypeField As Object
        
        Private paymentTermField As Object
        
        Private externalQuoteNumberField As Object
        
        Private purchaseOrderNumberField As Object
        
        Private commentField As Object
        
        Private descriptionField As Object
        
        Private accountIDField As Object
        
        Private calculateTaxSeparatelyField As Object
        
        Private groupByProductCategoryField As Object
        
        Private showEachTaxInGroupField As Object
        
        Private showTaxCategoryField As Object
        
        Public Property OpportunityID() As Object
            Get
                Return Me.opportunityIDField
            End Get
            Set
                Me.opportunityIDField = value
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
        
        ''' <summary>
        ''' XML names are case-sensitive, and the element name is taken directly from this property
        ''' name. Changing the casing of the leading "e" would produce an element the service does
        ''' not match.
        ''' </summary>
        Public Property eQuoteActive() As Object
            Get
                Return Me.eQuoteActiveField
            End Get
            Set
                Me.eQuoteActiveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No check keeps ExpirationDate after EffectiveDate, and neither setter reads the other
        ''' field.
        ''' </summary>
        Public Property EffectiveDate() As Object
            Get
                Return Me.effectiveDateField
            End Get
            Set
                Me.effectiveDateField = value
            End Set
        End Property
        
        Public Property ExpirationDate() As Object
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer ignores public properties that lack a setter. Removing this setter would
        ''' drop CreateDate from both the serialized and the deserialized data, even if callers
        ''' never assign it themselves.
        ''' </summary>
        Public Property CreateDate() As Object
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        Public Property ContactID() As Object
            Get
                Return Me.contactIDField
            End Get
            Set
                Me.contactIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds any object. No tax calculation in this class reads it.
        ''' </summary>
        Public Property TaxGroup() As Object
            Get
                Return Me.taxGroupField
            End Get
            Set
                Me.taxGroupField = value
            End Set
        End Property
        
        Public Property ProposalProjectID() As Object
            Get
                Return Me.proposalProjectIDField
            End Get
            Set
                Me.proposalProjectIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The billing, shipping and sold-to locations are three separate IDs. AccountLocation
        ''' objects carry an AccountID, but nothing here checks that these IDs belong to the quote's
        ''' AccountID.
        ''' </summary>
        Public Property BillToLocationID() As Object
            Get
                Return Me.billToLocationIDField
            End Get
            Set
                Me.billToLocationIDField = value
            End Set
        End Property
        
        Public Property ShipToLocationID() As Object
            Get
                Return Me.shipToLocationIDField
            End Get
            Set
                Me.shipToLocationIDField = value
            End Set
        End Property
        
        Public Property SoldToLocationID() As Object
            Get
                Return Me.soldToLocationIDField
            End Get
            Set
                Me.soldToLocationIDField = value
            End Set
        End Property
        
        Public Property ShippingType() As Object
            Get
                Return Me.shippingTypeField
            End Get
            Set
                Me.shippingTypeField = value
            End Set
        End Property
        
        Public Property PaymentType() As Object
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
            End Set
        End Property
        
        Public Property PaymentTerm() As Object
            Get
                Return Me.paymentTermField
            End Get
            Set
                Me.paymentTermField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds the caller's value unchanged. No uniqueness or format rule is applied to either
        ''' this or PurchaseOrderNumber.
        ''' </summary>
        Public Property ExternalQuoteNumber() As Object
            Get
                Return Me.externalQuoteNumberField
            End Get
            Set
                Me.externalQuoteNumberField = value
            End Set
        End Property
        
        Public Property PurchaseOrderNumber() As Object
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set
                Me.purchaseOrderNumberField = value
            End Set
        End Property
        
        Public Property Comment() As Object
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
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
        
        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CalculateTaxSeparately, GroupByProductCategory, ShowEachTaxInGroup and ShowTaxCategory
        ''' are Object flags that no code in this class acts on. A missing element leaves Nothing,
        ''' which converts to False in VB.
        ''' </summary>
        Public Property CalculateTaxSeparately() As Object
            Get
                Return Me.calculateTaxSeparatelyField
            End Get
            Set
                Me.calculateTaxSeparatelyField = value
            End Set
        End Property
        
        Public Property GroupByProductCategory() As Object
            Get
                Return Me.groupByProductCategoryField
            End Get
            Set
                Me.groupByProductCategoryField = value
            End Set
        End Property
        
        Public Property ShowEachTaxInGroup() As Object
            Get
                Return Me.showEachTaxInGroupField
            End Get
            Set
                Me.showEachTaxInGroupField = value
            End Set
        End Property
        
        Public Property ShowTaxCategory() As Object
            Get
                Return Me.showTaxCategoryField
            End Get
            Set
                Me.showTaxCategoryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Data for one shipping type, with the same serialization attributes and namespace as the
    ''' other classes in this file.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ShippingType
        Inherits Entity
        
        Private nameField As Object
        
        Private isActiveField As Object
        
        Private descriptionField As Object
        
        ''' <summary>
        ''' AllocationCodeID is also declared separately on ServiceBundle and Service. The three are
        ''' unrelated fields that merely share a name.
        ''' </summary>
        Private allocationCodeIDField As Object
        
        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Here the active flag is named IsActive, while Country, TaxRegion and TaxCategory use
        ''' Active. Because element names come from property names, these produce different XML
        ''' elements and must not be made uniform without the schema changing too.
        ''' </summary>
        Public Property IsActive() As Object
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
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
        
        Public Property AllocationCodeID() As Object
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                Me.allocationCodeIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Service bundle data. Many of its fields repeat those of Service, but both classes inherit
    ''' only Entity, so adding or changing a field on one does not affect the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ServiceBundle
        Inherits Entity
        
        Private nameField As Object
        
        Private descriptionField As Object
        
        ''' <summary>
        ''' Backing store for the property of the same name. Its underscores are kept because the
        ''' element name follows the property name.
        ''' </summary>
        Private old_selected_service_sumField As Object
        
        Private unitPriceField As Object
        
        Private unitDiscountField As Object
        
        Private percentageDiscountField As Object
        
        Private periodTypeField As Object
        
        Private allocationCodeIDField As Object
        
        Private isActiveField As Object
        
        Private creatorResourceIDField As Object
        
        Private updateResourceIDField As Object
        
        Private createDateField As Object
        
        Private lastModifiedDateField As Object
        
        Private unitCostField As Object
        
        Private invoiceDescriptionField As Object
        
        Private serviceLevelAgreementIDField As Object
        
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
        
        ''' <summary>
        ''' Renaming this property to a more usual style would rename its XML element, and the
        ''' service would then stop recognising it.
        ''' </summary>
        Public Property old_selected_service_sum() As Object
            Get
                Return Me.old_selected_service_sumField
            End Get
            Set
                Me.old_selected_service_sumField = value
            End Set
        End Property
        
        Public Property UnitPrice() As Object
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property
        
        Public Property UnitDiscount() As Object
            Get
                Return Me.unitDiscountField
            End Get
            Set
                Me.unitDiscountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' UnitPrice, UnitDiscount and PercentageDiscount are stored independently. The class
        ''' computes no net price from them.
        ''' </summary>
        Public Property PercentageDiscount() As Object
            Get
                Return Me.percentageDiscountField
            End Get
            Set
                Me.percentageDiscountField = value
            End Set
        End Property
        
        Public Property PeriodType() As Object
            Get
                Return Me.periodTypeField
            End Get
            Set
                Me.periodTypeField = value
            End Set
        End Property
        
        Public Property AllocationCodeID() As Object
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                Me.allocationCodeIDField = value
            End Set
        End Property
        
        Public Property IsActive() As Object
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here stamps UpdateResourceID or LastModifiedDate when another property changes.
        ''' Both hold only what was assigned or deserialized.
        ''' </summary>
        Public Property UpdateResourceID() As Object
            Get
                Return Me.updateResourceIDField
            End Get
            Set
                Me.updateResourceIDField = value
            End Set
        End Property
        
        Public Property CreateDate() As Object
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        Public Property LastModifiedDate() As Object
            Get
                Return Me.lastModifiedDateField
            End Get
            Set
                Me.lastModifiedDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' UnitCost is declared after LastModifiedDate, and the XML element order follows
        ''' declaration order. Moving this property shifts where the element appears in the
        ''' serialized output.
        ''' </summary>
        Public Property UnitCost() As Object
            Get
                Return Me.unitCostField
            End Get
            Set
                Me.unitCostField = value
            End Set
        End Property
        
        Public Property InvoiceDescription() As Object
            Get
                Return Me.invoiceDescriptionField
            End Get
            Set
                Me.invoiceDescriptionField = value
            End Set
        End Property
        
        Public Property ServiceLevelAgreementID() As Object
            Get
                Return Me.serviceLevelAgreementIDField
            End Get
            Set
                Me.serviceLevelAgreementIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Data for one service. Unlike ServiceBundle it has VendorAccountID and MarkupRate, and it
    ''' lacks the discount fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Service
        Inherits Entity
        
        Private nameField As Object
        
        Private descriptionField As Object
        
        Private unitPriceField As Object
        
        Private periodTypeField As Object
        
        Private allocationCodeIDField As Object
        
        Private isActiveField As Object
        
        Private creatorResourceIDField As Object
        
        Private updateResourceIDField As Object
        
        Private createDateField As Object
        
        Private lastModifiedDateField As Object
        
        ''' <summary>
        ''' Holds an account ID value. It is not checked against AccountID on any other object in
        ''' this file.
        ''' </summary>
        Private vendorAccountIDField As Object
        
        Private unitCostField As Object
        
        Private invoiceDescriptionField As Object
        
        Private serviceLevelAgreementIDField As Object
        
        ''' <summary>
        ''' MarkupRate sits next to UnitCost and UnitPrice, but no property derives one from the
        ''' others. Each keeps the value it was given.
        ''' </summary>
        Private markupRateField As Object
        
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
        
        Public Property UnitPrice() As Object
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property
        
        Public Property PeriodType() As Object
            Get
                Return Me.periodTypeField
            End Get
            Set
                Me.periodTypeField = value
            End Set
        End Property
        
        Public Property AllocationCodeID() As Object
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                Me.allocationCodeIDField = value
            End Set
        End Property
        
        Public Property IsActive() As Object
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        Public Property UpdateResourceID() As Object
            Get
                Return Me.updateResourceIDField
            End Get
            Set
                Me.updateResourceIDField = value
            End Set
        End Property
        
        Public Property CreateDate() As Object
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        Public Property LastModifiedDate() As Object
            Get
                Return Me.lastModifiedDateField
            End Get
            Set
                Me.lastModifiedDateField = value
            End Set
        End Property
        
        Public Property VendorAccountID() As Object
            Get
                Return Me.vendorAccountIDField
            End Get
            Set
                Me.vendorAccountIDField = value
            End Set
        End Property
        
        Public Property UnitCost() As Object
            Get
                Return Me.unitCostField
            End Get
            Set
                Me.unitCostField = value
            End Set
        End Property
        
        Public Property InvoiceDescription() As Object
            Get
                Return Me.invoiceDescriptionField
            End Get
            Set
                Me.invoiceDescriptionField = value
            End Set
        End Property
        
        Public Property ServiceLevelAgreementID() As Object
            Get
                Return Me.serviceLevelAgreementIDField
            End Get
            Set
                Me.serviceLevelAgreementIDField = value
            End Set
        End Property
        
        Public Property MarkupRate() As Object
            Get
                Return Me.markupRateField
            End Get
            Set
                Me.markupRateField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds only a location name and an account ID on top of Entity. Quote's location ID
    ''' properties refer to locations by value only, with no reference to instances of this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class AccountLocation
        Inherits Entity
        
        Private locationNameField As Object
        
        Private accountIDField As Object
        
        Public Property LocationName() As Object
            Get
                Return Me.locationNameField
            End Get
            Set
                Me.locationNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any number of AccountLocation objects may share one AccountID. The class keeps no list
        ''' and enforces no limit.
        ''' </summary>
        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Data for one tax region, using the same serialization attributes and namespace as the rest
    ''' of this file.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class TaxRegion
        Inherits Entity
        
        Private nameField As Object
        
        Private activeField As Object
        
        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Active is an Object flag. When its element is missing it is Nothing, which converts to
        ''' False.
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
    ''' Data for one tax category. QuoteItem.TaxCategoryID holds an ID value rather than a reference
    ''' to an instance of this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class TaxCategory
        Inherits Entity
        
        Private nameField As Object
        
        Private descriptionField As Object
        
        Private activeField As Object
        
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
        
        ''' <summary>
        ''' Clearing this flag on an object has no effect on any QuoteItem whose TaxCategoryID holds
        ''' a matching value; nothing in this file connects the two.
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
    
End Namespace
