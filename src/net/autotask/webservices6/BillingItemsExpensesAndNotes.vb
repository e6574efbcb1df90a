' Defines eight data classes that XmlSerializer maps to and from XML in the web service's
' namespace, each deriving from Entity. Every member is a private Object field behind a public
' property whose getter returns the field and whose setter stores the incoming value unchanged, so
' nothing here validates, converts, derives or links values. Data enters when callers or the
' serializer assign properties and leaves when the serializer reads them back. Instances share no
' state. No call order is needed: a property read before any assignment yields Nothing.
Option Strict On
Option Explicit On


Namespace net.autotask.webservices6
    
    ''' <summary>
    ''' The XmlType attribute puts the type in the service namespace, so changing that string stops
    ''' serialized XML from matching what the other side reads. Serializable lets field-based
    ''' serializers persist the object, and those use private field names, so renaming a field
    ''' changes that form even when the XML is unchanged. DebuggerStepThrough makes the debugger
    ''' step over these accessors, and DesignerCategory("code") opens the file as code rather than
    ''' in a designer. Every class below carries the same attribute set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ContractCost
        Inherits Entity
        
        ''' <summary>
        ''' Each field is typed Object, so XmlSerializer writes an xsi:type attribute naming the
        ''' runtime type. For example, a boxed Integer 5 is written with xsi:type="xsd:int". On
        ''' reading, the created type follows that attribute, and an element without one comes back
        ''' as an XmlNode array. A field left as Nothing is omitted from the output, because no
        ''' XmlElement attribute makes it nullable.
        ''' </summary>
        Private contractIDField As Object
        
        Private productIDField As Object
        
        Private allocationCodeIDField As Object
        
        Private nameField As Object
        
        Private descriptionField As Object
        
        Private datePurchasedField As Object
        
        Private costTypeField As Object
        
        Private purchaseOrderNumberField As Object
        
        Private internalPurchaseOrderNumberField As Object
        
        Private unitQuantityField As Object
        
        Private unitCostField As Object
        
        Private unitPriceField As Object
        
        Private extendedCostField As Object
        
        Private billableAmountField As Object
        
        Private billableToAccountField As Object
        
        Private billedField As Object
        
        Private statusField As Object
        
        Private statusLastModifiedByField As Object
        
        Private statusLastModifiedDateField As Object
        
        Private createDateField As Object
        
        Private creatorResourceIDField As Object
        
        Private contractServiceIDField As Object
        
        Private contractServiceBundleIDField As Object
        
        '''<remarks/>
        Public Property ContractID() As Object
            Get
                ' The getter returns Nothing until a value is assigned. A caller that converts
                ' with CInt must check for that first, because CInt(Nothing) gives 0, which cannot
                ' be told apart from a real ID of 0.
                Return Me.contractIDField
            End Get
            Set
                ' The setter accepts any type. Assigning the String "12" stores a String and
                ' serializes it as xsd:string, not xsd:int, and no error is raised here.
                Me.contractIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProductID() As Object
            Get
                Return Me.productIDField
            End Get
            Set
                Me.productIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllocationCodeID() As Object
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                ' Assigning an instance of a custom class the serializer has not been told about
                ' (for example through XmlInclude) makes serialization throw
                ' InvalidOperationException. Primitive values such as Integer, String, Decimal or
                ' DateTime serialize without extra setup.
                Me.allocationCodeIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DatePurchased() As Object
            Get
                ' A DateTime assigned here is written as xsd:dateTime, while a date held as a
                ' String is written as plain text. The form depends on what the caller stored, not
                ' on the property name.
                Return Me.datePurchasedField
            End Get
            Set
                Me.datePurchasedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CostType() As Object
            Get
                Return Me.costTypeField
            End Get
            Set
                Me.costTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PurchaseOrderNumber() As Object
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set
                Me.purchaseOrderNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InternalPurchaseOrderNumber() As Object
            Get
                Return Me.internalPurchaseOrderNumberField
            End Get
            Set
                Me.internalPurchaseOrderNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UnitQuantity() As Object
            Get
                Return Me.unitQuantityField
            End Get
            Set
                ' UnitQuantity is only stored. No other property of this class reads it.
                Me.unitQuantityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UnitCost() As Object
            Get
                Return Me.unitCostField
            End Get
            Set
                Me.unitCostField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UnitPrice() As Object
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedCost() As Object
            Get
                ' ExtendedCost is not computed from UnitQuantity and UnitCost. For example,
                ' quantity 3 and unit cost 10 leave ExtendedCost at whatever was last assigned,
                ' possibly Nothing, rather than 30.
                Return Me.extendedCostField
            End Get
            Set
                Me.extendedCostField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BillableAmount() As Object
            Get
                Return Me.billableAmountField
            End Get
            Set
                ' BillableAmount is likewise independent of UnitPrice and UnitQuantity. Each of
                ' these properties changes only when it is assigned itself.
                Me.billableAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BillableToAccount() As Object
            Get
                Return Me.billableToAccountField
            End Get
            Set
                ' Flags stored here convert with CBool when read. CBool(Nothing) is False, so an
                ' unset flag and an explicit False look the same after conversion, while the XML
                ' differs: the unset flag is omitted and the False is written.
                Me.billableToAccountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Billed() As Object
            Get
                Return Me.billedField
            End Get
            Set
                Me.billedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set
                ' Setting Status does not touch StatusLastModifiedBy or StatusLastModifiedDate. A
                ' caller that wants those to reflect a change must assign them separately.
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StatusLastModifiedBy() As Object
            Get
                Return Me.statusLastModifiedByField
            End Get
            Set
                Me.statusLastModifiedByField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StatusLastModifiedDate() As Object
            Get
                Return Me.statusLastModifiedDateField
            End Get
            Set
                Me.statusLastModifiedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreateDate() As Object
            Get
                Return Me.createDateField
            End Get
            Set
                Me.createDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContractServiceID() As Object
            Get
                Return Me.contractServiceIDField
            End Get
            Set
                ' ContractServiceID and ContractServiceBundleID are separate fields with no check
                ' between them. Both, either or neither may be set.
                Me.contractServiceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContractServiceBundleID() As Object
            Get
                Return Me.contractServiceBundleIDField
            End Get
            Set
                Me.contractServiceBundleIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class BillingItemApprovalLevel
        Inherits Entity
        
        ''' <summary>
        ''' The four fields follow the same pass-through pattern. TimeEntryID is a plain stored
        ''' value with no reference to any time-entry object.
        ''' </summary>
        Private timeEntryIDField As Object
        
        Private approvalResourceIDField As Object
        
        Private approvalDateTimeField As Object
        
        Private approvalLevelField As Object
        
        '''<remarks/>
        Public Property TimeEntryID() As Object
            Get
                Return Me.timeEntryIDField
            End Get
            Set
                Me.timeEntryIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApprovalResourceID() As Object
            Get
                Return Me.approvalResourceIDField
            End Get
            Set
                Me.approvalResourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApprovalDateTime() As Object
            Get
                Return Me.approvalDateTimeField
            End Get
            Set
                Me.approvalDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApprovalLevel() As Object
            Get
                ' Levels come back as Object. Under Option Strict On, comparing two of them needs
                ' an explicit conversion, such as CInt(a.ApprovalLevel) > CInt(b.ApprovalLevel),
                ' because using > on Object operands is rejected.
                Return Me.approvalLevelField
            End Get
            Set
                ' Any value is stored, including negative numbers or non-numeric text. A later
                ' CInt on such text throws InvalidCastException at the point of conversion, not
                ' here.
                Me.approvalLevelField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ProjectNote
        Inherits Entity
        
        ''' <summary>
        ''' ProjectNote has the same members as TaskNote except that it holds ProjectID instead of
        ''' TaskID and adds Announce. The two classes share no base other than Entity, so code that
        ''' handles both must treat each type on its own or work through Entity.
        ''' </summary>
        Private creatorResourceIDField As Object
        
        Private descriptionField As Object
        
        Private lastActivityDateField As Object
        
        Private noteTypeField As Object
        
        Private publishField As Object
        
        Private projectIDField As Object
        
        Private titleField As Object
        
        ''' <summary>
        ''' Announce exists only on ProjectNote. TaskNote has no matching member.
        ''' </summary>
        Private announceField As Object
        
        '''<remarks/>
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastActivityDate() As Object
            Get
                Return Me.lastActivityDateField
            End Get
            Set
                ' LastActivityDate is not updated when other properties change. It holds only what
                ' was last assigned or deserialized.
                Me.lastActivityDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NoteType() As Object
            Get
                Return Me.noteTypeField
            End Get
            Set
                Me.noteTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Publish() As Object
            Get
                Return Me.publishField
            End Get
            Set
                ' Publish keeps whatever type was assigned, so one instance may hold a Boolean and
                ' another an Integer. Code reading it should convert and not assume a type.
                Me.publishField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectID() As Object
            Get
                Return Me.projectIDField
            End Get
            Set
                Me.projectIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As Object
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Announce() As Object
            Get
                Return Me.announceField
            End Get
            Set
                Me.announceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class TaskNote
        Inherits Entity
        
        ''' <summary>
        ''' The fields mirror ProjectNote's, apart from TaskID and the absence of Announce. Each
        ''' instance keeps its own values.
        ''' </summary>
        Private creatorResourceIDField As Object
        
        Private descriptionField As Object
        
        Private lastActivityDateField As Object
        
        Private noteTypeField As Object
        
        Private publishField As Object
        
        Private taskIDField As Object
        
        Private titleField As Object
        
        '''<remarks/>
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastActivityDate() As Object
            Get
                Return Me.lastActivityDateField
            End Get
            Set
                Me.lastActivityDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NoteType() As Object
            Get
                Return Me.noteTypeField
            End Get
            Set
                Me.noteTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Publish() As Object
            Get
                Return Me.publishField
            End Get
            Set
                Me.publishField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TaskID() As Object
            Get
                Return Me.taskIDField
            End Get
            Set
                ' TaskID is the only link this class holds to another record, kept as a plain
                ' value.
                Me.taskIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As Object
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ExpenseItem
        Inherits Entity
        
        ''' <summary>
        ''' Every member is an Object field with no relation enforced among them. IDs, amounts,
        ''' flags and trip details may be set in any combination.
        ''' </summary>
        Private expenseReportIDField As Object
        
        Private descriptionField As Object
        
        Private expenseDateField As Object
        
        Private expenseCategoryField As Object
        
        Private gLCodeField As Object
        
        Private workTypeField As Object
        
        Private expenseAmountField As Object
        
        Private paymentTypeField As Object
        
        Private reimbursableField As Object
        
        Private haveReceiptField As Object
        
        Private billableToAccountField As Object
        
        Private accountIDField As Object
        
        Private projectIDField As Object
        
        Private taskIDField As Object
        
        Private ticketIDField As Object
        
        Private entertainmentLocationField As Object
        
        Private milesField As Object
        
        Private originField As Object
        
        Private destinationField As Object
        
        Private rejectedField As Object
        
        Private purchaseOrderNumberField As Object
        
        Private odometerStartField As Object
        
        Private odometerEndField As Object
        
        '''<remarks/>
        Public Property ExpenseReportID() As Object
            Get
                Return Me.expenseReportIDField
            End Get
            Set
                ' ExpenseReportID holds only a value. Nothing adds this item to an ExpenseReport
                ' instance or updates that report's totals.
                Me.expenseReportIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpenseDate() As Object
            Get
                Return Me.expenseDateField
            End Get
            Set
                Me.expenseDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpenseCategory() As Object
            Get
                Return Me.expenseCategoryField
            End Get
            Set
                Me.expenseCategoryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GLCode() As Object
            Get
                ' The backing field lowercases just the first letter (gLCodeField), but the XML
                ' element name comes from the property name GLCode, so renaming the field leaves
                ' the XML unchanged.
                Return Me.gLCodeField
            End Get
            Set
                Me.gLCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WorkType() As Object
            Get
                Return Me.workTypeField
            End Get
            Set
                Me.workTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpenseAmount() As Object
            Get
                Return Me.expenseAmountField
            End Get
            Set
                ' ExpenseAmount is not summed anywhere in this code. For example, items of 40 and
                ' 60 leave ExpenseReport.ExpenseTotal at its assigned value rather than 100.
                Me.expenseAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PaymentType() As Object
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Reimbursable() As Object
            Get
                Return Me.reimbursableField
            End Get
            Set
                ' Reimbursable and HaveReceipt are independent flags. Neither one's value depends
                ' on the other's.
                Me.reimbursableField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HaveReceipt() As Object
            Get
                Return Me.haveReceiptField
            End Get
            Set
                Me.haveReceiptField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BillableToAccount() As Object
            Get
                Return Me.billableToAccountField
            End Get
            Set
                Me.billableToAccountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectID() As Object
            Get
                Return Me.projectIDField
            End Get
            Set
                Me.projectIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TaskID() As Object
            Get
                Return Me.taskIDField
            End Get
            Set
                ' ProjectID, TaskID and TicketID are stored separately, and any number of them may
                ' be set on one item.
                Me.taskIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TicketID() As Object
            Get
                Return Me.ticketIDField
            End Get
            Set
                Me.ticketIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EntertainmentLocation() As Object
            Get
                Return Me.entertainmentLocationField
            End Get
            Set
                Me.entertainmentLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Miles() As Object
            Get
                Return Me.milesField
            End Get
            Set
                ' Miles is not derived from the odometer readings. For example, OdometerStart 1200
                ' and OdometerEnd 1250 do not set Miles to 50.
                Me.milesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Origin() As Object
            Get
                Return Me.originField
            End Get
            Set
                Me.originField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Destination() As Object
            Get
                Return Me.destinationField
            End Get
            Set
                Me.destinationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rejected() As Object
            Get
                Return Me.rejectedField
            End Get
            Set
                Me.rejectedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PurchaseOrderNumber() As Object
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set
                Me.purchaseOrderNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OdometerStart() As Object
            Get
                Return Me.odometerStartField
            End Get
            Set
                ' The start reading is kept as given. Nothing checks that it is lower than
                ' OdometerEnd.
                Me.odometerStartField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OdometerEnd() As Object
            Get
                Return Me.odometerEndField
            End Get
            Set
                Me.odometerEndField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ExpenseReport
        Inherits Entity
        
        ''' <summary>
        ''' Fields follow the same Object pass-through pattern. The totals and due amount are plain
        ''' stored values.
        ''' </summary>
        Private nameField As Object
        
        Private statusField As Object
        
        Private submitField As Object
        
        Private submitDateField As Object
        
        Private submitterIDField As Object
        
        Private approverIDField As Object
        
        Private weekEndingField As Object
        
        Private expenseTotalField As Object
        
        Private cashAdvanceAmountField As Object
        
        Private rejectionReasonField As Object
        
        Private amountDueField As Object
        
        Private departmentNumberField As Object
        
        Private quickBooksReferenceNumberField As Object
        
        Private approvedDateField As Object
        
        '''<remarks/>
        Public Property Name() As Object
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Submit() As Object
            Get
                Return Me.submitField
            End Get
            Set
                ' Assigning Submit changes only this field. Status, SubmitDate and ApprovedDate
                ' stay as they were until assigned themselves.
                Me.submitField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SubmitDate() As Object
            Get
                Return Me.submitDateField
            End Get
            Set
                Me.submitDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SubmitterID() As Object
            Get
                Return Me.submitterIDField
            End Get
            Set
                Me.submitterIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApproverID() As Object
            Get
                Return Me.approverIDField
            End Get
            Set
                Me.approverIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WeekEnding() As Object
            Get
                Return Me.weekEndingField
            End Get
            Set
                Me.weekEndingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpenseTotal() As Object
            Get
                Return Me.expenseTotalField
            End Get
            Set
                ' ExpenseTotal is held as given and never recomputed from any items.
                Me.expenseTotalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CashAdvanceAmount() As Object
            Get
                Return Me.cashAdvanceAmountField
            End Get
            Set
                Me.cashAdvanceAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RejectionReason() As Object
            Get
                Return Me.rejectionReasonField
            End Get
            Set
                Me.rejectionReasonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AmountDue() As Object
            Get
                Return Me.amountDueField
            End Get
            Set
                ' AmountDue is not ExpenseTotal minus CashAdvanceAmount. A total of 500 with an
                ' advance of 200 leaves AmountDue as assigned, not 300.
                Me.amountDueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DepartmentNumber() As Object
            Get
                Return Me.departmentNumberField
            End Get
            Set
                Me.departmentNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QuickBooksReferenceNumber() As Object
            Get
                Return Me.quickBooksReferenceNumberField
            End Get
            Set
                Me.quickBooksReferenceNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApprovedDate() As Object
            Get
                Return Me.approvedDateField
            End Get
            Set
                Me.approvedDateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ClientPortalUser
        Inherits Entity
        
        ''' <summary>
        ''' Each member is stored and serialized exactly as assigned, like those of the other
        ''' classes.
        ''' </summary>
        Private securityLevelField As Object
        
        Private contactIDField As Object
        
        Private dateFormatField As Object
        
        Private timeFormatField As Object
        
        Private numberFormatField As Object
        
        Private userNameField As Object
        
        Private passwordField As Object
        
        Private clientPortalActiveField As Object
        
        '''<remarks/>
        Public Property SecurityLevel() As Object
            Get
                Return Me.securityLevelField
            End Get
            Set
                Me.securityLevelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContactID() As Object
            Get
                Return Me.contactIDField
            End Get
            Set
                Me.contactIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateFormat() As Object
            Get
                Return Me.dateFormatField
            End Get
            Set
                Me.dateFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeFormat() As Object
            Get
                Return Me.timeFormatField
            End Get
            Set
                Me.timeFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumberFormat() As Object
            Get
                Return Me.numberFormatField
            End Get
            Set
                Me.numberFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserName() As Object
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Password() As Object
            Get
                Return Me.passwordField
            End Get
            Set
                ' The value is held and written as given. This class neither transforms nor reads
                ' it, and it is included in both XML and field-based serialization.
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ClientPortalActive() As Object
            Get
                Return Me.clientPortalActiveField
            End Get
            Set
                ' ClientPortalActive is independent of SecurityLevel and the credentials. Setting
                ' one changes none of the others.
                Me.clientPortalActiveField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class BillingItem
        Inherits Entity
        
        ''' <summary>
        ''' This class has the most members in the namespace. All of them are independent Object
        ''' fields, so figures such as totals, tax and extended price are whatever was assigned or
        ''' deserialized.
        ''' </summary>
        Private typeField As Object
        
        Private subTypeField As Object
        
        Private itemNameField As Object
        
        Private descriptionField As Object
        
        Private quantityField As Object
        
        Private rateField As Object
        
        Private totalAmountField As Object
        
        Private ourCostField As Object
        
        Private itemDateField As Object
        
        Private approvedTimeField As Object
        
        Private invoiceIDField As Object
        
        Private itemApproverIDField As Object
        
        Private accountIDField As Object
        
        Private ticketIDField As Object
        
        Private taskIDField As Object
        
        Private projectIDField As Object
        
        Private allocationCodeIDField As Object
        
        Private roleIDField As Object
        
        Private timeEntryIDField As Object
        
        Private contractIDField As Object
        
        Private webServiceDateField As Object
        
        Private nonBillableField As Object
        
        Private taxDollarsField As Object
        
        Private purchaseOrderNumberField As Object
        
        Private extendedPriceField As Object
        
        Private expenseItemIDField As Object
        
        Private contractCostIDField As Object
        
        Private projectCostIDField As Object
        
        Private ticketCostIDField As Object
        
        Private lineItemIDField As Object
        
        Private milestoneIDField As Object
        
        Private serviceIDField As Object
        
        Private serviceBundleIDField As Object
        
        Private vendorIDField As Object
        
        Private lineItemFullDescriptionField As Object
        
        Private lineItemGroupDescriptionField As Object
        
        '''<remarks/>
        Public Property [Type]() As Object
            Get
                ' The brackets escape the keyword Type. The property name, and so the XML element
                ' name, is plain Type.
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SubType() As Object
            Get
                Return Me.subTypeField
            End Get
            Set
                Me.subTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemName() As Object
            Get
                Return Me.itemNameField
            End Get
            Set
                Me.itemNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Quantity() As Object
            Get
                Return Me.quantityField
            End Get
            Set
                ' Quantity, Rate and TotalAmount are not linked. Quantity 2 at rate 75 leaves
                ' TotalAmount as assigned rather than 150.
                Me.quantityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rate() As Object
            Get
                Return Me.rateField
            End Get
            Set
                Me.rateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalAmount() As Object
            Get
                Return Me.totalAmountField
            End Get
            Set
                Me.totalAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OurCost() As Object
            Get
                Return Me.ourCostField
            End Get
            Set
                Me.ourCostField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemDate() As Object
            Get
                Return Me.itemDateField
            End Get
            Set
                Me.itemDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ApprovedTime() As Object
            Get
                Return Me.approvedTimeField
            End Get
            Set
                ' ApprovedTime is stored as given, with no tie to ItemApproverID or any
                ' approval-level object.
                Me.approvedTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InvoiceID() As Object
            Get
                Return Me.invoiceIDField
            End Get
            Set
                Me.invoiceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemApproverID() As Object
            Get
                Return Me.itemApproverIDField
            End Get
            Set
                Me.itemApproverIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TicketID() As Object
            Get
                Return Me.ticketIDField
            End Get
            Set
                Me.ticketIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TaskID() As Object
            Get
                Return Me.taskIDField
            End Get
            Set
                Me.taskIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectID() As Object
            Get
                Return Me.projectIDField
            End Get
            Set
                Me.projectIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AllocationCodeID() As Object
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                Me.allocationCodeIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RoleID() As Object
            Get
                Return Me.roleIDField
            End Get
            Set
                Me.roleIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeEntryID() As Object
            Get
                Return Me.timeEntryIDField
            End Get
            Set
                Me.timeEntryIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set
                Me.contractIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property WebServiceDate() As Object
            Get
                Return Me.webServiceDateField
            End Get
            Set
                Me.webServiceDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NonBillable() As Object
            Get
                Return Me.nonBillableField
            End Get
            Set
                ' NonBillable does not clear or change any amount property. Amounts keep their
                ' values whatever this flag holds.
                Me.nonBillableField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TaxDollars() As Object
            Get
                Return Me.taxDollarsField
            End Get
            Set
                ' TaxDollars and ExtendedPrice are separate stored values. Neither is computed
                ' from Rate, Quantity or the other.
                Me.taxDollarsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PurchaseOrderNumber() As Object
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set
                Me.purchaseOrderNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedPrice() As Object
            Get
                Return Me.extendedPriceField
            End Get
            Set
                Me.extendedPriceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpenseItemID() As Object
            Get
                Return Me.expenseItemIDField
            End Get
            Set
                Me.expenseItemIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContractCostID() As Object
            Get
                Return Me.contractCostIDField
            End Get
            Set
                ' Source IDs such as ExpenseItemID, ContractCostID, ProjectCostID and TicketCostID
                ' are separate fields, and nothing limits an item to one of them.
                Me.contractCostIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProjectCostID() As Object
            Get
                Return Me.projectCostIDField
            End Get
            Set
                Me.projectCostIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TicketCostID() As Object
            Get
                Return Me.ticketCostIDField
            End Get
            Set
                Me.ticketCostIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LineItemID() As Object
            Get
                Return Me.lineItemIDField
            End Get
            Set
                Me.lineItemIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MilestoneID() As Object
            Get
                Return Me.milestoneIDField
            End Get
            Set
                Me.milestoneIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServiceID() As Object
            Get
                Return Me.serviceIDField
            End Get
            Set
                Me.serviceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServiceBundleID() As Object
            Get
                Return Me.serviceBundleIDField
            End Get
            Set
                Me.serviceBundleIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VendorID() As Object
            Get
                Return Me.vendorIDField
            End Get
            Set
                Me.vendorIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LineItemFullDescription() As Object
            Get
                Return Me.lineItemFullDescriptionField
            End Get
            Set
                ' The full and group descriptions are stored apart from Description. Setting one
                ' does not fill the others.
                Me.lineItemFullDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LineItemGroupDescription() As Object
            Get
                Return Me.lineItemGroupDescriptionField
            End Get
            Set
                ' The last property is a setter like every other. No member of any class here
                ' raises events or notifies anything when a value changes.
                Me.lineItemGroupDescriptionField = value
            End Set
        End Property
    End Class
    
End Namespace
