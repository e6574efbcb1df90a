Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace net.autotask.webservices6
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class InvoiceTemplate
        Inherits Entity
        
        ''' <summary>
        ''' Request and response record for an invoice layout. Every member is typed Object, so the
        ''' XML serializer writes each value with an xsi:type naming its runtime type and returns
        ''' the type named in the response. Callers must convert values before use. A member left
        ''' Nothing is left out of the request, and an element missing from a response reads back as
        ''' Nothing. Keep the properties in their current order, because the serializer emits
        ''' elements in the order it finds the public members. The XmlType namespace must stay as
        ''' written, because the serializer matches element types against it. Serializable covers
        ''' the private fields, so every value stored in them must itself be serializable, or a
        ''' binary formatter throws SerializationException.
        ''' </summary>
        Private idField As [Object]
        
        ''' <summary>
        ''' The backing fields are private, so the XML serializer skips them and reads and writes
        ''' only the public properties. No XmlElement attribute renames any of them, so each element
        ''' is named after its property. Renaming DisplayTaxCategory therefore renames the element
        ''' too. A response element still under the old name would then be ignored, and the property
        ''' would read back as Nothing.
        ''' </summary>
        Private displayTaxCategoryField As [Object]
        
        ''' <summary>
        ''' A binary formatter stores each private field under its declared name. Renaming this or
        ''' any other field stops data written under the old name from loading back into the renamed
        ''' field.
        ''' </summary>
        Private displayTaxCategorySuperscriptsField As [Object]
        
        Private displaySeparateLineItemForEachTaxField As [Object]
        
        ''' <summary>
        ''' The group setting can hold any object. A boxed Integer 2 is tagged int, while the String
        ''' "2" is tagged string, so the two look alike when printed but differ in the request.
        ''' </summary>
        Private groupByField As [Object]
        
        Private itemizeItemsInEachGroupField As [Object]
        
        Private sortByField As [Object]
        
        Private itemizeServicesAndBundlesField As [Object]
        
        Private displayZeroAmountRecurringServicesAndBundlesField As [Object]
        
        Private displayRecurringServiceContractLaborField As [Object]
        
        Private displayFixedPriceContractLaborField As [Object]
        
        ''' <summary>
        ''' Stored and returned exactly as given; nothing in this class parses, evaluates or
        ''' validates the expression.
        ''' </summary>
        Private rateCostExpressionField As [Object]
        
        Private coveredByRecurringServiceFixedPricePerTicketContractLabelField As [Object]
        
        Private coveredByBlockRetainerContractLabelField As [Object]
        
        Private nonBillableLaborLabelField As [Object]
        
        Private pageLayoutField As [Object]
        
        Private paymentTermsField As [Object]
        
        ''' <summary>
        ''' The format members are kept without interpretation; nothing in these classes applies
        ''' them to any date, number, time or page number.
        ''' </summary>
        Private pageNumberFormatField As [Object]
        
        Private dateFormatField As [Object]
        
        Private numberFormatField As [Object]
        
        Private timeFormatField As [Object]
        
        Private nameField As [Object]
        
        Private showGridHeaderField As [Object]
        
        Private showVerticalGridLinesField As [Object]
        
        ''' <summary>
        ''' The setter stores whatever reference it is given and does no checks. Under Option Strict
        ''' Off, assigning this to an Integer turns Nothing into 0, so an unset Id looks the same as
        ''' 0 unless it is tested with Is Nothing first.
        ''' </summary>
        Public Property Id() As [Object]
            Get
                ' Returns the stored reference with no conversion, so callers see whatever runtime
                ' type the setter was given or the serializer produced. TypeOf t.Id Is Integer is
                ' False when a Long was stored, so test the type or convert rather than assume
                ' Integer.
                Return Me.idField
            End Get
            Set
                ' Assigning from an Integer variable boxes a copy of its value here, so changing
                ' that variable afterwards leaves the stored Id as it was.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag members like this one hold a boxed Boolean only when the response tags the element
        ''' as one. Convert them with CBool, which also accepts the strings True and False, and
        ''' numbers, where any nonzero value gives True.
        ''' </summary>
        Public Property DisplayTaxCategory() As [Object]
            Get
                ' A condition such as If t.DisplayTaxCategory Then converts late-bound the same
                ' way CBool does, so an unset flag quietly takes the Else branch instead of
                ' raising an error.
                Return Me.displayTaxCategoryField
            End Get
            Set
                Me.displayTaxCategoryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning the Boolean True boxes it, and the serializer writes the element text as
        ''' lowercase true with an xsi:type of boolean.
        ''' </summary>
        Public Property DisplayTaxCategorySuperscripts() As [Object]
            Get
                Return Me.displayTaxCategorySuperscriptsField
            End Get
            Set
                Me.displayTaxCategorySuperscriptsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each flag is stored on its own, and no setter touches another member. A combination such
        ''' as this flag set while DisplayTaxCategory is False is kept exactly as given.
        ''' </summary>
        Public Property DisplaySeparateLineItemForEachTax() As [Object]
            Get
                Return Me.displaySeparateLineItemForEachTaxField
            End Get
            Set
                Me.displaySeparateLineItemForEachTaxField = value
            End Set
        End Property
        
        ''' <summary>
        ''' GroupBy and ItemizeItemsInEachGroup have no link enforced here. Setting
        ''' ItemizeItemsInEachGroup while GroupBy is left Nothing sends the flag with no GroupBy
        ''' element.
        ''' </summary>
        Public Property GroupBy() As [Object]
            Get
                Return Me.groupByField
            End Get
            Set
                Me.groupByField = value
            End Set
        End Property
        
        Public Property ItemizeItemsInEachGroup() As [Object]
            Get
                Return Me.itemizeItemsInEachGroupField
            End Get
            Set
                Me.itemizeItemsInEachGroupField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A late-bound test such as t.SortBy = 1 converts a String operand to Double before
        ''' comparing. It is True for both Integer 1 and the String "1", while a String that is not
        ''' numeric, such as "a", throws InvalidCastException.
        ''' </summary>
        Public Property SortBy() As [Object]
            Get
                Return Me.sortByField
            End Get
            Set
                Me.sortByField = value
            End Set
        End Property
        
        Public Property ItemizeServicesAndBundles() As [Object]
            Get
                Return Me.itemizeServicesAndBundlesField
            End Get
            Set
                Me.itemizeServicesAndBundlesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This flag is stored as given; nothing in this class filters or hides zero amounts
        ''' itself.
        ''' </summary>
        Public Property DisplayZeroAmountRecurringServicesAndBundles() As [Object]
            Get
                Return Me.displayZeroAmountRecurringServicesAndBundlesField
            End Get
            Set
                Me.displayZeroAmountRecurringServicesAndBundlesField = value
            End Set
        End Property
        
        Public Property DisplayRecurringServiceContractLabor() As [Object]
            Get
                Return Me.displayRecurringServiceContractLaborField
            End Get
            Set
                Me.displayRecurringServiceContractLaborField = value
            End Set
        End Property
        
        Public Property DisplayFixedPriceContractLabor() As [Object]
            Get
                Return Me.displayFixedPriceContractLaborField
            End Get
            Set
                Me.displayFixedPriceContractLaborField = value
            End Set
        End Property
        
        Public Property RateCostExpression() As [Object]
            Get
                Return Me.rateCostExpressionField
            End Get
            Set
                Me.rateCostExpressionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning a number to a label member sends it tagged as a number rather than as string.
        ''' Wrap the value in CStr when the element must carry text.
        ''' </summary>
        Public Property CoveredByRecurringServiceFixedPricePerTicketContractLabel() As [Object]
            Get
                Return Me.coveredByRecurringServiceFixedPricePerTicketContractLabelField
            End Get
            Set
                Me.coveredByRecurringServiceFixedPricePerTicketContractLabelField = value
            End Set
        End Property
        
        Public Property CoveredByBlockRetainerContractLabel() As [Object]
            Get
                Return Me.coveredByBlockRetainerContractLabelField
            End Get
            Set
                Me.coveredByBlockRetainerContractLabelField = value
            End Set
        End Property
        
        Public Property NonBillableLaborLabel() As [Object]
            Get
                Return Me.nonBillableLaborLabelField
            End Get
            Set
                Me.nonBillableLaborLabelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A value read from a response has the type the response names, which need not match what
        ''' was assigned before the call. If PageLayout is sent as the String "1" and the response
        ''' tags it int, it reads back as Integer 1.
        ''' </summary>
        Public Property PageLayout() As [Object]
            Get
                Return Me.pageLayoutField
            End Get
            Set
                Me.pageLayoutField = value
            End Set
        End Property
        
        Public Property PaymentTerms() As [Object]
            Get
                Return Me.paymentTermsField
            End Get
            Set
                Me.paymentTermsField = value
            End Set
        End Property
        
        Public Property PageNumberFormat() As [Object]
            Get
                Return Me.pageNumberFormatField
            End Get
            Set
                Me.pageNumberFormatField = value
            End Set
        End Property
        
        Public Property DateFormat() As [Object]
            Get
                Return Me.dateFormatField
            End Get
            Set
                Me.dateFormatField = value
            End Set
        End Property
        
        Public Property NumberFormat() As [Object]
            Get
                Return Me.numberFormatField
            End Get
            Set
                Me.numberFormatField = value
            End Set
        End Property
        
        Public Property TimeFormat() As [Object]
            Get
                Return Me.timeFormatField
            End Get
            Set
                Me.timeFormatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Calling ToString on an unset Name throws NullReferenceException, whereas CStr returns
        ''' Nothing without throwing. Use CStr, or test Is Nothing, before showing the name.
        ''' </summary>
        Public Property Name() As [Object]
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Under Option Strict Off, Dim b As Boolean = t.ShowGridHeader compiles and converts at
        ''' run time. A String such as "yes" therefore throws InvalidCastException at that line, not
        ''' at compile time.
        ''' </summary>
        Public Property ShowGridHeader() As [Object]
            Get
                Return Me.showGridHeaderField
            End Get
            Set
                Me.showGridHeaderField = value
            End Set
        End Property
        
        Public Property ShowVerticalGridLines() As [Object]
            Get
                Return Me.showVerticalGridLinesField
            End Get
            Set
                Me.showVerticalGridLinesField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class AdditionalInvoiceFieldValue
        Inherits Entity
        
        ''' <summary>
        ''' One value of an extra invoice field, tied to an invoice batch. The typing and omission
        ''' rules are the same as in InvoiceTemplate.
        ''' </summary>
        Private idField As [Object]
        
        ''' <summary>
        ''' Holds only the id of the extra field's definition, not the definition itself; nothing
        ''' here looks it up or checks that it exists.
        ''' </summary>
        Private additionalInvoiceFieldIDField As [Object]
        
        Private invoiceBatchIDField As [Object]
        
        Private fieldValueField As [Object]
        
        Public Property Id() As [Object]
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property AdditionalInvoiceFieldID() As [Object]
            Get
                Return Me.additionalInvoiceFieldIDField
            End Get
            Set
                Me.additionalInvoiceFieldIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Two instances with the same field id and batch id are neither merged nor rejected here;
        ''' to this class, each is a separate record.
        ''' </summary>
        Public Property InvoiceBatchID() As [Object]
            Get
                Return Me.invoiceBatchIDField
            End Get
            Set
                Me.invoiceBatchIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any object can be stored here, but the request can only be written with types the
        ''' serializer knows. An instance of another class makes building the request throw
        ''' InvalidOperationException.
        ''' </summary>
        Public Property FieldValue() As [Object]
            Get
                ' Returns the object exactly as stored. If a response left this element without an
                ' xsi:type, the value is an XmlNode array rather than text or a number, so check
                ' its type before converting.
                Return Me.fieldValueField
            End Get
            Set
                ' A DateTime stored here is written with the zone marking of its Kind. A Utc value
                ' ends in Z, a Local value carries its offset from UTC, and an Unspecified value
                ' has no zone at all.
                Me.fieldValueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class UserDefinedFieldListItem
        Inherits Entity
        
        ''' <summary>
        ''' One entry in the pick list of a user-defined field. It uses the same Object typing and
        ''' omission rules as InvoiceTemplate.
        ''' </summary>
        Private idField As [Object]
        
        ''' <summary>
        ''' Names the owning field definition by id, matching UserDefinedFieldDefinition.Id. Compare
        ''' the two with = rather than Is, because separately boxed equal numbers are different
        ''' references.
        ''' </summary>
        Private udfFieldIdField As [Object]
        
        Private valueForExportField As [Object]
        
        ''' <summary>
        ''' Export and display values are stored apart, and neither setter fills in the other. An
        ''' item sent with only ValueForDisplay set carries no ValueForExport element.
        ''' </summary>
        Private valueForDisplayField As [Object]
        
        Private createDateField As [Object]
        
        Public Property Id() As [Object]
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property UdfFieldId() As [Object]
            Get
                Return Me.udfFieldIdField
            End Get
            Set
                Me.udfFieldIdField = value
            End Set
        End Property
        
        Public Property ValueForExport() As [Object]
            Get
                Return Me.valueForExportField
            End Get
            Set
                Me.valueForExportField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The XML writer escapes text, so characters such as &lt; and &amp; in the display value
        ''' are written as &amp;lt; and &amp;amp; and read back as the original characters.
        ''' </summary>
        Public Property ValueForDisplay() As [Object]
            Get
                Return Me.valueForDisplayField
            End Get
            Set
                Me.valueForDisplayField = value
            End Set
        End Property
        
        ''' <summary>
        ''' If a response carries this element without an xsi:type, the serializer has no type to
        ''' apply and returns an XmlNode array instead of a DateTime. CDate on that array throws
        ''' InvalidCastException, so check with TypeOf before converting.
        ''' </summary>
        Public Property CreateDate() As [Object]
            Get
                ' When the value is a DateTime, its Kind follows the response text. A trailing Z
                ' gives Utc, an explicit offset is converted to Local, and text with no zone gives
                ' Unspecified.
                Return Me.createDateField
            End Get
            Set
                ' CDate on text follows the current culture, so the same day-and-month text can
                ' give different dates on machines with different settings. Assign a DateTime
                ' built from explicit year, month and day instead.
                Me.createDateField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class UserDefinedFieldDefinition
        Inherits Entity
        
        ''' <summary>
        ''' Definition of a user-defined field. Its flags, formats and counts are separate Object
        ''' members, and each needs converting the same way as in InvoiceTemplate.
        ''' </summary>
        Private idField As [Object]
        
        Private nameField As [Object]
        
        Private descriptionField As [Object]
        
        ''' <summary>
        ''' UdfType and DataType are separate codes stored as given. Nothing here checks that
        ''' DefaultValue fits DataType or that a list-type field has any list items.
        ''' </summary>
        Private udfTypeField As [Object]
        
        Private dataTypeField As [Object]
        
        Private defaultValueField As [Object]
        
        Private isFieldMappingField As [Object]
        
        Private isProtectedField As [Object]
        
        ''' <summary>
        ''' The Is flags are independent members, so nothing here stops IsRequired from being True
        ''' while IsActive is False.
        ''' </summary>
        Private isRequiredField As [Object]
        
        Private isActiveField As [Object]
        
        Private createDateField As [Object]
        
        Private mergeVariableNameField As [Object]
        
        Private crmToProjectUdfIdField As [Object]
        
        Private displayFormatField As [Object]
        
        Private sortOrderField As [Object]
        
        Private numberOfDecimalPlacesField As [Object]
        
        Private isVisibleToClientPortalField As [Object]
        
        Public Property Id() As [Object]
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Name and MergeVariableName are separate members; setting Name neither derives nor
        ''' updates MergeVariableName.
        ''' </summary>
        Public Property Name() As [Object]
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As [Object]
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property UdfType() As [Object]
            Get
                Return Me.udfTypeField
            End Get
            Set
                Me.udfTypeField = value
            End Set
        End Property
        
        Public Property DataType() As [Object]
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The xsi:type written for DefaultValue follows its stored runtime type, not DataType. A
        ''' default of 5 held as Integer goes out as int even when DataType names a text type.
        ''' </summary>
        Public Property DefaultValue() As [Object]
            Get
                Return Me.defaultValueField
            End Get
            Set
                Me.defaultValueField = value
            End Set
        End Property
        
        Public Property IsFieldMapping() As [Object]
            Get
                Return Me.isFieldMappingField
            End Get
            Set
                Me.isFieldMappingField = value
            End Set
        End Property
        
        Public Property IsProtected() As [Object]
            Get
                Return Me.isProtectedField
            End Get
            Set
                Me.isProtectedField = value
            End Set
        End Property
        
        Public Property IsRequired() As [Object]
            Get
                Return Me.isRequiredField
            End Get
            Set
                Me.isRequiredField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Filtering with Where CBool(d.IsActive) drops both inactive definitions and those whose
        ''' IsActive came back unset, because both convert to False.
        ''' </summary>
        Public Property IsActive() As [Object]
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The list item's caution about untyped CreateDate elements applies here as well. When
        ''' both sides are DateTime, a &lt; or = comparison looks only at ticks, not Kind, so a Utc
        ''' value and a Local value for the same instant compare unequal unless the local offset is
        ''' zero.
        ''' </summary>
        Public Property CreateDate() As [Object]
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        Public Property MergeVariableName() As [Object]
            Get
                Return Me.mergeVariableNameField
            End Get
            Set
                Me.mergeVariableNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds the id of another definition as given; nothing here checks that it exists or that
        ''' it differs from Id.
        ''' </summary>
        Public Property CrmToProjectUdfId() As [Object]
            Get
                Return Me.crmToProjectUdfIdField
            End Get
            Set
                Me.crmToProjectUdfIdField = value
            End Set
        End Property
        
        Public Property DisplayFormat() As [Object]
            Get
                Return Me.displayFormatField
            End Get
            Set
                Me.displayFormatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sorting by CStr(d.SortOrder) orders the values as text, putting 10 before 9. Sorting the
        ''' raw Objects fails once Integer and String values are mixed, so convert with CInt first.
        ''' </summary>
        Public Property SortOrder() As [Object]
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here rounds values to this count. If it is passed to Math.Round with a Decimal,
        ''' Math.Round(2.345D, 2) gives 2.34 because the default rounds half to even, and a count
        ''' above 28 throws ArgumentOutOfRangeException.
        ''' </summary>
        Public Property NumberOfDecimalPlaces() As [Object]
            Get
                Return Me.numberOfDecimalPlacesField
            End Get
            Set
                Me.numberOfDecimalPlacesField = value
            End Set
        End Property
        
        Public Property IsVisibleToClientPortal() As [Object]
            Get
                Return Me.isVisibleToClientPortalField
            End Get
            Set
                Me.isVisibleToClientPortalField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class InternalLocation
        Inherits Entity
        
        ''' <summary>
        ''' Office location record. Unlike the records above, this class declares no Id member of
        ''' its own.
        ''' </summary>
        Private nameField As [Object]
        
        Private address1Field As [Object]
        
        Private address2Field As [Object]
        
        Private cityField As [Object]
        
        ''' <summary>
        ''' State and Country hold whatever form they are given, such as a name or a code, and
        ''' nothing here checks one against the other.
        ''' </summary>
        Private stateField As [Object]
        
        Private postalCodeField As [Object]
        
        Private countryField As [Object]
        
        Private additionalAddressInfoField As [Object]
        
        ''' <summary>
        ''' The zone is stored as given and is never applied to any DateTime in these classes.
        ''' </summary>
        Private timeZoneField As [Object]
        
        Private holidaySetIdField As [Object]
        
        ''' <summary>
        ''' IsDefault belongs to one record; nothing here keeps only one location marked default
        ''' across instances.
        ''' </summary>
        Private isDefaultField As [Object]
        
        Public Property Name() As [Object]
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Address1() As [Object]
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
            End Set
        End Property
        
        Public Property Address2() As [Object]
            Get
                Return Me.address2Field
            End Get
            Set
                Me.address2Field = value
            End Set
        End Property
        
        Public Property City() As [Object]
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property State() As [Object]
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property PostalCode() As [Object]
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        Public Property Country() As [Object]
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property AdditionalAddressInfo() As [Object]
            Get
                Return Me.additionalAddressInfoField
            End Get
            Set
                Me.additionalAddressInfoField = value
            End Set
        End Property
        
        Public Property TimeZone() As [Object]
            Get
                Return Me.timeZoneField
            End Get
            Set
                Me.timeZoneField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds only an id; the holiday set itself is neither loaded nor checked here.
        ''' </summary>
        Public Property HolidaySetId() As [Object]
            Get
                Return Me.holidaySetIdField
            End Get
            Set
                Me.holidaySetIdField = value
            End Set
        End Property
        
        Public Property IsDefault() As [Object]
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class TicketCost
        Inherits Entity
        
        ''' <summary>
        ''' Cost charged against a ticket. Amounts and quantities are Object, so arithmetic on them
        ''' is late-bound. Under Option Strict Off, + on two Objects that both hold Strings
        ''' concatenates them, so "10" + "5" gives "105". Convert with CDec before adding amounts.
        ''' </summary>
        Private ticketIDField As [Object]
        
        Private productIDField As [Object]
        
        Private allocationCodeIDField As [Object]
        
        Private nameField As [Object]
        
        Private descriptionField As [Object]
        
        Private datePurchasedField As [Object]
        
        Private costTypeField As [Object]
        
        Private purchaseOrderNumberField As [Object]
        
        Private internalPurchaseOrderNumberField As [Object]
        
        Private unitQuantityField As [Object]
        
        ''' <summary>
        ''' Decimal keeps such amounts exact. With UnitQuantity 3 and UnitCost 2.5, CDec(q) *
        ''' CDec(c) is exactly 7.5, whereas Double sums drift: 0.1 + 0.2 gives 0.30000000000000004.
        ''' </summary>
        Private unitCostField As [Object]
        
        Private unitPriceField As [Object]
        
        Private extendedCostField As [Object]
        
        Private billableAmountField As [Object]
        
        Private billableToAccountField As [Object]
        
        ''' <summary>
        ''' Billed and BillableToAccount are separate flags; nothing here stops Billed from being
        ''' True while BillableToAccount is False.
        ''' </summary>
        Private billedField As [Object]
        
        Private statusField As [Object]
        
        ''' <summary>
        ''' StatusLastModifiedBy and StatusLastModifiedDate are not touched when Status is set; they
        ''' change only by direct assignment or from a response.
        ''' </summary>
        Private statusLastModifiedByField As [Object]
        
        Private statusLastModifiedDateField As [Object]
        
        Private createDateField As [Object]
        
        Private creatorResourceIDField As [Object]
        
        Private contractServiceIDField As [Object]
        
        Private contractServiceBundleIDField As [Object]
        
        ''' <summary>
        ''' TicketID is sent as whatever type it holds. If it arrives as a Long above 2147483647,
        ''' CInt throws OverflowException, so convert ids with CLng where such values can occur.
        ''' </summary>
        Public Property TicketID() As [Object]
            Get
                Return Me.ticketIDField
            End Get
            Set
                Me.ticketIDField = value
            End Set
        End Property
        
        Public Property ProductID() As [Object]
            Get
                Return Me.productIDField
            End Get
            Set
                Me.productIDField = value
            End Set
        End Property
        
        Public Property AllocationCodeID() As [Object]
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                Me.allocationCodeIDField = value
            End Set
        End Property
        
        Public Property Name() As [Object]
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As [Object]
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DatePurchased accepts a String as readily as a DateTime. A String goes out tagged
        ''' string, not dateTime, so build a DateTime before assigning.
        ''' </summary>
        Public Property DatePurchased() As [Object]
            Get
                Return Me.datePurchasedField
            End Get
            Set
                Me.datePurchasedField = value
            End Set
        End Property
        
        Public Property CostType() As [Object]
            Get
                Return Me.costTypeField
            End Get
            Set
                Me.costTypeField = value
            End Set
        End Property
        
        Public Property PurchaseOrderNumber() As [Object]
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set
                Me.purchaseOrderNumberField = value
            End Set
        End Property
        
        Public Property InternalPurchaseOrderNumber() As [Object]
            Get
                Return Me.internalPurchaseOrderNumberField
            End Get
            Set
                Me.internalPurchaseOrderNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CInt rounds half to even, so CInt(2.5) is 2 and CInt(3.5) is 4. Convert with CDec
        ''' wherever a quantity may carry a fraction.
        ''' </summary>
        Public Property UnitQuantity() As [Object]
            Get
                Return Me.unitQuantityField
            End Get
            Set
                Me.unitQuantityField = value
            End Set
        End Property
        
        Public Property UnitCost() As [Object]
            Get
                Return Me.unitCostField
            End Get
            Set
                Me.unitCostField = value
            End Set
        End Property
        
        ''' <summary>
        ''' UnitPrice is independent of UnitCost; a price below cost is stored and sent as given.
        ''' </summary>
        Public Property UnitPrice() As [Object]
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ExtendedCost and BillableAmount hold exactly what was assigned to them. Setting
        ''' UnitCost, UnitPrice or UnitQuantity recomputes neither.
        ''' </summary>
        Public Property ExtendedCost() As [Object]
            Get
                Return Me.extendedCostField
            End Get
            Set
                Me.extendedCostField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Totals over a list need a Nothing test, because CDec(Nothing) is 0, so an unset
        ''' BillableAmount would be counted as zero instead of missing.
        ''' </summary>
        Public Property BillableAmount() As [Object]
            Get
                Return Me.billableAmountField
            End Get
            Set
                Me.billableAmountField = value
            End Set
        End Property
        
        Public Property BillableToAccount() As [Object]
            Get
                Return Me.billableToAccountField
            End Get
            Set
                Me.billableToAccountField = value
            End Set
        End Property
        
        Public Property Billed() As [Object]
            Get
                Return Me.billedField
            End Get
            Set
                Me.billedField = value
            End Set
        End Property
        
        Public Property Status() As [Object]
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property StatusLastModifiedBy() As [Object]
            Get
                Return Me.statusLastModifiedByField
            End Get
            Set
                Me.statusLastModifiedByField = value
            End Set
        End Property
        
        Public Property StatusLastModifiedDate() As [Object]
            Get
                Return Me.statusLastModifiedDateField
            End Get
            Set
                Me.statusLastModifiedDateField = value
            End Set
        End Property
        
        Public Property CreateDate() As [Object]
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        Public Property CreatorResourceID() As [Object]
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        Public Property ContractServiceID() As [Object]
            Get
                Return Me.contractServiceIDField
            End Get
            Set
                Me.contractServiceIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ContractServiceID and ContractServiceBundleID can both be set at once; nothing here
        ''' makes them exclusive.
        ''' </summary>
        Public Property ContractServiceBundleID() As [Object]
            Get
                Return Me.contractServiceBundleIDField
            End Get
            Set
                Me.contractServiceBundleIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class TicketChangeRequestApproval
        Inherits Entity
        
        ''' <summary>
        ''' Approval or rejection of a change request ticket. ResourceID and ContactID are separate
        ''' members, and nothing here stops both, or neither, from being set.
        ''' </summary>
        Private ticketIDField As [Object]
        
        Private resourceIDField As [Object]
        
        Private contactIDField As [Object]
        
        ''' <summary>
        ''' ApproveRejectDateTime is not filled in when IsApproved changes; the two agree only
        ''' through what is assigned or returned.
        ''' </summary>
        Private approveRejectDateTimeField As [Object]
        
        Private approveRejectNoteField As [Object]
        
        Private isApprovedField As [Object]
        
        Public Property TicketID() As [Object]
            Get
                Return Me.ticketIDField
            End Get
            Set
                Me.ticketIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' To find which party acted, test each of ResourceID and ContactID with Is Nothing, since
        ''' CInt of an unset id gives 0 rather than an error.
        ''' </summary>
        Public Property ResourceID() As [Object]
            Get
                Return Me.resourceIDField
            End Get
            Set
                Me.resourceIDField = value
            End Set
        End Property
        
        Public Property ContactID() As [Object]
            Get
                Return Me.contactIDField
            End Get
            Set
                Me.contactIDField = value
            End Set
        End Property
        
        Public Property ApproveRejectDateTime() As [Object]
            Get
                Return Me.approveRejectDateTimeField
            End Get
            Set
                Me.approveRejectDateTimeField = value
            End Set
        End Property
        
        Public Property ApproveRejectNote() As [Object]
            Get
                Return Me.approveRejectNoteField
            End Get
            Set
                Me.approveRejectNoteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CBool(Nothing) is False, so a response without this element reads as a rejection after
        ''' conversion. Test for Nothing first wherever an undecided request must be kept apart from
        ''' a rejected one.
        ''' </summary>
        Public Property IsApproved() As [Object]
            Get
                Return Me.isApprovedField
            End Get
            Set
                Me.isApprovedField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class ChangeRequestLink
        Inherits Entity
        
        ''' <summary>
        ''' Link between a change request ticket and a problem or incident ticket. Compare the two
        ''' ids with = rather than by reference. = compares boxed values late-bound, so Integer 5 =
        ''' Long 5 is True.
        ''' </summary>
        Private changeRequestTicketIDField As [Object]
        
        ''' <summary>
        ''' Nothing here stops both ids from holding the same value, or a link from being sent with
        ''' one of them Nothing, which omits that element.
        ''' </summary>
        Private problemOrIncidentTicketIDField As [Object]
        
        Public Property ChangeRequestTicketID() As [Object]
            Get
                Return Me.changeRequestTicketIDField
            End Get
            Set
                Me.changeRequestTicketIDField = value
            End Set
        End Property
        
        Public Property ProblemOrIncidentTicketID() As [Object]
            Get
                Return Me.problemOrIncidentTicketIDField
            End Get
            Set
                Me.problemOrIncidentTicketIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/"),  _
     Serializable()>  _
    Partial Public Class ProjectCost
        Inherits Entity
        
        ''' <summary>
        ''' Cost charged against a project. It has the same members as TicketCost, except that
        ''' ProjectID takes the place of TicketID and EstimatedCost is added between ExtendedCost
        ''' and BillableAmount. Code that copies between the two cost records has to map members by
        ''' name, not by position.
        ''' </summary>
        Private projectIDField As [Object]
        
        Private productIDField As [Object]
        
        Private allocationCodeIDField As [Object]
        
        Private nameField As [Object]
        
        Private descriptionField As [Object]
        
        Private datePurchasedField As [Object]
        
        Private costTypeField As [Object]
        
        Private purchaseOrderNumberField As [Object]
        
        Private internalPurchaseOrderNumberField As [Object]
        
        Private unitQuantityField As [Object]
        
        Private unitCostField As [Object]
        
        Private unitPriceField As [Object]
        
        Private extendedCostField As [Object]
        
        ''' <summary>
        ''' EstimatedCost is held apart from ExtendedCost; neither is derived from the other or from
        ''' the unit members.
        ''' </summary>
        Private estimatedCostField As [Object]
        
        Private billableAmountField As [Object]
        
        Private billableToAccountField As [Object]
        
        Private billedField As [Object]
        
        Private statusField As [Object]
        
        Private statusLastModifiedByField As [Object]
        
        Private statusLastModifiedDateField As [Object]
        
        Private createDateField As [Object]
        
        Private creatorResourceIDField As [Object]
        
        Private contractServiceIDField As [Object]
        
        Private contractServiceBundleIDField As [Object]
        
        ''' <summary>
        ''' A routine that reads members by late-bound name, such as CallByName(x, "TicketID",
        ''' CallType.Get), throws MissingMemberException on a ProjectCost, because here the id is in
        ''' ProjectID.
        ''' </summary>
        Public Property ProjectID() As [Object]
            Get
                Return Me.projectIDField
            End Get
            Set
                Me.projectIDField = value
            End Set
        End Property
        
        Public Property ProductID() As [Object]
            Get
                Return Me.productIDField
            End Get
            Set
                Me.productIDField = value
            End Set
        End Property
        
        Public Property AllocationCodeID() As [Object]
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                Me.allocationCodeIDField = value
            End Set
        End Property
        
        Public Property Name() As [Object]
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As [Object]
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property DatePurchased() As [Object]
            Get
                Return Me.datePurchasedField
            End Get
            Set
                Me.datePurchasedField = value
            End Set
        End Property
        
        Public Property CostType() As [Object]
            Get
                Return Me.costTypeField
            End Get
            Set
                Me.costTypeField = value
            End Set
        End Property
        
        Public Property PurchaseOrderNumber() As [Object]
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set
                Me.purchaseOrderNumberField = value
            End Set
        End Property
        
        Public Property InternalPurchaseOrderNumber() As [Object]
            Get
                Return Me.internalPurchaseOrderNumberField
            End Get
            Set
                Me.internalPurchaseOrderNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A zero quantity is stored and sent as is. Dividing a cost by CDec of it throws
        ''' DivideByZeroException, whereas dividing by CDbl of it gives Infinity, or NaN when the
        ''' cost is also zero.
        ''' </summary>
        Public Property UnitQuantity() As [Object]
            Get
                Return Me.unitQuantityField
            End Get
            Set
                Me.unitQuantityField = value
            End Set
        End Property
        
        Public Property UnitCost() As [Object]
            Get
                Return Me.unitCostField
            End Get
            Set
                Me.unitCostField = value
            End Set
        End Property
        
        Public Property UnitPrice() As [Object]
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property
        
        Public Property ExtendedCost() As [Object]
            Get
                Return Me.extendedCostField
            End Get
            Set
                Me.extendedCostField = value
            End Set
        End Property
        
        Public Property EstimatedCost() As [Object]
            Get
                Return Me.estimatedCostField
            End Get
            Set
                Me.estimatedCostField = value
            End Set
        End Property
        
        Public Property BillableAmount() As [Object]
            Get
                Return Me.billableAmountField
            End Get
            Set
                Me.billableAmountField = value
            End Set
        End Property
        
        Public Property BillableToAccount() As [Object]
            Get
                Return Me.billableToAccountField
            End Get
            Set
                Me.billableToAccountField = value
            End Set
        End Property
        
        Public Property Billed() As [Object]
            Get
                Return Me.billedField
            End Get
            Set
                Me.billedField = value
            End Set
        End Property
        
        Public Property Status() As [Object]
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property StatusLastModifiedBy() As [Object]
            Get
                Return Me.statusLastModifiedByField
            End Get
            Set
                Me.statusLastModifiedByField = value
            End Set
        End Property
        
        Public Property StatusLastModifiedDate() As [Object]
            Get
                Return Me.statusLastModifiedDateField
            End Get
            Set
                Me.statusLastModifiedDateField = value
            End Set
        End Property
        
        Public Property CreateDate() As [Object]
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        Public Property CreatorResourceID() As [Object]
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        Public Property ContractServiceID() As [Object]
            Get
                Return Me.contractServiceIDField
            End Get
            Set
                Me.contractServiceIDField = value
            End Set
        End Property
        
        Public Property ContractServiceBundleID() As [Object]
            Get
                Return Me.contractServiceBundleIDField
            End Get
            Set
                Me.contractServiceBundleIDField = value
            End Set
        End Property
    End Class
    
End Namespace
