' Defines plain data classes for projects, products, product vendors, tasks, service calls, the
' records that pair service calls with tickets, tasks and resources, and appointments. Each class
' derives from Entity and keeps its values only in untyped Object properties, and every property
' simply reads and writes one private backing field. No property validates, converts, derives or
' cross-checks a value, so what a caller stores is exactly what it later reads back. The XmlType
' attributes place every class in the ATWS v1_5 XML namespace, so XmlSerializer can map each class
' to and from message elements named after its properties.
Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.autotask.webservices6

    ''' <summary>
    ''' The attributes on this class are the same ones repeated on every class below. Serializable
    ''' allows formatters that copy private fields to persist instances. DebuggerStepThrough makes
    ''' the debugger step over the trivial property bodies instead of into them.
    ''' DesignerCategory("code") makes Visual Studio open the file in the code editor rather than a
    ''' component designer. XmlType puts the serialized type in the ATWS v1_5 namespace, which must
    ''' match what the other side of the message expects, or the elements will not bind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Project
        Inherits Entity

        ''' <summary>
        ''' Like every backing field in these classes, this field holds whatever the matching
        ''' property was last given, boxed if it was a value type, and it stays Nothing until it is
        ''' first set. Field-based formatters enabled by Serializable copy these fields directly, so
        ''' renaming a field can change what such formatters write, even though the XML element
        ''' names come from the property names.
        ''' </summary>
        Private projectNameField As Object

        Private accountIDField As Object

        Private typeField As Object

        Private extProjectTypeField As Object

        Private extPNumberField As Object

        Private projectNumberField As Object

        Private descriptionField As Object

        Private createDateTimeField As Object

        Private creatorResourceIDField As Object

        Private startDateTimeField As Object

        Private endDateTimeField As Object

        Private durationField As Object

        Private actualHoursField As Object

        Private actualBilledHoursField As Object

        Private estimatedTimeField As Object

        Private laborEstimatedRevenueField As Object

        Private laborEstimatedCostsField As Object

        Private laborEstimatedMarginPercentageField As Object

        Private projectCostsRevenueField As Object

        Private projectCostsBudgetField As Object

        Private projectCostEstimatedMarginPercentageField As Object

        Private changeOrdersRevenueField As Object

        Private changeOrdersBudgetField As Object

        Private sGDAField As Object

        Private originalEstimatedRevenueField As Object

        Private estimatedSalesCostField As Object

        Private statusField As Object

        Private contractIDField As Object

        Private projectLeadResourceIDField As Object

        Private companyOwnerResourceIDField As Object

        Private completedPercentageField As Object

        Private completedDateTimeField As Object

        Private statusDetailField As Object

        Private statusDateTimeField As Object

        Private departmentField As Object

        Private lineOfBusinessField As Object

        Private purchaseOrderNumberField As Object

        ''' <summary>
        ''' With XmlSerializer, setting this to the string "Upgrade" writes a ProjectName element
        ''' carrying xsi:type="xsd:string" and the text Upgrade. The type annotation appears because
        ''' the declared type is Object. Leaving the property Nothing omits the element entirely, so
        ''' "never set" and "cleared" look the same on the wire.
        ''' </summary>
        Public Property ProjectName() As Object
            Get
                Return Me.projectNameField
            End Get
            Set
                Me.projectNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Any object is accepted here, and its runtime type decides the wire type. For example,
        ''' the Integer 42 goes out as xsd:int, but the String "42" goes out as xsd:string. A caller
        ''' that needs a particular XML type must therefore store a value of the matching .NET type.
        ''' </summary>
        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Values read back after deserialization must be cast by the caller. An incoming element
        ''' tagged xsd:int arrives as a boxed Integer, so CInt(p.Type) works. An element with no
        ''' xsi:type arrives as an array of XmlNode, and the same CInt call would then throw
        ''' InvalidCastException.
        ''' </summary>
        Public Property Type() As Object
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property

        Public Property ExtProjectType() As Object
            Get
                Return Me.extProjectTypeField
            End Get
            Set
                Me.extProjectTypeField = value
            End Set
        End Property

        Public Property ExtPNumber() As Object
            Get
                Return Me.extPNumberField
            End Get
            Set
                Me.extPNumberField = value
            End Set
        End Property

        ''' <summary>
        ''' ProjectNumber and ExtPNumber are two independent fields. Nothing in this class copies
        ''' one into the other or checks that either is unique.
        ''' </summary>
        Public Property ProjectNumber() As Object
            Get
                Return Me.projectNumberField
            End Get
            Set
                Me.projectNumberField = value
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
        ''' A DateTime stored here serializes as xsd:dateTime. The property applies no time-zone or
        ''' Kind conversion and returns the same value it was given.
        ''' </summary>
        Public Property CreateDateTime() As Object
            Get
                Return Me.createDateTimeField
            End Get
            Set
                Me.createDateTimeField = value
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
        ''' StartDateTime, EndDateTime and Duration are stored separately. The class does not check
        ''' that the end is after the start, and it does not compute Duration from the two dates.
        ''' For example, a start on the 1st and an end on the 11th leave Duration at whatever was
        ''' last assigned, or Nothing.
        ''' </summary>
        Public Property StartDateTime() As Object
            Get
                Return Me.startDateTimeField
            End Get
            Set
                Me.startDateTimeField = value
            End Set
        End Property

        Public Property EndDateTime() As Object
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
            End Set
        End Property

        Public Property Duration() As Object
            Get
                Return Me.durationField
            End Get
            Set
                Me.durationField = value
            End Set
        End Property

        ''' <summary>
        ''' ActualHours and ActualBilledHours are independent values. Nothing here keeps the billed
        ''' hours at or below the actual hours, so a caller must enforce that relation if it needs
        ''' it.
        ''' </summary>
        Public Property ActualHours() As Object
            Get
                Return Me.actualHoursField
            End Get
            Set
                Me.actualHoursField = value
            End Set
        End Property

        Public Property ActualBilledHours() As Object
            Get
                Return Me.actualBilledHoursField
            End Get
            Set
                Me.actualBilledHoursField = value
            End Set
        End Property

        Public Property EstimatedTime() As Object
            Get
                Return Me.estimatedTimeField
            End Get
            Set
                Me.estimatedTimeField = value
            End Set
        End Property

        Public Property LaborEstimatedRevenue() As Object
            Get
                Return Me.laborEstimatedRevenueField
            End Get
            Set
                Me.laborEstimatedRevenueField = value
            End Set
        End Property

        Public Property LaborEstimatedCosts() As Object
            Get
                Return Me.laborEstimatedCostsField
            End Get
            Set
                Me.laborEstimatedCostsField = value
            End Set
        End Property

        ''' <summary>
        ''' The margin percentage is not derived from LaborEstimatedRevenue and LaborEstimatedCosts.
        ''' With revenue 1000 and costs 600, this property still returns whatever was last set, not
        ''' 40. A caller that wants 40 must compute (1000 - 600) / 1000 * 100 itself and assign the
        ''' result.
        ''' </summary>
        Public Property LaborEstimatedMarginPercentage() As Object
            Get
                Return Me.laborEstimatedMarginPercentageField
            End Get
            Set
                Me.laborEstimatedMarginPercentageField = value
            End Set
        End Property

        Public Property ProjectCostsRevenue() As Object
            Get
                Return Me.projectCostsRevenueField
            End Get
            Set
                Me.projectCostsRevenueField = value
            End Set
        End Property

        Public Property ProjectCostsBudget() As Object
            Get
                Return Me.projectCostsBudgetField
            End Get
            Set
                Me.projectCostsBudgetField = value
            End Set
        End Property

        ''' <summary>
        ''' As with the labor margin, this percentage is not computed from ProjectCostsRevenue and
        ''' ProjectCostsBudget. Changing either of those leaves this value untouched.
        ''' </summary>
        Public Property ProjectCostEstimatedMarginPercentage() As Object
            Get
                Return Me.projectCostEstimatedMarginPercentageField
            End Get
            Set
                Me.projectCostEstimatedMarginPercentageField = value
            End Set
        End Property

        ''' <summary>
        ''' The change-order revenue and budget are plain stored values, as is
        ''' OriginalEstimatedRevenue. None of them feeds into the project-cost or labor figures
        ''' inside this class.
        ''' </summary>
        Public Property ChangeOrdersRevenue() As Object
            Get
                Return Me.changeOrdersRevenueField
            End Get
            Set
                Me.changeOrdersRevenueField = value
            End Set
        End Property

        Public Property ChangeOrdersBudget() As Object
            Get
                Return Me.changeOrdersBudgetField
            End Get
            Set
                Me.changeOrdersBudgetField = value
            End Set
        End Property

        Public Property SGDA() As Object
            Get
                Return Me.sGDAField
            End Get
            Set
                Me.sGDAField = value
            End Set
        End Property

        Public Property OriginalEstimatedRevenue() As Object
            Get
                Return Me.originalEstimatedRevenueField
            End Get
            Set
                Me.originalEstimatedRevenueField = value
            End Set
        End Property

        Public Property EstimatedSalesCost() As Object
            Get
                Return Me.estimatedSalesCostField
            End Get
            Set
                Me.estimatedSalesCostField = value
            End Set
        End Property

        ''' <summary>
        ''' Status accepts any object, and no list of permitted codes is enforced here. StatusDetail
        ''' and StatusDateTime are also not updated when Status changes, so callers that change
        ''' Status must set them explicitly if they are needed.
        ''' </summary>
        Public Property Status() As Object
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        Public Property ContractID() As Object
            Get
                Return Me.contractIDField
            End Get
            Set
                Me.contractIDField = value
            End Set
        End Property

        Public Property ProjectLeadResourceID() As Object
            Get
                Return Me.projectLeadResourceIDField
            End Get
            Set
                Me.projectLeadResourceIDField = value
            End Set
        End Property

        Public Property CompanyOwnerResourceID() As Object
            Get
                Return Me.companyOwnerResourceIDField
            End Get
            Set
                Me.companyOwnerResourceIDField = value
            End Set
        End Property

        ''' <summary>
        ''' No range check applies here, so values such as 150 or -5 are stored as given. Setting
        ''' 100 also does not fill in CompletedDateTime.
        ''' </summary>
        Public Property CompletedPercentage() As Object
            Get
                Return Me.completedPercentageField
            End Get
            Set
                Me.completedPercentageField = value
            End Set
        End Property

        Public Property CompletedDateTime() As Object
            Get
                Return Me.completedDateTimeField
            End Get
            Set
                Me.completedDateTimeField = value
            End Set
        End Property

        Public Property StatusDetail() As Object
            Get
                Return Me.statusDetailField
            End Get
            Set
                Me.statusDetailField = value
            End Set
        End Property

        Public Property StatusDateTime() As Object
            Get
                Return Me.statusDateTimeField
            End Get
            Set
                Me.statusDateTimeField = value
            End Set
        End Property

        Public Property Department() As Object
            Get
                Return Me.departmentField
            End Get
            Set
                Me.departmentField = value
            End Set
        End Property

        Public Property LineOfBusiness() As Object
            Get
                Return Me.lineOfBusinessField
            End Get
            Set
                Me.lineOfBusinessField = value
            End Set
        End Property

        ''' <summary>
        ''' The purchase order number is stored as whatever object is supplied. A numeric value
        ''' would serialize as a number type rather than as text, so callers wanting xsd:string
        ''' should pass a String.
        ''' </summary>
        Public Property PurchaseOrderNumber() As Object
            Get
                Return Me.purchaseOrderNumberField
            End Get
            Set
                Me.purchaseOrderNumberField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Instances of this class each hold one product and vendor pairing plus its cost, part number
    ''' and flags. The pairing is held only as two ID values, and the class does not look up either
    ''' record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ProductVendor
        Inherits Entity

        Private productIDField As Object

        Private vendorIDField As Object

        Private vendorCostField As Object

        Private vendorPartNumberField As Object

        ''' <summary>
        ''' Each ProductVendor instance keeps its own Active and IsDefault values. Nothing here
        ''' prevents several instances with the same ProductID from all having IsDefault set to
        ''' True, or ties Active to Product.Active.
        ''' </summary>
        Private activeField As Object

        Private isDefaultField As Object

        Public Property ProductID() As Object
            Get
                Return Me.productIDField
            End Get
            Set
                Me.productIDField = value
            End Set
        End Property

        Public Property VendorID() As Object
            Get
                Return Me.vendorIDField
            End Get
            Set
                Me.vendorIDField = value
            End Set
        End Property

        ''' <summary>
        ''' The CLR type stored here chooses the XML type. A Decimal 12.50 goes out as xsd:decimal,
        ''' while a Double goes out as xsd:double. Mixing the two can change how the receiver parses
        ''' or rounds the cost.
        ''' </summary>
        Public Property VendorCost() As Object
            Get
                Return Me.vendorCostField
            End Get
            Set
                Me.vendorCostField = value
            End Set
        End Property

        Public Property VendorPartNumber() As Object
            Get
                Return Me.vendorPartNumberField
            End Get
            Set
                Me.vendorPartNumberField = value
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

        Public Property IsDefault() As Object
            Get
                Return Me.isDefaultField
            End Get
            Set
                Me.isDefaultField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Product carries naming, pricing, vendor, allocation and procurement values as independent
    ''' Object properties. None of its setters reads or changes another property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Product
        Inherits Entity

        Private nameField As Object

        Private descriptionField As Object

        Private sKUField As Object

        Private linkField As Object

        Private productCategoryField As Object

        Private externalProductIDField As Object

        ''' <summary>
        ''' The cost, price, MSRP and markup values do not constrain one another. For example,
        ''' UnitCost 80 with UnitPrice 100 leaves MarkupRate at its last assigned value rather than
        ''' any figure implied by those two numbers.
        ''' </summary>
        Private unitCostField As Object

        Private unitPriceField As Object

        Private mSRPField As Object

        Private defaultVendorIDField As Object

        Private vendorProductNumberField As Object

        Private manufacturerNameField As Object

        Private manufacturerProductNameField As Object

        Private activeField As Object

        Private periodTypeField As Object

        Private productAllocationCodeIDField As Object

        Private serializedField As Object

        Private costAllocationCodeIDField As Object

        Private doesNotRequireProcurementField As Object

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

        Public Property SKU() As Object
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
            End Set
        End Property

        Public Property Link() As Object
            Get
                Return Me.linkField
            End Get
            Set
                Me.linkField = value
            End Set
        End Property

        Public Property ProductCategory() As Object
            Get
                Return Me.productCategoryField
            End Get
            Set
                Me.productCategoryField = value
            End Set
        End Property

        Public Property ExternalProductID() As Object
            Get
                Return Me.externalProductIDField
            End Get
            Set
                Me.externalProductIDField = value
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

        Public Property UnitPrice() As Object
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property

        Public Property MSRP() As Object
            Get
                Return Me.mSRPField
            End Get
            Set
                Me.mSRPField = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultVendorID is stored independently of any ProductVendor record. Setting it here
        ''' does not change a ProductVendor's IsDefault flag, and the reverse is also true.
        ''' </summary>
        Public Property DefaultVendorID() As Object
            Get
                Return Me.defaultVendorIDField
            End Get
            Set
                Me.defaultVendorIDField = value
            End Set
        End Property

        ''' <summary>
        ''' VendorProductNumber on the product and VendorPartNumber on ProductVendor are separate
        ''' fields, and no code here keeps them equal.
        ''' </summary>
        Public Property VendorProductNumber() As Object
            Get
                Return Me.vendorProductNumberField
            End Get
            Set
                Me.vendorProductNumberField = value
            End Set
        End Property

        Public Property ManufacturerName() As Object
            Get
                Return Me.manufacturerNameField
            End Get
            Set
                Me.manufacturerNameField = value
            End Set
        End Property

        Public Property ManufacturerProductName() As Object
            Get
                Return Me.manufacturerProductNameField
            End Get
            Set
                Me.manufacturerProductNameField = value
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

        Public Property PeriodType() As Object
            Get
                Return Me.periodTypeField
            End Get
            Set
                Me.periodTypeField = value
            End Set
        End Property

        Public Property ProductAllocationCodeID() As Object
            Get
                Return Me.productAllocationCodeIDField
            End Get
            Set
                Me.productAllocationCodeIDField = value
            End Set
        End Property

        ''' <summary>
        ''' This is an ordinary stored value like the others. Its name has no bearing on how the
        ''' class itself is XML- or binary-serialized.
        ''' </summary>
        Public Property Serialized() As Object
            Get
                Return Me.serializedField
            End Get
            Set
                Me.serializedField = value
            End Set
        End Property

        Public Property CostAllocationCodeID() As Object
            Get
                Return Me.costAllocationCodeIDField
            End Get
            Set
                Me.costAllocationCodeIDField = value
            End Set
        End Property

        ''' <summary>
        ''' DoesNotRequireProcurement is a stored flag only. Passing a Boolean makes it serialize as
        ''' xsd:boolean, while a String such as "true" would be written as xsd:string.
        ''' </summary>
        Public Property DoesNotRequireProcurement() As Object
            Get
                Return Me.doesNotRequireProcurementField
            End Get
            Set
                Me.doesNotRequireProcurementField = value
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
    ''' Code in this namespace that refers to Task gets this class. A file importing both this
    ''' namespace and System.Threading.Tasks must qualify one of the two names, or the compiler
    ''' reports an ambiguous reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Task
        Inherits Entity

        ''' <summary>
        ''' PhaseID and ProjectID are both optional as far as this class is concerned. Either, both
        ''' or neither may be set, and no check ties a phase to the project.
        ''' </summary>
        Private phaseIDField As Object

        Private projectIDField As Object

        Private titleField As Object

        Private descriptionField As Object

        Private startDateTimeField As Object

        Private endDateTimeField As Object

        Private departmentIDField As Object

        Private allocationCodeIDField As Object

        Private assignedResourceIDField As Object

        Private assignedResourceRoleIDField As Object

        Private taskIsBillableField As Object

        Private taskTypeField As Object

        Private statusField As Object

        Private completedDateTimeField As Object

        Private createDateTimeField As Object

        Private creatorResourceIDField As Object

        ''' <summary>
        ''' EstimatedHours and RemainingHours are unrelated in code. For example, an estimate of 10
        ''' with 4 hours logged elsewhere does not make RemainingHours return 6 unless a caller
        ''' assigns 6.
        ''' </summary>
        Private estimatedHoursField As Object

        Private taskNumberField As Object

        Private externalIDField As Object

        Private lastActivityDateTimeField As Object

        Private priorityField As Object

        Private purchaseOrderNumberField As Object

        Private isVisibleInClientPortalField As Object

        Private canClientPortalUserCompleteTaskField As Object

        Private remainingHoursField As Object

        Public Property PhaseID() As Object
            Get
                Return Me.phaseIDField
            End Get
            Set
                Me.phaseIDField = value
            End Set
        End Property

        Public Property ProjectID() As Object
            Get
                Return Me.projectIDField
            End Get
            Set
                Me.projectIDField = value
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

        Public Property Description() As Object
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        Public Property StartDateTime() As Object
            Get
                Return Me.startDateTimeField
            End Get
            Set
                Me.startDateTimeField = value
            End Set
        End Property

        Public Property EndDateTime() As Object
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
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

        Public Property AllocationCodeID() As Object
            Get
                Return Me.allocationCodeIDField
            End Get
            Set
                Me.allocationCodeIDField = value
            End Set
        End Property

        Public Property AssignedResourceID() As Object
            Get
                Return Me.assignedResourceIDField
            End Get
            Set
                Me.assignedResourceIDField = value
            End Set
        End Property

        Public Property AssignedResourceRoleID() As Object
            Get
                Return Me.assignedResourceRoleIDField
            End Get
            Set
                Me.assignedResourceRoleIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Storing a Boolean here sends xsd:boolean. The value is not linked to AllocationCodeID or
        ''' TaskType by anything in this class.
        ''' </summary>
        Public Property TaskIsBillable() As Object
            Get
                Return Me.taskIsBillableField
            End Get
            Set
                Me.taskIsBillableField = value
            End Set
        End Property

        Public Property TaskType() As Object
            Get
                Return Me.taskTypeField
            End Get
            Set
                Me.taskTypeField = value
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

        Public Property CompletedDateTime() As Object
            Get
                Return Me.completedDateTimeField
            End Get
            Set
                Me.completedDateTimeField = value
            End Set
        End Property

        Public Property CreateDateTime() As Object
            Get
                Return Me.createDateTimeField
            End Get
            Set
                Me.createDateTimeField = value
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

        Public Property EstimatedHours() As Object
            Get
                Return Me.estimatedHoursField
            End Get
            Set
                Me.estimatedHoursField = value
            End Set
        End Property

        Public Property TaskNumber() As Object
            Get
                Return Me.taskNumberField
            End Get
            Set
                Me.taskNumberField = value
            End Set
        End Property

        Public Property ExternalID() As Object
            Get
                Return Me.externalIDField
            End Get
            Set
                Me.externalIDField = value
            End Set
        End Property

        Public Property LastActivityDateTime() As Object
            Get
                Return Me.lastActivityDateTimeField
            End Get
            Set
                Me.lastActivityDateTimeField = value
            End Set
        End Property

        Public Property Priority() As Object
            Get
                Return Me.priorityField
            End Get
            Set
                Me.priorityField = value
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

        Public Property IsVisibleInClientPortal() As Object
            Get
                Return Me.isVisibleInClientPortalField
            End Get
            Set
                Me.isVisibleInClientPortalField = value
            End Set
        End Property

        ''' <summary>
        ''' This flag is independent of IsVisibleInClientPortal. The class allows
        ''' CanClientPortalUserCompleteTask to be True while the task is not visible, and any rule
        ''' between the two must be enforced by callers.
        ''' </summary>
        Public Property CanClientPortalUserCompleteTask() As Object
            Get
                Return Me.canClientPortalUserCompleteTaskField
            End Get
            Set
                Me.canClientPortalUserCompleteTaskField = value
            End Set
        End Property

        Public Property RemainingHours() As Object
            Get
                Return Me.remainingHoursField
            End Get
            Set
                Me.remainingHoursField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each instance pairs one ServiceCallTicketID with one ResourceID. Separate instances with
    ''' identical pairs are allowed, since no collection or uniqueness check exists here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ServiceCallTicketResource
        Inherits Entity

        Private serviceCallTicketIDField As Object

        Private resourceIDField As Object

        Public Property ServiceCallTicketID() As Object
            Get
                Return Me.serviceCallTicketIDField
            End Get
            Set
                Me.serviceCallTicketIDField = value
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
    End Class

    ''' <summary>
    ''' This class has the same two-ID shape as ServiceCallTicketResource, but it links by
    ''' ServiceCallTaskID. The two classes serialize as distinct XML types, so one cannot be passed
    ''' where the other is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ServiceCallTaskResource
        Inherits Entity

        Private serviceCallTaskIDField As Object

        Private resourceIDField As Object

        Public Property ServiceCallTaskID() As Object
            Get
                Return Me.serviceCallTaskIDField
            End Get
            Set
                Me.serviceCallTaskIDField = value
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
    End Class

    ''' <summary>
    ''' ServiceCall holds the account, time span, description and completion flag of one call. Its
    ''' tickets, tasks and resources are held by the separate link classes in this namespace, not by
    ''' properties on this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ServiceCall
        Inherits Entity

        Private accountIDField As Object

        Private startDateTimeField As Object

        Private endDateTimeField As Object

        Private descriptionField As Object

        ''' <summary>
        ''' Complete is stored as given. Setting it does not alter EndDateTime or
        ''' LastModifiedDateTime, and those must be assigned separately if they are needed.
        ''' </summary>
        Private completeField As Object

        Private creatorResourceIDField As Object

        Private createDateTimeField As Object

        ''' <summary>
        ''' No setter in this class touches this field, so it changes only when assigned directly or
        ''' filled in by deserialization.
        ''' </summary>
        Private lastModifiedDateTimeField As Object

        Public Property AccountID() As Object
            Get
                Return Me.accountIDField
            End Get
            Set
                Me.accountIDField = value
            End Set
        End Property

        Public Property StartDateTime() As Object
            Get
                Return Me.startDateTimeField
            End Get
            Set
                Me.startDateTimeField = value
            End Set
        End Property

        Public Property EndDateTime() As Object
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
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

        Public Property Complete() As Object
            Get
                Return Me.completeField
            End Get
            Set
                Me.completeField = value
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

        Public Property CreateDateTime() As Object
            Get
                Return Me.createDateTimeField
            End Get
            Set
                Me.createDateTimeField = value
            End Set
        End Property

        Public Property LastModifiedDateTime() As Object
            Get
                Return Me.lastModifiedDateTimeField
            End Get
            Set
                Me.lastModifiedDateTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ServiceCallTicket pairs one ServiceCallID with one TicketID. Deleting or changing either
    ''' referenced record has no effect on an instance already held in memory.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ServiceCallTicket
        Inherits Entity

        Private serviceCallIDField As Object

        Private ticketIDField As Object

        Public Property ServiceCallID() As Object
            Get
                Return Me.serviceCallIDField
            End Get
            Set
                Me.serviceCallIDField = value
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
    End Class

    ''' <summary>
    ''' ServiceCallTask pairs one ServiceCallID with one TaskID. The TaskID value is not checked
    ''' against any Task instance's own identifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ServiceCallTask
        Inherits Entity

        Private serviceCallIDField As Object

        Private taskIDField As Object

        Public Property ServiceCallID() As Object
            Get
                Return Me.serviceCallIDField
            End Get
            Set
                Me.serviceCallIDField = value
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
    End Class

    ''' <summary>
    ''' Appointment holds one resource's titled time block with creation and update stamps. Like
    ''' every class here, it accepts any object in each property and does not check that EndDateTime
    ''' follows StartDateTime.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class Appointment
        Inherits Entity

        Private resourceIDField As Object

        Private titleField As Object

        Private startDateTimeField As Object

        Private endDateTimeField As Object

        Private descriptionField As Object

        Private creatorResourceIDField As Object

        Private createDateTimeField As Object

        ''' <summary>
        ''' UpdateDateTime is not stamped when other properties change. It holds only what a caller
        ''' or the deserializer assigned.
        ''' </summary>
        Private updateDateTimeField As Object

        Public Property ResourceID() As Object
            Get
                Return Me.resourceIDField
            End Get
            Set
                Me.resourceIDField = value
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

        Public Property StartDateTime() As Object
            Get
                Return Me.startDateTimeField
            End Get
            Set
                Me.startDateTimeField = value
            End Set
        End Property

        Public Property EndDateTime() As Object
            Get
                Return Me.endDateTimeField
            End Get
            Set
                Me.endDateTimeField = value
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

        Public Property CreatorResourceID() As Object
            Get
                Return Me.creatorResourceIDField
            End Get
            Set
                Me.creatorResourceIDField = value
            End Set
        End Property

        Public Property CreateDateTime() As Object
            Get
                Return Me.createDateTimeField
            End Get
            Set
                Me.createDateTimeField = value
            End Set
        End Property

        Public Property UpdateDateTime() As Object
            Get
                Return Me.updateDateTimeField
            End Get
            Set
                Me.updateDateTimeField = value
            End Set
        End Property
    End Class

End Namespace
