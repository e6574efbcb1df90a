' Defines five XML-serializable data classes, each deriving from Entity, that carry the values of
' a ticket, an allocation code, an invoice, a role and a phase. Every value sits in a private
' Object field behind a public property whose getter returns the field and whose setter stores
' what it is given, so no member validates, converts, defaults or computes anything. Callers fill
' the properties before an object is serialized and read them after the serializer has filled a
' fresh instance. No call order is required, and no state is shared between instances or between
' the classes. Option Strict Off lets consumers assign these Object properties to typed variables
' without casts, with the conversion made at run time.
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
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Partial Public Class Ticket
        Inherits Entity
        
        ''' <summary>
        ''' Each Ticket value lives in one of these private fields. Because the class carries
        ''' SerializableAttribute, serializers that work on fields rather than properties use these
        ''' field names, so renaming a field breaks data persisted that way even if the public
        ''' property keeps its name.
        ''' </summary>
        Private accountIDField As Object
        
        ''' <summary>
        ''' Typed Object rather than a numeric type, so an ID can hold a boxed Integer, a Long, a
        ''' String or Nothing alike. The field starts as Nothing and stays so until the setter runs
        ''' or the serializer fills it.
        ''' </summary>
        Private allocationCodeIDField As Object
        
        ''' <summary>
        ''' Dates are stored exactly as given. A caller that assigns a DateTime gets a DateTime
        ''' back, and one that assigns a String gets the String back, because nothing here parses,
        ''' rounds or shifts time zones.
        ''' </summary>
        Private completedDateField As Object
        
        Private contactIDField As Object
        
        Private contractIDField As Object
        
        Private createDateField As Object
        
        Private creatorResourceIDField As Object
        
        Private descriptionField As Object
        
        Private dueDateTimeField As Object
        
        ''' <summary>
        ''' Holds whatever numeric or non-numeric value the caller supplies. Hours are not rounded
        ''' or limited to any range here.
        ''' </summary>
        Private estimatedHoursField As Object
        
        Private installedProductIDField As Object
        
        Private issueTypeField As Object
        
        Private lastActivityDateField As Object
        
        Private priorityField As Object
        
        Private queueIDField As Object
        
        Private assignedResourceIDField As Object
        
        Private assignedResourceRoleIDField As Object
        
        Private sourceField As Object
        
        Private statusField As Object
        
        Private subIssueTypeField As Object
        
        Private ticketNumberField As Object
        
        Private titleField As Object
        
        ''' <summary>
        ''' The three actual times declared here and the three due times after them are independent
        ''' fields. No code compares them, so keeping a resolved time after its plan time, or a
        ''' response inside its due time, is left to callers.
        ''' </summary>
        Private firstResponseDateTimeField As Object
        
        Private resolutionPlanDateTimeField As Object
        
        Private resolvedDateTimeField As Object
        
        Private firstResponseDueDateTimeField As Object
        
        Private resolutionPlanDueDateTimeField As Object
        
        Private resolvedDueDateTimeField As Object
        
        Private serviceLevelAgreementIDField As Object
        
        ''' <summary>
        ''' Although it reads as a flag, it is Object like the rest. A Boolean True, the String
        ''' "True" and Nothing are all accepted, and each serializes differently; Nothing is left
        ''' out entirely.
        ''' </summary>
        Private serviceLevelAgreementHasBeenMetField As Object
        
        Private resolutionField As Object
        
        Private purchaseOrderNumberField As Object
        
        Private ticketTypeField As Object
        
        ''' <summary>
        ''' Spelt with "Id" where most members use "ID". XML element names are case-sensitive and
        ''' the serializer takes them from the property name, so the public property's exact casing
        ''' is part of the wire format.
        ''' </summary>
        Private problemTicketIdField As Object
        
        Private opportunityIdField As Object
        
        Private changeApprovalBoardField As Object
        
        Private changeApprovalTypeField As Object
        
        Private changeApprovalStatusField As Object
        
        ''' <summary>
        ''' The five numbered change-info fields follow the rule "property name plus Field", so the
        ''' backing field of ChangeInfoField1 ends in "Field1Field". Keep that pairing for any
        ''' further numbered field.
        ''' </summary>
        Private changeInfoField1Field As Object
        
        Private changeInfoField2Field As Object
        
        Private changeInfoField3Field As Object
        
        Private changeInfoField4Field As Object
        
        Private changeInfoField5Field As Object
        
        Private lastCustomerNotificationDateTimeField As Object
        
        Private lastCustomerVisibleActivityDateTimeField As Object
        
        ''' <summary>
        ''' Stored independently of contractServiceBundleIDField. Nothing here stops both, or
        ''' neither, from being set at the same time.
        ''' </summary>
        Private contractServiceIDField As Object
        
        Private contractServiceBundleIDField As Object
        
        '''<remarks/>
        Public Property AccountID() As Object
            Get
                ' Returns the stored reference unchanged. Under Option Strict Off a caller can
                ' write Dim id As Integer = t.AccountID and the conversion happens at run time; if
                ' the stored value is the String "abc", that assignment throws
                ' InvalidCastException.
                Return Me.accountIDField
            End Get
            Set
                ' Stores whatever is passed, including Nothing. With no IsNullable setting on the
                ' member, a Nothing value makes XmlSerializer omit the AccountID element rather
                ' than write an empty one.
                Me.accountIDField = value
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
        Public Property CompletedDate() As Object
            Get
                Return Me.completedDateField
            End Get
            Set
                Me.completedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContactID() As Object
            Get
                ' The public property name, not the private field name, becomes the XML element
                ' name under XmlSerializer. Renaming ContactID changes the wire format, while
                ' renaming contactIDField does not.
                Return Me.contactIDField
            End Get
            Set
                Me.contactIDField = value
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
        Public Property CreateDate() As Object
            Get
                ' CreateDate is settable like every other property. Nothing here makes it
                ' read-only or fills it from the clock, so a new Ticket has Nothing here until a
                ' value is assigned.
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
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DueDateTime() As Object
            Get
                Return Me.dueDateTimeField
            End Get
            Set
                Me.dueDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EstimatedHours() As Object
            Get
                ' Example: after EstimatedHours = 2.5 this returns a boxed Double.
                ' CDec(t.EstimatedHours) then yields 2.5, and assigning it to an Integer variable
                ' under Option Strict Off yields 2, because Visual Basic rounds half to even.
                Return Me.estimatedHoursField
            End Get
            Set
                ' No range check is made. Negative, zero or fractional hours are stored as
                ' supplied, so any limit on estimates must be applied before this setter is
                ' called.
                Me.estimatedHoursField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InstalledProductID() As Object
            Get
                Return Me.installedProductIDField
            End Get
            Set
                Me.installedProductIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IssueType() As Object
            Get
                Return Me.issueTypeField
            End Get
            Set
                Me.issueTypeField = value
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
        Public Property Priority() As Object
            Get
                Return Me.priorityField
            End Get
            Set
                Me.priorityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QueueID() As Object
            Get
                Return Me.queueIDField
            End Get
            Set
                Me.queueIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AssignedResourceID() As Object
            Get
                Return Me.assignedResourceIDField
            End Get
            Set
                Me.assignedResourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AssignedResourceRoleID() As Object
            Get
                Return Me.assignedResourceRoleIDField
            End Get
            Set
                Me.assignedResourceRoleIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Source() As Object
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As Object
            Get
                ' Status is an Object, not an enumeration. Whatever code value the caller stores
                ' is returned and serialized unchanged, with no mapping to names.
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SubIssueType() As Object
            Get
                Return Me.subIssueTypeField
            End Get
            Set
                Me.subIssueTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TicketNumber() As Object
            Get
                Return Me.ticketNumberField
            End Get
            Set
                Me.ticketNumberField = value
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
        Public Property FirstResponseDateTime() As Object
            Get
                ' Because the class is marked DebuggerStepThrough, stepping into this accessor in
                ' a debugger passes straight over it. To watch a value change, inspect the field
                ' or the calling line instead.
                Return Me.firstResponseDateTimeField
            End Get
            Set
                Me.firstResponseDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResolutionPlanDateTime() As Object
            Get
                Return Me.resolutionPlanDateTimeField
            End Get
            Set
                Me.resolutionPlanDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResolvedDateTime() As Object
            Get
                Return Me.resolvedDateTimeField
            End Get
            Set
                Me.resolvedDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FirstResponseDueDateTime() As Object
            Get
                Return Me.firstResponseDueDateTimeField
            End Get
            Set
                Me.firstResponseDueDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResolutionPlanDueDateTime() As Object
            Get
                Return Me.resolutionPlanDueDateTimeField
            End Get
            Set
                Me.resolutionPlanDueDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResolvedDueDateTime() As Object
            Get
                Return Me.resolvedDueDateTimeField
            End Get
            Set
                Me.resolvedDueDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServiceLevelAgreementID() As Object
            Get
                Return Me.serviceLevelAgreementIDField
            End Get
            Set
                Me.serviceLevelAgreementIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServiceLevelAgreementHasBeenMet() As Object
            Get
                ' Reading this back after deserialization gives whatever runtime type the
                ' serializer produced for the element. Test it with CBool or a type check rather
                ' than assuming it is a Boolean.
                Return Me.serviceLevelAgreementHasBeenMetField
            End Get
            Set
                Me.serviceLevelAgreementHasBeenMetField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Resolution() As Object
            Get
                Return Me.resolutionField
            End Get
            Set
                Me.resolutionField = value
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
        Public Property TicketType() As Object
            Get
                Return Me.ticketTypeField
            End Get
            Set
                Me.ticketTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProblemTicketId() As Object
            Get
                Return Me.problemTicketIdField
            End Get
            Set
                ' Links a ticket to another ticket only by a stored value, not an object
                ' reference. Following the link means looking up that ID elsewhere.
                Me.problemTicketIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OpportunityId() As Object
            Get
                Return Me.opportunityIdField
            End Get
            Set
                Me.opportunityIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeApprovalBoard() As Object
            Get
                Return Me.changeApprovalBoardField
            End Get
            Set
                Me.changeApprovalBoardField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeApprovalType() As Object
            Get
                Return Me.changeApprovalTypeField
            End Get
            Set
                Me.changeApprovalTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeApprovalStatus() As Object
            Get
                Return Me.changeApprovalStatusField
            End Get
            Set
                Me.changeApprovalStatusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeInfoField1() As Object
            Get
                Return Me.changeInfoField1Field
            End Get
            Set
                Me.changeInfoField1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeInfoField2() As Object
            Get
                Return Me.changeInfoField2Field
            End Get
            Set
                Me.changeInfoField2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeInfoField3() As Object
            Get
                Return Me.changeInfoField3Field
            End Get
            Set
                Me.changeInfoField3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeInfoField4() As Object
            Get
                Return Me.changeInfoField4Field
            End Get
            Set
                Me.changeInfoField4Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeInfoField5() As Object
            Get
                Return Me.changeInfoField5Field
            End Get
            Set
                ' Like the other four numbered change-info setters, this accepts any object. Text,
                ' numbers and Nothing are all stored the same way.
                Me.changeInfoField5Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastCustomerNotificationDateTime() As Object
            Get
                Return Me.lastCustomerNotificationDateTimeField
            End Get
            Set
                Me.lastCustomerNotificationDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastCustomerVisibleActivityDateTime() As Object
            Get
                Return Me.lastCustomerVisibleActivityDateTimeField
            End Get
            Set
                Me.lastCustomerVisibleActivityDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContractServiceID() As Object
            Get
                Return Me.contractServiceIDField
            End Get
            Set
                Me.contractServiceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContractServiceBundleID() As Object
            Get
                Return Me.contractServiceBundleIDField
            End Get
            Set
                ' No XmlElement Order is given on any member, so the element sequence follows the
                ' order of declaration. Adding or moving properties can therefore reorder the
                ' serialized output.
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
    Partial Public Class AllocationCode
        Inherits Entity
        
        ''' <summary>
        ''' AllocationCode repeats the field-plus-property pattern with its own storage.
        ''' Ticket.AllocationCodeID and this class are not linked by any code here, so matching a
        ''' ticket to its code means comparing values outside these classes.
        ''' </summary>
        Private generalLedgerCodeField As Object
        
        Private departmentField As Object
        
        Private nameField As Object
        
        ''' <summary>
        ''' Type, UseType and AllocationCodeType are three separate stored values. Setting one
        ''' leaves the other two untouched.
        ''' </summary>
        Private typeField As Object
        
        Private useTypeField As Object
        
        Private descriptionField As Object
        
        ''' <summary>
        ''' Nothing defaults Active to True or False. A newly built AllocationCode holds Nothing
        ''' here, which is distinct from False when serialized because it produces no element at
        ''' all.
        ''' </summary>
        Private activeField As Object
        
        ''' <summary>
        ''' UnitCost, UnitPrice and MarkupRate are never derived from one another. Setting UnitCost
        ''' = 10 and MarkupRate = 0.2 leaves UnitPrice at Nothing rather than 12, until it is
        ''' assigned.
        ''' </summary>
        Private unitCostField As Object
        
        Private unitPriceField As Object
        
        Private allocationCodeTypeField As Object
        
        Private taxableField As Object
        
        Private externalNumberField As Object
        
        Private taxCategoryIDField As Object
        
        Private markupRateField As Object
        
        '''<remarks/>
        Public Property GeneralLedgerCode() As Object
            Get
                Return Me.generalLedgerCodeField
            End Get
            Set
                Me.generalLedgerCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Department() As Object
            Get
                Return Me.departmentField
            End Get
            Set
                Me.departmentField = value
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
        Public Property Type() As Object
            Get
                ' Me.Type returns this stored field, while GetType() returns the object's
                ' System.Type. Calling code must use the right one.
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseType() As Object
            Get
                Return Me.useTypeField
            End Get
            Set
                Me.useTypeField = value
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
        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set
                Me.activeField = value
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
        Public Property AllocationCodeType() As Object
            Get
                Return Me.allocationCodeTypeField
            End Get
            Set
                Me.allocationCodeTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Taxable() As Object
            Get
                Return Me.taxableField
            End Get
            Set
                ' Taxable and TaxCategoryID are stored separately. Marking an allocation code
                ' taxable does not require or fill a category here.
                Me.taxableField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExternalNumber() As Object
            Get
                Return Me.externalNumberField
            End Get
            Set
                Me.externalNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TaxCategoryID() As Object
            Get
                Return Me.taxCategoryIDField
            End Get
            Set
                Me.taxCategoryIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MarkupRate() As Object
            Get
                Return Me.markupRateField
            End Get
            Set
                ' The markup is stored as supplied, whether it is a fraction such as 0.2 or a
                ' percentage such as 20. The class does not interpret it, so callers must agree on
                ' the scale.
                Me.markupRateField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Partial Public Class Invoice
        Inherits Entity
        
        ''' <summary>
        ''' Invoice has its own AccountID and CreatorResourceID fields, separate from Ticket's
        ''' fields of the same name. Carrying an account from a ticket to an invoice means assigning
        ''' the property on each object.
        ''' </summary>
        Private accountIDField As Object
        
        Private creatorResourceIDField As Object
        
        Private invoiceDateTimeField As Object
        
        Private createDateTimeField As Object
        
        Private invoiceNumberField As Object
        
        Private commentsField As Object
        
        ''' <summary>
        ''' InvoiceTotal and TotalTaxValue are independent values. No code sums line items or checks
        ''' tax against the total, so an Invoice may hold InvoiceTotal = 100 and TotalTaxValue = 15
        ''' or any other pair.
        ''' </summary>
        Private invoiceTotalField As Object
        
        Private taxGroupField As Object
        
        ''' <summary>
        ''' FromDate and ToDate are not compared. An Invoice accepts a ToDate earlier than its
        ''' FromDate, or either one alone.
        ''' </summary>
        Private fromDateField As Object
        
        Private toDateField As Object
        
        Private orderNumberField As Object
        
        Private paymentTermField As Object
        
        Private webServiceDateField As Object
        
        ''' <summary>
        ''' IsVoided, VoidedDate and VoidedByResourceID are set one at a time. Setting IsVoided =
        ''' True does not fill the other two, and clearing it does not clear them.
        ''' </summary>
        Private isVoidedField As Object
        
        Private voidedDateField As Object
        
        Private voidedByResourceIDField As Object
        
        Private paidDateField As Object
        
        Private totalTaxValueField As Object
        
        Private taxRegionNameField As Object
        
        Private dueDateField As Object
        
        Private batchIDField As Object
        
        Private invoiceEditorTemplateIDField As Object
        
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
        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InvoiceDateTime() As Object
            Get
                ' InvoiceDateTime, CreateDateTime, WebServiceDate, DueDate and PaidDate each
                ' return their own field. None of them is computed from another; for example,
                ' DueDate is not derived from InvoiceDateTime and PaymentTerm.
                Return Me.invoiceDateTimeField
            End Get
            Set
                Me.invoiceDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreateDateTime() As Object
            Get
                Return Me.createDateTimeField
            End Get
            Set
                Me.createDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InvoiceNumber() As Object
            Get
                Return Me.invoiceNumberField
            End Get
            Set
                Me.invoiceNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Comments() As Object
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InvoiceTotal() As Object
            Get
                Return Me.invoiceTotalField
            End Get
            Set
                Me.invoiceTotalField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TaxGroup() As Object
            Get
                Return Me.taxGroupField
            End Get
            Set
                Me.taxGroupField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FromDate() As Object
            Get
                Return Me.fromDateField
            End Get
            Set
                Me.fromDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ToDate() As Object
            Get
                Return Me.toDateField
            End Get
            Set
                Me.toDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OrderNumber() As Object
            Get
                Return Me.orderNumberField
            End Get
            Set
                Me.orderNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PaymentTerm() As Object
            Get
                Return Me.paymentTermField
            End Get
            Set
                ' PaymentTerm is held as an opaque Object. No due-date arithmetic uses it anywhere
                ' in this class.
                Me.paymentTermField = value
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
        Public Property IsVoided() As Object
            Get
                Return Me.isVoidedField
            End Get
            Set
                Me.isVoidedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VoidedDate() As Object
            Get
                Return Me.voidedDateField
            End Get
            Set
                Me.voidedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VoidedByResourceID() As Object
            Get
                Return Me.voidedByResourceIDField
            End Get
            Set
                Me.voidedByResourceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PaidDate() As Object
            Get
                Return Me.paidDateField
            End Get
            Set
                Me.paidDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TotalTaxValue() As Object
            Get
                Return Me.totalTaxValueField
            End Get
            Set
                Me.totalTaxValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TaxRegionName() As Object
            Get
                Return Me.taxRegionNameField
            End Get
            Set
                Me.taxRegionNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DueDate() As Object
            Get
                Return Me.dueDateField
            End Get
            Set
                Me.dueDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BatchID() As Object
            Get
                Return Me.batchIDField
            End Get
            Set
                ' BatchID only groups invoices through equal stored values. Comparing two Object
                ' values to check that they share a batch needs care, because a boxed Integer 5
                ' and a boxed Long 5 are not Equals to each other.
                Me.batchIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InvoiceEditorTemplateID() As Object
            Get
                Return Me.invoiceEditorTemplateIDField
            End Get
            Set
                ' Last member of Invoice. Like the others, it stores the incoming reference with
                ' no check.
                Me.invoiceEditorTemplateIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Partial Public Class Role
        Inherits Entity
        
        ''' <summary>
        ''' Role keeps one Object field per value with pass-through accessors. The class has no
        ''' behaviour beyond storing and returning these values.
        ''' </summary>
        Private nameField As Object
        
        Private descriptionField As Object
        
        ''' <summary>
        ''' HourlyFactor and HourlyRate are never combined here. A rate such as 1.5 × 80 = 120 must
        ''' be computed by the caller after converting both values from Object.
        ''' </summary>
        Private hourlyFactorField As Object
        
        Private hourlyRateField As Object
        
        ''' <summary>
        ''' SystemRole is a plain stored value. Nothing in this class stops a caller from changing
        ''' it or any other property of a role it marks.
        ''' </summary>
        Private systemRoleField As Object
        
        ''' <summary>
        ''' Uses "Id" casing like Ticket.ProblemTicketId. The element name follows the property's
        ''' exact spelling.
        ''' </summary>
        Private quoteItemDefaultTaxCategoryIdField As Object
        
        Private activeField As Object
        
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
        Public Property HourlyFactor() As Object
            Get
                Return Me.hourlyFactorField
            End Get
            Set
                Me.hourlyFactorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HourlyRate() As Object
            Get
                Return Me.hourlyRateField
            End Get
            Set
                Me.hourlyRateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SystemRole() As Object
            Get
                Return Me.systemRoleField
            End Get
            Set
                Me.systemRoleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property QuoteItemDefaultTaxCategoryId() As Object
            Get
                Return Me.quoteItemDefaultTaxCategoryIdField
            End Get
            Set
                Me.quoteItemDefaultTaxCategoryIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Active() As Object
            Get
                Return Me.activeField
            End Get
            Set
                ' Active on Role behaves like Active on AllocationCode: it is Nothing until set,
                ' and it is left out of the output while Nothing.
                Me.activeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Partial Public Class Phase
        Inherits Entity
        
        ''' <summary>
        ''' A phase points to its parent only through this stored value. No check prevents a phase
        ''' from naming itself or forming a loop, so code that walks up the hierarchy should stop on
        ''' an ID it has already seen.
        ''' </summary>
        Private parentPhaseIDField As Object
        
        Private projectIDField As Object
        
        Private titleField As Object
        
        Private descriptionField As Object
        
        ''' <summary>
        ''' StartDate and DueDate are independent. Nothing here enforces start before due or fills
        ''' either one from the other.
        ''' </summary>
        Private startDateField As Object
        
        Private dueDateField As Object
        
        Private scheduledField As Object
        
        Private createDateField As Object
        
        Private creatorResourceIDField As Object
        
        Private estimatedHoursField As Object
        
        ''' <summary>
        ''' PhaseNumber is stored as given. It is not generated, incremented or checked for
        ''' uniqueness among phases.
        ''' </summary>
        Private phaseNumberField As Object
        
        ''' <summary>
        ''' ExternalID is kept beside the Entity-derived identity without any link between the two.
        ''' Both are whatever values were assigned or deserialized.
        ''' </summary>
        Private externalIDField As Object
        
        Private lastActivityDateTimeField As Object
        
        '''<remarks/>
        Public Property ParentPhaseID() As Object
            Get
                ' Returns Nothing for a phase with no stored parent. Callers must handle that case
                ' before converting the value to a number.
                Return Me.parentPhaseIDField
            End Get
            Set
                Me.parentPhaseIDField = value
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
        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StartDate() As Object
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DueDate() As Object
            Get
                Return Me.dueDateField
            End Get
            Set
                Me.dueDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Scheduled() As Object
            Get
                Return Me.scheduledField
            End Get
            Set
                Me.scheduledField = value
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
        Public Property EstimatedHours() As Object
            Get
                Return Me.estimatedHoursField
            End Get
            Set
                Me.estimatedHoursField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PhaseNumber() As Object
            Get
                Return Me.phaseNumberField
            End Get
            Set
                Me.phaseNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExternalID() As Object
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastActivityDateTime() As Object
            Get
                Return Me.lastActivityDateTimeField
            End Get
            Set
                ' Last setter of the file. It stores the incoming value unchanged, exactly like
                ' every other setter in these five classes.
                Me.lastActivityDateTimeField = value
            End Set
        End Property
    End Class
    
End Namespace
