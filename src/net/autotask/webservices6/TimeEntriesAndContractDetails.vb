' Defines the record classes that are exchanged as XML with a remote web service, covering time
' entries and contract detail records. Each public property maps to one child element of the XML
' type named on the class's XmlType attribute. Every class inherits Entity, so the serializer
' writes Entity's members along with the class's own. Every member is typed Object, so a value of
' any runtime type can be stored and is written with a matching xsi:type. Nothing here validates,
' converts or derives values, so keeping related records consistent, such as matching ContractID
' values, is left to the caller.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.autotask.webservices6

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class TimeEntry
        Inherits Entity

        ''' <summary>
        ''' Each backing field starts as Nothing. The Serializable attribute lets binary formatters
        ''' copy private fields by name, so renaming one breaks reading back binary data saved under
        ''' the old name, even though the XML output does not change.
        ''' </summary>
        Private taskIDField As Object

        ''' <summary>
        ''' The class relies on the implicit public parameterless constructor, which the XML
        ''' serializer needs in order to create instances. Adding a constructor with parameters
        ''' without also declaring an empty one would stop deserialization.
        ''' </summary>
        Private ticketIDField As Object

        ''' <summary>
        ''' Kept apart from allocationCodeIDField further down. The two are stored independently and
        ''' nothing copies one into the other.
        ''' </summary>
        Private internalAllocationCodeIDField As Object

        ''' <summary>
        ''' DebuggerStepThrough on the class makes the debugger step over these accessors rather
        ''' than into them.
        ''' </summary>
        Private typeField As Object

        Private dateWorkedField As Object

        ''' <summary>
        ''' DateWorked, StartDateTime and EndDateTime are held independently. No code checks that
        ''' the start precedes the end or that either falls on DateWorked, so an entry whose end is
        ''' earlier than its start is stored and sent as given.
        ''' </summary>
        Private startDateTimeField As Object

        Private endDateTimeField As Object

        ''' <summary>
        ''' Hours are never derived from the start and end times or from each other. For a 09:00 to
        ''' 11:30 entry the caller must set HoursWorked to 2.5 itself, and HoursToBill stays
        ''' Nothing, and so absent from the XML, unless it is set too.
        ''' </summary>
        Private hoursWorkedField As Object

        Private hoursToBillField As Object

        Private offsetHoursField As Object

        ''' <summary>
        ''' A String stored in either notes field is written as an xsd:string element. The XML
        ''' writer escapes characters such as &lt; and &amp;, so callers need not encode them.
        ''' </summary>
        Private summaryNotesField As Object

        Private internalNotesField As Object

        Private roleIDField As Object

        ''' <summary>
        ''' The creation and last-modified fields are settable like any other. Nothing here fills
        ''' them in or stops a caller from overwriting them.
        ''' </summary>
        Private createDateTimeField As Object

        Private resourceIDField As Object

        Private creatorUserIDField As Object

        Private lastModifiedUserIDField As Object

        Private lastModifiedDateTimeField As Object

        Private allocationCodeIDField As Object

        Private contractIDField As Object

        ''' <summary>
        ''' ShowOnInvoice and NonBillable are independent flags. Both may be True at once and
        ''' nothing reconciles them.
        ''' </summary>
        Private showOnInvoiceField As Object

        Private nonBillableField As Object

        Private billingApprovalLevelMostRecentField As Object

        Private billingApprovalResourceIDField As Object

        Private billingApprovalDateTimeField As Object

        ''' <summary>
        ''' These two IDs are plain stored values. Nothing in this code ties them to a
        ''' ContractService or ContractServiceBundle instance.
        ''' </summary>
        Private contractServiceIDField As Object

        Private contractServiceBundleIDField As Object

        '''<remarks/>
        Public Property TaskID() As Object
            Get
                ' Returns the stored reference itself. After deserialization its runtime type is
                ' whatever the element's xsi:type named, for example a boxed Integer for xsd:int.
                ' Under Option Strict On, callers must convert it explicitly.
                Return Me.taskIDField
            End Get
            Set(ByVal value As Object)
                ' Assignment accepts any object, including Nothing, with no check or conversion.
                ' Assigning Nothing makes the serializer leave this element out.
                Me.taskIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TicketID() As Object
            Get
                Return Me.ticketIDField
            End Get
            Set(ByVal value As Object)
                Me.ticketIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InternalAllocationCodeID() As Object
            Get
                Return Me.internalAllocationCodeIDField
            End Get
            Set(ByVal value As Object)
                Me.internalAllocationCodeIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Type() As Object
            Get
                Return Me.typeField
            End Get
            Set(ByVal value As Object)
                Me.typeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DateWorked() As Object
            Get
                ' A DateTime stored here is written as xsd:dateTime, and its Kind decides whether
                ' a UTC marker, a local offset or neither is appended. Mixing Local and
                ' Unspecified values therefore sends differently shaped timestamps.
                Return Me.dateWorkedField
            End Get
            Set(ByVal value As Object)
                Me.dateWorkedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property StartDateTime() As Object
            Get
                Return Me.startDateTimeField
            End Get
            Set(ByVal value As Object)
                Me.startDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EndDateTime() As Object
            Get
                Return Me.endDateTimeField
            End Get
            Set(ByVal value As Object)
                Me.endDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HoursWorked() As Object
            Get
                ' CDec(entry.HoursWorked) turns Nothing into 0, so an unset value and a real zero
                ' look alike after conversion. Test for Nothing first when the difference matters.
                Return Me.hoursWorkedField
            End Get
            Set(ByVal value As Object)
                ' Storing 2.5D writes an xsd:decimal element, while storing 2.5 writes xsd:double.
                ' The same number reaches the other side with different types, so use one numeric
                ' type consistently.
                Me.hoursWorkedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HoursToBill() As Object
            Get
                Return Me.hoursToBillField
            End Get
            Set(ByVal value As Object)
                Me.hoursToBillField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OffsetHours() As Object
            Get
                Return Me.offsetHoursField
            End Get
            Set(ByVal value As Object)
                Me.offsetHoursField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SummaryNotes() As Object
            Get
                Return Me.summaryNotesField
            End Get
            Set(ByVal value As Object)
                Me.summaryNotesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InternalNotes() As Object
            Get
                Return Me.internalNotesField
            End Get
            Set(ByVal value As Object)
                Me.internalNotesField = value
            End Set
        End Property

        '''<remarks/>
        Public Property RoleID() As Object
            Get
                Return Me.roleIDField
            End Get
            Set(ByVal value As Object)
                Me.roleIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CreateDateTime() As Object
            Get
                ' DirectCast(entry.CreateDateTime, DateTime) works only when the stored object is
                ' a boxed DateTime. A String value makes it throw InvalidCastException, whereas
                ' CDate attempts a parse.
                Return Me.createDateTimeField
            End Get
            Set(ByVal value As Object)
                Me.createDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ResourceID() As Object
            Get
                Return Me.resourceIDField
            End Get
            Set(ByVal value As Object)
                Me.resourceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CreatorUserID() As Object
            Get
                Return Me.creatorUserIDField
            End Get
            Set(ByVal value As Object)
                Me.creatorUserIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LastModifiedUserID() As Object
            Get
                Return Me.lastModifiedUserIDField
            End Get
            Set(ByVal value As Object)
                Me.lastModifiedUserIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LastModifiedDateTime() As Object
            Get
                Return Me.lastModifiedDateTimeField
            End Get
            Set(ByVal value As Object)
                Me.lastModifiedDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AllocationCodeID() As Object
            Get
                ' An element that arrives without an xsi:type is deserialized into an Object
                ' member as an array of XmlNode, so converting this value with CInt then throws
                ' instead of yielding a number.
                Return Me.allocationCodeIDField
            End Get
            Set(ByVal value As Object)
                Me.allocationCodeIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ShowOnInvoice() As Object
            Get
                ' CBool(Nothing) yields False, so after conversion an absent flag reads the same
                ' as an explicit False.
                Return Me.showOnInvoiceField
            End Get
            Set(ByVal value As Object)
                Me.showOnInvoiceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NonBillable() As Object
            Get
                Return Me.nonBillableField
            End Get
            Set(ByVal value As Object)
                Me.nonBillableField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BillingApprovalLevelMostRecent() As Object
            Get
                Return Me.billingApprovalLevelMostRecentField
            End Get
            Set(ByVal value As Object)
                Me.billingApprovalLevelMostRecentField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BillingApprovalResourceID() As Object
            Get
                Return Me.billingApprovalResourceIDField
            End Get
            Set(ByVal value As Object)
                Me.billingApprovalResourceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BillingApprovalDateTime() As Object
            Get
                Return Me.billingApprovalDateTimeField
            End Get
            Set(ByVal value As Object)
                Me.billingApprovalDateTimeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContractServiceID() As Object
            Get
                Return Me.contractServiceIDField
            End Get
            Set(ByVal value As Object)
                Me.contractServiceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContractServiceBundleID() As Object
            Get
                ' Same pass-through getter as the rest. The value is shared by reference with
                ' whatever the caller or the deserializer placed here.
                Return Me.contractServiceBundleIDField
            End Get
            Set(ByVal value As Object)
                Me.contractServiceBundleIDField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractService
        Inherits Entity

        ''' <summary>
        ''' ContractID and ServiceID link this record to a contract and a service only by value. The
        ''' class holds no reference to either object.
        ''' </summary>
        Private contractIDField As Object

        Private serviceIDField As Object

        Private unitPriceField As Object

        ''' <summary>
        ''' AdjustedPrice is not computed from UnitPrice. With UnitPrice 100 and AdjustedPrice left
        ''' Nothing, only the unit price element is sent.
        ''' </summary>
        Private adjustedPriceField As Object

        Private invoiceDescriptionField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ServiceID() As Object
            Get
                Return Me.serviceIDField
            End Get
            Set(ByVal value As Object)
                Me.serviceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitPrice() As Object
            Get
                ' CDec converts a boxed Integer, Double or Decimal here. A value deserialized
                ' without xsi:type, held as an XmlNode array, makes it throw.
                Return Me.unitPriceField
            End Get
            Set(ByVal value As Object)
                Me.unitPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AdjustedPrice() As Object
            Get
                Return Me.adjustedPriceField
            End Get
            Set(ByVal value As Object)
                Me.adjustedPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InvoiceDescription() As Object
            Get
                Return Me.invoiceDescriptionField
            End Get
            Set(ByVal value As Object)
                ' Any String or other object is stored unchanged. Its length is not limited here.
                Me.invoiceDescriptionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractServiceBundle
        Inherits Entity

        ''' <summary>
        ''' Same shape as ContractService with ServiceBundleID in place of ServiceID. The two
        ''' classes share no base beyond Entity, so code handling both must treat them as separate
        ''' types.
        ''' </summary>
        Private contractIDField As Object

        Private serviceBundleIDField As Object

        Private unitPriceField As Object

        Private adjustedPriceField As Object

        Private invoiceDescriptionField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ServiceBundleID() As Object
            Get
                Return Me.serviceBundleIDField
            End Get
            Set(ByVal value As Object)
                Me.serviceBundleIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitPrice() As Object
            Get
                ' As with ContractService, the unit price is returned as stored, and no adjusted
                ' figure is derived from it.
                Return Me.unitPriceField
            End Get
            Set(ByVal value As Object)
                ' Setting UnitPrice leaves AdjustedPrice untouched. Each must be assigned on its
                ' own.
                Me.unitPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AdjustedPrice() As Object
            Get
                Return Me.adjustedPriceField
            End Get
            Set(ByVal value As Object)
                Me.adjustedPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InvoiceDescription() As Object
            Get
                Return Me.invoiceDescriptionField
            End Get
            Set(ByVal value As Object)
                Me.invoiceDescriptionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractNote
        Inherits Entity

        ''' <summary>
        ''' Every field here, including the creator and last-activity values, is set only by the
        ''' caller or the deserializer.
        ''' </summary>
        Private contractIDField As Object

        Private creatorResourceIDField As Object

        ''' <summary>
        ''' Nothing updates LastActivityDate when Title or Description change.
        ''' </summary>
        Private lastActivityDateField As Object

        Private titleField As Object

        Private descriptionField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set(ByVal value As Object)
                Me.creatorResourceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LastActivityDate() As Object
            Get
                Return Me.lastActivityDateField
            End Get
            Set(ByVal value As Object)
                Me.lastActivityDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Title() As Object
            Get
                ' Returns the title exactly as stored. No trimming or default is applied.
                Return Me.titleField
            End Get
            Set(ByVal value As Object)
                Me.titleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As Object)
                ' Assigning Nothing drops the description element from the XML rather than sending
                ' an empty one.
                Me.descriptionField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractMilestone
        Inherits Entity

        ''' <summary>
        ''' Each milestone is independent. No instance knows of the others that share its
        ''' ContractID.
        ''' </summary>
        Private createDateField As Object

        Private creatorResourceIDField As Object

        ''' <summary>
        ''' Status is an opaque Object, so no set of allowed values is enforced. Any Integer or
        ''' String is kept and sent.
        ''' </summary>
        Private statusField As Object

        Private dateDueField As Object

        Private amountField As Object

        Private titleField As Object

        Private descriptionField As Object

        Private contractIDField As Object

        ''' <summary>
        ''' IsInitialPayment is not checked against other milestones, so two milestones of one
        ''' contract can both be flagged.
        ''' </summary>
        Private isInitialPaymentField As Object

        Private allocationCodeIDField As Object

        '''<remarks/>
        Public Property CreateDate() As Object
            Get
                Return Me.createDateField
            End Get
            Set(ByVal value As Object)
                Me.createDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set(ByVal value As Object)
                Me.creatorResourceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As Object)
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DateDue() As Object
            Get
                Return Me.dateDueField
            End Get
            Set(ByVal value As Object)
                Me.dateDueField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Amount() As Object
            Get
                ' Returns the stored amount unconverted. A caller summing milestones must convert
                ' each with CDec and skip those left as Nothing.
                Return Me.amountField
            End Get
            Set(ByVal value As Object)
                Me.amountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Title() As Object
            Get
                Return Me.titleField
            End Get
            Set(ByVal value As Object)
                Me.titleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As Object)
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IsInitialPayment() As Object
            Get
                Return Me.isInitialPaymentField
            End Get
            Set(ByVal value As Object)
                Me.isInitialPaymentField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AllocationCodeID() As Object
            Get
                Return Me.allocationCodeIDField
            End Get
            Set(ByVal value As Object)
                ' No check ties this allocation code to the milestone's contract.
                Me.allocationCodeIDField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractRate
        Inherits Entity

        ''' <summary>
        ''' RoleID with ContractID identify a rate by value. Duplicate pairs held in separate
        ''' instances are not detected here.
        ''' </summary>
        Private roleIDField As Object

        Private contractIDField As Object

        Private contractHourlyRateField As Object

        '''<remarks/>
        Public Property RoleID() As Object
            Get
                Return Me.roleIDField
            End Get
            Set(ByVal value As Object)
                Me.roleIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContractHourlyRate() As Object
            Get
                ' CDec on a stored 150D gives 150. Multiplying by a TimeEntry's hours, such as
                ' 2.5, to reach 375 is left entirely to the caller.
                Return Me.contractHourlyRateField
            End Get
            Set(ByVal value As Object)
                Me.contractHourlyRateField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractFactor
        Inherits Entity

        ''' <summary>
        ''' Same key fields as ContractRate but carries BlockHourFactor instead of a rate. Nothing
        ''' in this code applies a factor to a rate.
        ''' </summary>
        Private roleIDField As Object

        Private contractIDField As Object

        Private blockHourFactorField As Object

        '''<remarks/>
        Public Property RoleID() As Object
            Get
                Return Me.roleIDField
            End Get
            Set(ByVal value As Object)
                Me.roleIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BlockHourFactor() As Object
            Get
                ' Returns the factor as stored. A factor of 1.5 is not turned into any hours or
                ' amount here.
                Return Me.blockHourFactorField
            End Get
            Set(ByVal value As Object)
                ' Zero or negative factors are accepted, since no range is checked.
                Me.blockHourFactorField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractTicketPurchase
        Inherits Entity

        ''' <summary>
        ''' Each purchase instance stands alone. No total across purchases for one contract is kept.
        ''' </summary>
        Private contractIDField As Object

        Private datePurchasedField As Object

        ''' <summary>
        ''' StartDate and EndDate are not compared with each other or with DatePurchased.
        ''' </summary>
        Private endDateField As Object

        Private invoiceNumberField As Object

        ''' <summary>
        ''' IsPaid, PaymentNumber and PaymentType are set separately. A purchase can be marked paid
        ''' with no payment number.
        ''' </summary>
        Private isPaidField As Object

        Private paymentNumberField As Object

        Private paymentTypeField As Object

        Private perTicketRateField As Object

        Private startDateField As Object

        Private statusField As Object

        ''' <summary>
        ''' TicketsPurchased and TicketsUsed are never compared, so 10 purchased with 12 used is
        ''' accepted. A remaining count such as 10 minus 7 = 3 must be computed by the caller after
        ''' converting both.
        ''' </summary>
        Private ticketsPurchasedField As Object

        Private ticketsUsedField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DatePurchased() As Object
            Get
                Return Me.datePurchasedField
            End Get
            Set(ByVal value As Object)
                Me.datePurchasedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EndDate() As Object
            Get
                Return Me.endDateField
            End Get
            Set(ByVal value As Object)
                Me.endDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InvoiceNumber() As Object
            Get
                Return Me.invoiceNumberField
            End Get
            Set(ByVal value As Object)
                Me.invoiceNumberField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IsPaid() As Object
            Get
                ' CBool on this value returns False both for an explicit False and for Nothing.
                Return Me.isPaidField
            End Get
            Set(ByVal value As Object)
                Me.isPaidField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PaymentNumber() As Object
            Get
                Return Me.paymentNumberField
            End Get
            Set(ByVal value As Object)
                Me.paymentNumberField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PaymentType() As Object
            Get
                Return Me.paymentTypeField
            End Get
            Set(ByVal value As Object)
                Me.paymentTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PerTicketRate() As Object
            Get
                Return Me.perTicketRateField
            End Get
            Set(ByVal value As Object)
                Me.perTicketRateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property StartDate() As Object
            Get
                Return Me.startDateField
            End Get
            Set(ByVal value As Object)
                Me.startDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As Object)
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TicketsPurchased() As Object
            Get
                Return Me.ticketsPurchasedField
            End Get
            Set(ByVal value As Object)
                Me.ticketsPurchasedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TicketsUsed() As Object
            Get
                Return Me.ticketsUsedField
            End Get
            Set(ByVal value As Object)
                ' Setting the used count does not touch TicketsPurchased or any other field.
                Me.ticketsUsedField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractBlock
        Inherits Entity

        ''' <summary>
        ''' Holds many of the same purchase and payment fields as ContractTicketPurchase but in a
        ''' different declaration order. Elements are written in the order the properties are
        ''' declared, so the two layouts differ on the wire even where names match.
        ''' </summary>
        Private contractIDField As Object

        Private isPaidField As Object

        Private datePurchasedField As Object

        Private startDateField As Object

        Private endDateField As Object

        ''' <summary>
        ''' No block value is derived. Twenty hours at 95 per hour gives 1900 only if the caller
        ''' multiplies CDec(Hours) by CDec(HourlyRate).
        ''' </summary>
        Private hoursField As Object

        Private hourlyRateField As Object

        Private invoiceNumberField As Object

        Private paymentNumberField As Object

        Private paymentTypeField As Object

        ''' <summary>
        ''' HoursApproved is stored apart from Hours. Nothing stops it from exceeding Hours.
        ''' </summary>
        Private hoursApprovedField As Object

        Private statusField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IsPaid() As Object
            Get
                Return Me.isPaidField
            End Get
            Set(ByVal value As Object)
                Me.isPaidField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DatePurchased() As Object
            Get
                Return Me.datePurchasedField
            End Get
            Set(ByVal value As Object)
                Me.datePurchasedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property StartDate() As Object
            Get
                Return Me.startDateField
            End Get
            Set(ByVal value As Object)
                Me.startDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EndDate() As Object
            Get
                Return Me.endDateField
            End Get
            Set(ByVal value As Object)
                Me.endDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Hours() As Object
            Get
                ' Returns the stored hours unconverted, so a Decimal, Double or Integer may come
                ' back depending on what was set or received.
                Return Me.hoursField
            End Get
            Set(ByVal value As Object)
                Me.hoursField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HourlyRate() As Object
            Get
                Return Me.hourlyRateField
            End Get
            Set(ByVal value As Object)
                Me.hourlyRateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InvoiceNumber() As Object
            Get
                Return Me.invoiceNumberField
            End Get
            Set(ByVal value As Object)
                Me.invoiceNumberField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PaymentNumber() As Object
            Get
                Return Me.paymentNumberField
            End Get
            Set(ByVal value As Object)
                Me.paymentNumberField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PaymentType() As Object
            Get
                Return Me.paymentTypeField
            End Get
            Set(ByVal value As Object)
                Me.paymentTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property HoursApproved() As Object
            Get
                Return Me.hoursApprovedField
            End Get
            Set(ByVal value As Object)
                Me.hoursApprovedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As Object)
                ' Status is stored opaquely, just as on ContractMilestone and
                ' ContractTicketPurchase.
                Me.statusField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractRetainer
        Inherits Entity

        ''' <summary>
        ''' Declares payment fields in yet another order and adds DatePaid and PaymentID, so it
        ''' shares no layout with ContractBlock.
        ''' </summary>
        Private contractIDField As Object

        Private statusField As Object

        Private isPaidField As Object

        Private datePurchasedField As Object

        Private datePaidField As Object

        Private startDateField As Object

        Private endDateField As Object

        ''' <summary>
        ''' Amount and AmountApproved are independent. An approved amount above the retainer amount
        ''' is stored without complaint.
        ''' </summary>
        Private amountField As Object

        Private invoiceNumberField As Object

        Private paymentNumberField As Object

        ''' <summary>
        ''' The property over this field is spelled paymentID, and the serializer takes element
        ''' names from property names as written. Renaming it to match its neighbours would change
        ''' the element it reads and writes.
        ''' </summary>
        Private paymentIDField As Object

        ''' <summary>
        ''' OverrideHourlyRate is only stored. Nothing here applies it in place of any ContractRate.
        ''' </summary>
        Private overrideHourlyRateField As Object

        Private amountApprovedField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As Object)
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        Public Property IsPaid() As Object
            Get
                Return Me.isPaidField
            End Get
            Set(ByVal value As Object)
                Me.isPaidField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DatePurchased() As Object
            Get
                Return Me.datePurchasedField
            End Get
            Set(ByVal value As Object)
                Me.datePurchasedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DatePaid() As Object
            Get
                Return Me.datePaidField
            End Get
            Set(ByVal value As Object)
                Me.datePaidField = value
            End Set
        End Property

        '''<remarks/>
        Public Property StartDate() As Object
            Get
                Return Me.startDateField
            End Get
            Set(ByVal value As Object)
                Me.startDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EndDate() As Object
            Get
                Return Me.endDateField
            End Get
            Set(ByVal value As Object)
                Me.endDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Amount() As Object
            Get
                Return Me.amountField
            End Get
            Set(ByVal value As Object)
                Me.amountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property InvoiceNumber() As Object
            Get
                Return Me.invoiceNumberField
            End Get
            Set(ByVal value As Object)
                Me.invoiceNumberField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PaymentNumber() As Object
            Get
                Return Me.paymentNumberField
            End Get
            Set(ByVal value As Object)
                Me.paymentNumberField = value
            End Set
        End Property

        '''<remarks/>
        Public Property paymentID() As Object
            Get
                ' Returns the payment identifier as stored, separate from PaymentNumber.
                Return Me.paymentIDField
            End Get
            Set(ByVal value As Object)
                Me.paymentIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OverrideHourlyRate() As Object
            Get
                Return Me.overrideHourlyRateField
            End Get
            Set(ByVal value As Object)
                Me.overrideHourlyRateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AmountApproved() As Object
            Get
                Return Me.amountApprovedField
            End Get
            Set(ByVal value As Object)
                ' The approved amount is kept as given and does not change Amount or IsPaid.
                Me.amountApprovedField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractServiceBundleAdjustment
        Inherits Entity

        ''' <summary>
        ''' Records a bundle change by value only. It does not modify any ContractServiceBundle
        ''' instance.
        ''' </summary>
        Private contractIDField As Object

        Private serviceBundleIDField As Object

        Private effectiveDateField As Object

        ''' <summary>
        ''' UnitChange accepts any number, including negatives; for example, -2 is stored and sent
        ''' as is. Nothing recomputes a price from it.
        ''' </summary>
        Private unitChangeField As Object

        Private adjustedUnitPriceField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ServiceBundleID() As Object
            Get
                Return Me.serviceBundleIDField
            End Get
            Set(ByVal value As Object)
                Me.serviceBundleIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EffectiveDate() As Object
            Get
                Return Me.effectiveDateField
            End Get
            Set(ByVal value As Object)
                Me.effectiveDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitChange() As Object
            Get
                ' Convert with CDec or CInt before arithmetic. Nothing here yields 0 that way and
                ' cannot be told apart from a real zero change.
                Return Me.unitChangeField
            End Get
            Set(ByVal value As Object)
                Me.unitChangeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AdjustedUnitPrice() As Object
            Get
                Return Me.adjustedUnitPriceField
            End Get
            Set(ByVal value As Object)
                ' AdjustedUnitPrice is not checked against the bundle's current UnitPrice.
                Me.adjustedUnitPriceField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractServiceAdjustment
        Inherits Entity

        ''' <summary>
        ''' Differs from ContractServiceBundleAdjustment in using ServiceID in place of
        ''' ServiceBundleID and in adding AdjustedUnitCost.
        ''' </summary>
        Private contractIDField As Object

        Private serviceIDField As Object

        Private effectiveDateField As Object

        Private unitChangeField As Object

        Private adjustedUnitPriceField As Object

        ''' <summary>
        ''' The adjusted cost is independent of the adjusted price. A cost above the price is
        ''' accepted.
        ''' </summary>
        Private adjustedUnitCostField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ServiceID() As Object
            Get
                Return Me.serviceIDField
            End Get
            Set(ByVal value As Object)
                Me.serviceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EffectiveDate() As Object
            Get
                Return Me.effectiveDateField
            End Get
            Set(ByVal value As Object)
                Me.effectiveDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitChange() As Object
            Get
                Return Me.unitChangeField
            End Get
            Set(ByVal value As Object)
                Me.unitChangeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AdjustedUnitPrice() As Object
            Get
                ' Returns the adjusted price as stored, with no link back to the ContractService
                ' it concerns.
                Return Me.adjustedUnitPriceField
            End Get
            Set(ByVal value As Object)
                Me.adjustedUnitPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property AdjustedUnitCost() As Object
            Get
                Return Me.adjustedUnitCostField
            End Get
            Set(ByVal value As Object)
                ' Assigning Nothing leaves the cost element out while the other adjustment fields
                ' are still sent.
                Me.adjustedUnitCostField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/") _
    > _
    Public Class ContractServiceUnit
        Inherits Entity

        ''' <summary>
        ''' Every field is supplied by the caller or the deserializer. The class keeps no totals
        ''' across units for one contract.
        ''' </summary>
        Private contractIDField As Object

        Private serviceIDField As Object

        ''' <summary>
        ''' StartDate and EndDate are not compared, so a period ending before it starts is kept as
        ''' given.
        ''' </summary>
        Private startDateField As Object

        Private endDateField As Object

        ''' <summary>
        ''' Price and Cost are not derived from Units. With 3 units this class does no
        ''' multiplication, so per-unit versus total figures depend solely on what the caller
        ''' stores.
        ''' </summary>
        Private unitsField As Object

        Private priceField As Object

        Private costField As Object

        ''' <summary>
        ''' The vendor account reference is stored by value only, like every other ID in this code.
        ''' </summary>
        Private vendorAccountIDField As Object

        ''' <summary>
        ''' ApproveAndPostDate is not checked against the unit's date range.
        ''' </summary>
        Private approveAndPostDateField As Object

        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set(ByVal value As Object)
                Me.contractIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ServiceID() As Object
            Get
                Return Me.serviceIDField
            End Get
            Set(ByVal value As Object)
                Me.serviceIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property StartDate() As Object
            Get
                Return Me.startDateField
            End Get
            Set(ByVal value As Object)
                Me.startDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EndDate() As Object
            Get
                Return Me.endDateField
            End Get
            Set(ByVal value As Object)
                Me.endDateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Units() As Object
            Get
                ' Returns the unit count unconverted. CInt rounds a fractional Double rather than
                ' truncating, so 2.5 becomes 2 and 3.5 becomes 4.
                Return Me.unitsField
            End Get
            Set(ByVal value As Object)
                Me.unitsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Price() As Object
            Get
                Return Me.priceField
            End Get
            Set(ByVal value As Object)
                Me.priceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Cost() As Object
            Get
                ' Returns the stored cost unconverted. It is not compared with Price here.
                Return Me.costField
            End Get
            Set(ByVal value As Object)
                Me.costField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VendorAccountID() As Object
            Get
                Return Me.vendorAccountIDField
            End Get
            Set(ByVal value As Object)
                Me.vendorAccountIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ApproveAndPostDate() As Object
            Get
                Return Me.approveAndPostDateField
            End Get
            Set(ByVal value As Object)
                ' Last setter of the file. Like every setter here, it stores the value unchanged,
                ' and Nothing removes the element from the serialized output.
                Me.approveAndPostDateField = value
            End Set
        End Property
    End Class

End Namespace
