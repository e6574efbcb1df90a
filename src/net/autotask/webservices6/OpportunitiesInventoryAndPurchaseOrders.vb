' Holds records for contract service bundle units, sales opportunities, inventory locations, stock
' items, serial numbers and transfers, purchase orders, their line items and their receipts, as
' containers that an XmlSerializer turns into XML typed in the v1_5 namespace and reads back. Each
' class inherits Entity and pairs every private field with a public property whose getter returns
' the field and whose setter stores the caller's value unchanged, with no checks or conversions.
' Every field is typed Object, so the runtime type the caller assigns decides the xsi:type that is
' written, and a field left at Nothing is left out of the XML. Records refer to one another only
' through ID values the caller stores; no member here resolves them, computes one value from
' another, or needs calls in any order. Option Strict Off would allow late binding and implicit
' narrowing here, but no member in this file does either.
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
	Partial Public Class ContractServiceBundleUnit
		Inherits Entity
		
		''' <summary>
		''' Each field starts as Nothing and keeps that until its setter runs, so only the members a
		''' caller assigns appear in this class's part of the serialized element.
		''' </summary>
		Private contractIDField As Object
		
		Private serviceBundleIDField As Object
		
		''' <summary>
		''' No order between StartDate and EndDate is checked; an end before the start is stored and
		''' sent as given.
		''' </summary>
		Private startDateField As Object
		
		Private endDateField As Object
		
		''' <summary>
		''' Because the field is Object, the stored type reaches the XML: assigning 3 as an Integer
		''' is written with xsi:type xsd:int, while assigning the String "3" is written as
		''' xsd:string, so the caller's choice of type is what the receiver sees.
		''' </summary>
		Private unitsField As Object
		
		''' <summary>
		''' Price and Cost are independent of each other and of Units; a total such as 3 units at 10
		''' exists only if the caller works it out.
		''' </summary>
		Private priceField As Object
		
		Private costField As Object
		
		''' <summary>
		''' The class is marked Serializable, so runtime serialization copies these private fields
		''' directly, and any object stored in one must itself be serializable or that serialization
		''' throws.
		''' </summary>
		Private approveAndPostDateField As Object
		
		'''<remarks/>
		Public Property ContractID() As Object
			Get
				' Returns the stored reference itself; for a boxed value such as an Integer the
				' caller gets that same box and must convert it, explicitly when the calling file
				' uses Option Strict On.
				Return Me.contractIDField
			End Get
			Set
				' Accepts any value, including Nothing, which clears the field and drops it from
				' the output; a value of a type the serializer does not know makes Serialize throw
				' InvalidOperationException later, not this setter.
				Me.contractIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ServiceBundleID() As Object
			Get
				Return Me.serviceBundleIDField
			End Get
			Set
				' The class carries DebuggerStepThrough, so stepping into this setter in the
				' debugger passes over it.
				Me.serviceBundleIDField = value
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
		Public Property EndDate() As Object
			Get
				Return Me.endDateField
			End Get
			Set
				Me.endDateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Units() As Object
			Get
				Return Me.unitsField
			End Get
			Set
				Me.unitsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Price() As Object
			Get
				Return Me.priceField
			End Get
			Set
				Me.priceField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Cost() As Object
			Get
				Return Me.costField
			End Get
			Set
				Me.costField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ApproveAndPostDate() As Object
			Get
				Return Me.approveAndPostDateField
			End Get
			Set
				Me.approveAndPostDateField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class Opportunity
		Inherits Entity
		
		''' <summary>
		''' References to other records, such as the account, contact and owner, are Object values
		''' holding whatever identifier the caller assigns; the class never looks them up or
		''' validates them.
		''' </summary>
		Private accountIDField As Object
		
		Private advancedField1Field As Object
		
		Private advancedField2Field As Object
		
		Private advancedField3Field As Object
		
		Private advancedField4Field As Object
		
		Private advancedField5Field As Object
		
		''' <summary>
		''' Amount, Cost and TotalAmountMonths sit side by side with no arithmetic between them, so
		''' changing one never updates another.
		''' </summary>
		Private amountField As Object
		
		Private barriersField As Object
		
		Private contactIDField As Object
		
		Private costField As Object
		
		Private createDateField As Object
		
		Private helpNeededField As Object
		
		Private leadReferralField As Object
		
		Private marketField As Object
		
		Private nextStepField As Object
		
		Private ownerResourceIDField As Object
		
		''' <summary>
		''' No range is enforced on Probability; a value such as 150 or -5 is stored and serialized
		''' exactly as assigned.
		''' </summary>
		Private probabilityField As Object
		
		Private productIDField As Object
		
		''' <summary>
		''' Dates are Object too: a DateTime is written as xsd:dateTime, while a String is sent as
		''' xsd:string text without any parsing.
		''' </summary>
		Private projectedCloseDateField As Object
		
		Private projectedLiveDateField As Object
		
		Private promotionNameField As Object
		
		Private revenueSpreadField As Object
		
		Private revenueSpreadUnitField As Object
		
		Private stageField As Object
		
		''' <summary>
		''' Status is stored as given; nothing here limits it to a set of codes or ties it to Stage
		''' or ClosedDate.
		''' </summary>
		Private statusField As Object
		
		Private throughDateField As Object
		
		Private titleField As Object
		
		''' <summary>
		''' Flags such as this one are not Boolean, so they have no default of False; an unassigned
		''' flag is Nothing and is omitted, which differs from sending False.
		''' </summary>
		Private useQuoteTotalsField As Object
		
		Private ratingField As Object
		
		Private totalAmountMonthsField As Object
		
		Private closedDateField As Object
		
		Private salesOrderIDField As Object
		
		''' <summary>
		''' The three assessment scores are separate fields; nothing here derives AssessmentScore
		''' from the technical and relationship scores.
		''' </summary>
		Private assessmentScoreField As Object
		
		Private technicalAssessmentScoreField As Object
		
		Private relationshipAssessmentScoreField As Object
		
		''' <summary>
		''' No 0 to 100 range is enforced on this percentage; the value is kept as assigned.
		''' </summary>
		Private salesProcessPercentCompleteField As Object
		
		'''<remarks/>
		Public Property AccountID() As Object
			Get
				' After deserialization this returns whatever the serializer built for the
				' element: a typed value when the XML carries a recognized xsi:type, otherwise an
				' XmlNode array with the raw content, so check the runtime type before converting.
				Return Me.accountIDField
			End Get
			Set
				Me.accountIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AdvancedField1() As Object
			Get
				Return Me.advancedField1Field
			End Get
			Set
				Me.advancedField1Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AdvancedField2() As Object
			Get
				Return Me.advancedField2Field
			End Get
			Set
				Me.advancedField2Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AdvancedField3() As Object
			Get
				Return Me.advancedField3Field
			End Get
			Set
				Me.advancedField3Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AdvancedField4() As Object
			Get
				Return Me.advancedField4Field
			End Get
			Set
				Me.advancedField4Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AdvancedField5() As Object
			Get
				Return Me.advancedField5Field
			End Get
			Set
				Me.advancedField5Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Amount() As Object
			Get
				Return Me.amountField
			End Get
			Set
				Me.amountField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Barriers() As Object
			Get
				Return Me.barriersField
			End Get
			Set
				Me.barriersField = value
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
		Public Property Cost() As Object
			Get
				Return Me.costField
			End Get
			Set
				Me.costField = value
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
		Public Property HelpNeeded() As Object
			Get
				Return Me.helpNeededField
			End Get
			Set
				Me.helpNeededField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property LeadReferral() As Object
			Get
				Return Me.leadReferralField
			End Get
			Set
				Me.leadReferralField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Market() As Object
			Get
				Return Me.marketField
			End Get
			Set
				Me.marketField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property NextStep() As Object
			Get
				Return Me.nextStepField
			End Get
			Set
				Me.nextStepField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property OwnerResourceID() As Object
			Get
				Return Me.ownerResourceIDField
			End Get
			Set
				Me.ownerResourceIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Probability() As Object
			Get
				Return Me.probabilityField
			End Get
			Set
				Me.probabilityField = value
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
		Public Property ProjectedCloseDate() As Object
			Get
				Return Me.projectedCloseDateField
			End Get
			Set
				Me.projectedCloseDateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ProjectedLiveDate() As Object
			Get
				Return Me.projectedLiveDateField
			End Get
			Set
				Me.projectedLiveDateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property PromotionName() As Object
			Get
				Return Me.promotionNameField
			End Get
			Set
				Me.promotionNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property RevenueSpread() As Object
			Get
				Return Me.revenueSpreadField
			End Get
			Set
				Me.revenueSpreadField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property RevenueSpreadUnit() As Object
			Get
				Return Me.revenueSpreadUnitField
			End Get
			Set
				Me.revenueSpreadUnitField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Stage() As Object
			Get
				Return Me.stageField
			End Get
			Set
				Me.stageField = value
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
		Public Property ThroughDate() As Object
			Get
				Return Me.throughDateField
			End Get
			Set
				Me.throughDateField = value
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
		Public Property UseQuoteTotals() As Object
			Get
				Return Me.useQuoteTotalsField
			End Get
			Set
				Me.useQuoteTotalsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Rating() As Object
			Get
				Return Me.ratingField
			End Get
			Set
				Me.ratingField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property TotalAmountMonths() As Object
			Get
				Return Me.totalAmountMonthsField
			End Get
			Set
				Me.totalAmountMonthsField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ClosedDate() As Object
			Get
				Return Me.closedDateField
			End Get
			Set
				Me.closedDateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SalesOrderID() As Object
			Get
				Return Me.salesOrderIDField
			End Get
			Set
				Me.salesOrderIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property AssessmentScore() As Object
			Get
				Return Me.assessmentScoreField
			End Get
			Set
				Me.assessmentScoreField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property TechnicalAssessmentScore() As Object
			Get
				Return Me.technicalAssessmentScoreField
			End Get
			Set
				Me.technicalAssessmentScoreField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property RelationshipAssessmentScore() As Object
			Get
				Return Me.relationshipAssessmentScoreField
			End Get
			Set
				Me.relationshipAssessmentScoreField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SalesProcessPercentComplete() As Object
			Get
				Return Me.salesProcessPercentCompleteField
			End Get
			Set
				Me.salesProcessPercentCompleteField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class InventoryLocation
		Inherits Entity
		
		''' <summary>
		''' The class is Partial, so members declared under the same name in another file join these
		''' and serialize with them; the fields below are independent of one another.
		''' </summary>
		Private locationNameField As Object
		
		Private activeField As Object
		
		''' <summary>
		''' Nothing in this class keeps at most one location marked default across instances; each
		''' instance holds its own value.
		''' </summary>
		Private isDefaultField As Object
		
		Private resourceIDField As Object
		
		'''<remarks/>
		Public Property LocationName() As Object
			Get
				Return Me.locationNameField
			End Get
			Set
				Me.locationNameField = value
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
		Public Property IsDefault() As Object
			Get
				Return Me.isDefaultField
			End Get
			Set
				Me.isDefaultField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ResourceID() As Object
			Get
				Return Me.resourceIDField
			End Get
			Set
				Me.resourceIDField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class InventoryItem
		Inherits Entity
		
		''' <summary>
		''' Product and location are linked only by value; setting InventoryLocationID does not
		''' touch any InventoryLocation instance.
		''' </summary>
		Private productIDField As Object
		
		Private inventoryLocationIDField As Object
		
		''' <summary>
		''' No relation between on-hand, minimum and maximum is enforced; a minimum of 10 with a
		''' maximum of 5 is stored and sent as assigned.
		''' </summary>
		Private quantityOnHandField As Object
		
		Private quantityMinimumField As Object
		
		Private quantityMaximumField As Object
		
		Private referenceNumberField As Object
		
		Private binField As Object
		
		''' <summary>
		''' OnOrder, BackOrder, Reserved and Picked are kept apart from QuantityOnHand; reserving 2
		''' of 7 on hand leaves QuantityOnHand at 7 unless the caller changes it.
		''' </summary>
		Private onOrderField As Object
		
		Private backOrderField As Object
		
		Private reservedField As Object
		
		Private pickedField As Object
		
		'''<remarks/>
		Public Property ProductID() As Object
			Get
				' Returns Nothing until a value is assigned or read from XML; converting Nothing
				' with CInt gives 0, so test for Nothing before treating the result as an ID.
				Return Me.productIDField
			End Get
			Set
				Me.productIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property InventoryLocationID() As Object
			Get
				Return Me.inventoryLocationIDField
			End Get
			Set
				Me.inventoryLocationIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property QuantityOnHand() As Object
			Get
				Return Me.quantityOnHandField
			End Get
			Set
				Me.quantityOnHandField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property QuantityMinimum() As Object
			Get
				Return Me.quantityMinimumField
			End Get
			Set
				Me.quantityMinimumField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property QuantityMaximum() As Object
			Get
				Return Me.quantityMaximumField
			End Get
			Set
				Me.quantityMaximumField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ReferenceNumber() As Object
			Get
				Return Me.referenceNumberField
			End Get
			Set
				Me.referenceNumberField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Bin() As Object
			Get
				Return Me.binField
			End Get
			Set
				Me.binField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property OnOrder() As Object
			Get
				Return Me.onOrderField
			End Get
			Set
				Me.onOrderField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property BackOrder() As Object
			Get
				Return Me.backOrderField
			End Get
			Set
				Me.backOrderField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Reserved() As Object
			Get
				Return Me.reservedField
			End Get
			Set
				Me.reservedField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Picked() As Object
			Get
				Return Me.pickedField
			End Get
			Set
				Me.pickedField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class InventoryItemSerialNumber
		Inherits Entity
		
		''' <summary>
		''' Ties a serial number to a stock item only through the InventoryItemID value; duplicate
		''' serial numbers across instances are not detected here.
		''' </summary>
		Private inventoryItemIDField As Object
		
		Private serialNumberField As Object
		
		'''<remarks/>
		Public Property InventoryItemID() As Object
			Get
				' The value comes back in whatever type was stored or deserialized, so comparing
				' it with an Integer ID may require a conversion first.
				Return Me.inventoryItemIDField
			End Get
			Set
				Me.inventoryItemIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SerialNumber() As Object
			Get
				Return Me.serialNumberField
			End Get
			Set
				Me.serialNumberField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class InventoryTransfer
		Inherits Entity
		
		''' <summary>
		''' Describes one movement of a product between two locations; FromLocationID and
		''' ToLocationID are not compared, so a transfer to the same location is kept as given.
		''' </summary>
		Private productIDField As Object
		
		Private fromLocationIDField As Object
		
		Private toLocationIDField As Object
		
		''' <summary>
		''' QuantityTransferred is not checked against any item's QuantityOnHand, and a zero or
		''' negative count is stored as assigned.
		''' </summary>
		Private quantityTransferredField As Object
		
		Private transferByResourceIDField As Object
		
		Private transferDateField As Object
		
		Private notesField As Object
		
		''' <summary>
		''' This SerialNumber is a value of its own, not a reference to an InventoryItemSerialNumber
		''' instance.
		''' </summary>
		Private serialNumberField As Object
		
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
		Public Property FromLocationID() As Object
			Get
				Return Me.fromLocationIDField
			End Get
			Set
				Me.fromLocationIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ToLocationID() As Object
			Get
				Return Me.toLocationIDField
			End Get
			Set
				Me.toLocationIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property QuantityTransferred() As Object
			Get
				Return Me.quantityTransferredField
			End Get
			Set
				Me.quantityTransferredField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property TransferByResourceID() As Object
			Get
				Return Me.transferByResourceIDField
			End Get
			Set
				Me.transferByResourceIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property TransferDate() As Object
			Get
				Return Me.transferDateField
			End Get
			Set
				Me.transferDateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Notes() As Object
			Get
				Return Me.notesField
			End Get
			Set
				Me.notesField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SerialNumber() As Object
			Get
				Return Me.serialNumberField
			End Get
			Set
				Me.serialNumberField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class PurchaseOrderReceive
		Inherits Entity
		
		''' <summary>
		''' Records one receipt against the line identified by PurchaseOrderItemID; no
		''' PurchaseOrderItem instance is read or changed.
		''' </summary>
		Private purchaseOrderItemIDField As Object
		
		''' <summary>
		''' The previously received, now receiving and back-ordered quantities are plain fields: for
		''' a line of 10 with 4 already received and 3 arriving, nothing here works out 3 as
		''' back-ordered or checks that 4 plus 3 stays within 10.
		''' </summary>
		Private quantityPreviouslyReceivedField As Object
		
		Private quantityNowReceivingField As Object
		
		Private receiveDateField As Object
		
		Private quantityBackOrderedField As Object
		
		Private receivedByResourceIDField As Object
		
		Private serialNumberField As Object
		
		'''<remarks/>
		Public Property PurchaseOrderItemID() As Object
			Get
				' Returns the stored identifier without checking that it was ever set; an unset
				' value is Nothing.
				Return Me.purchaseOrderItemIDField
			End Get
			Set
				Me.purchaseOrderItemIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property QuantityPreviouslyReceived() As Object
			Get
				Return Me.quantityPreviouslyReceivedField
			End Get
			Set
				Me.quantityPreviouslyReceivedField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property QuantityNowReceiving() As Object
			Get
				Return Me.quantityNowReceivingField
			End Get
			Set
				Me.quantityNowReceivingField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ReceiveDate() As Object
			Get
				Return Me.receiveDateField
			End Get
			Set
				Me.receiveDateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property QuantityBackOrdered() As Object
			Get
				Return Me.quantityBackOrderedField
			End Get
			Set
				Me.quantityBackOrderedField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ReceivedByResourceID() As Object
			Get
				Return Me.receivedByResourceIDField
			End Get
			Set
				Me.receivedByResourceIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property SerialNumber() As Object
			Get
				Return Me.serialNumberField
			End Get
			Set
				Me.serialNumberField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class PurchaseOrder
		Inherits Entity
		
		''' <summary>
		''' Order header only; it holds no collection of lines, and PurchaseOrderItem keeps its
		''' order solely as an OrderID value.
		''' </summary>
		Private vendorIDField As Object
		
		''' <summary>
		''' Status and the create, submit and cancel times are stored independently; setting
		''' CancelDateTime does not change Status, and no order among the timestamps is checked.
		''' </summary>
		Private statusField As Object
		
		Private creatorResourceIDField As Object
		
		Private createDateTimeField As Object
		
		Private submitDateTimeField As Object
		
		Private cancelDateTimeField As Object
		
		''' <summary>
		''' The ship-to address is spread over separate fields serialized one by one; none is
		''' required here, so an address with only a city is sent as is.
		''' </summary>
		Private shipToNameField As Object
		
		Private shipToAddress1Field As Object
		
		Private shipToAddress2Field As Object
		
		Private shipToCityField As Object
		
		Private shipToStateField As Object
		
		Private shipToPostalCodeField As Object
		
		Private generalMemoField As Object
		
		Private phoneField As Object
		
		Private faxField As Object
		
		Private vendorInvoiceNumberField As Object
		
		Private externalPONumberField As Object
		
		Private purchaseForAccountIDField As Object
		
		Private shippingTypeField As Object
		
		Private shippingDateField As Object
		
		''' <summary>
		''' Freight and the tax settings are not combined into any total by this class.
		''' </summary>
		Private freightField As Object
		
		Private taxGroupField As Object
		
		Private paymentTermField As Object
		
		''' <summary>
		''' The display flags are Object, so an unset flag is omitted rather than sent as False.
		''' </summary>
		Private showTaxCategoryField As Object
		
		Private showEachTaxInGroupField As Object
		
		'''<remarks/>
		Public Property VendorID() As Object
			Get
				' Returns Nothing until a value is assigned or read from XML; converting Nothing
				' with CInt gives 0, which could be mistaken for a real vendor ID.
				Return Me.vendorIDField
			End Get
			Set
				Me.vendorIDField = value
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
		Public Property CreatorResourceID() As Object
			Get
				Return Me.creatorResourceIDField
			End Get
			Set
				Me.creatorResourceIDField = value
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
		Public Property SubmitDateTime() As Object
			Get
				Return Me.submitDateTimeField
			End Get
			Set
				Me.submitDateTimeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property CancelDateTime() As Object
			Get
				Return Me.cancelDateTimeField
			End Get
			Set
				Me.cancelDateTimeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShipToName() As Object
			Get
				Return Me.shipToNameField
			End Get
			Set
				Me.shipToNameField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShipToAddress1() As Object
			Get
				Return Me.shipToAddress1Field
			End Get
			Set
				Me.shipToAddress1Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShipToAddress2() As Object
			Get
				Return Me.shipToAddress2Field
			End Get
			Set
				Me.shipToAddress2Field = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShipToCity() As Object
			Get
				Return Me.shipToCityField
			End Get
			Set
				Me.shipToCityField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShipToState() As Object
			Get
				Return Me.shipToStateField
			End Get
			Set
				Me.shipToStateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShipToPostalCode() As Object
			Get
				Return Me.shipToPostalCodeField
			End Get
			Set
				Me.shipToPostalCodeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property GeneralMemo() As Object
			Get
				Return Me.generalMemoField
			End Get
			Set
				Me.generalMemoField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Phone() As Object
			Get
				Return Me.phoneField
			End Get
			Set
				Me.phoneField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Fax() As Object
			Get
				Return Me.faxField
			End Get
			Set
				Me.faxField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property VendorInvoiceNumber() As Object
			Get
				Return Me.vendorInvoiceNumberField
			End Get
			Set
				Me.vendorInvoiceNumberField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ExternalPONumber() As Object
			Get
				Return Me.externalPONumberField
			End Get
			Set
				Me.externalPONumberField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property PurchaseForAccountID() As Object
			Get
				Return Me.purchaseForAccountIDField
			End Get
			Set
				Me.purchaseForAccountIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShippingType() As Object
			Get
				Return Me.shippingTypeField
			End Get
			Set
				Me.shippingTypeField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShippingDate() As Object
			Get
				Return Me.shippingDateField
			End Get
			Set
				Me.shippingDateField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Freight() As Object
			Get
				Return Me.freightField
			End Get
			Set
				Me.freightField = value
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
		Public Property PaymentTerm() As Object
			Get
				Return Me.paymentTermField
			End Get
			Set
				Me.paymentTermField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShowTaxCategory() As Object
			Get
				Return Me.showTaxCategoryField
			End Get
			Set
				Me.showTaxCategoryField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property ShowEachTaxInGroup() As Object
			Get
				Return Me.showEachTaxInGroupField
			End Get
			Set
				Me.showEachTaxInGroupField = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
	Partial Public Class PurchaseOrderItem
		Inherits Entity
		
		''' <summary>
		''' One line of an order; UnitCost times Quantity is not computed here, so a line of 4 at
		''' 2.50 carries no 10.00 total unless the caller derives it.
		''' </summary>
		Private orderIDField As Object
		
		Private productIDField As Object
		
		Private inventoryLocationIDField As Object
		
		Private quantityField As Object
		
		Private memoField As Object
		
		Private unitCostField As Object
		
		''' <summary>
		''' This field is separate from Opportunity.SalesOrderID; the two relate only when a caller
		''' stores equal values in both.
		''' </summary>
		Private salesOrderIDField As Object
		
		'''<remarks/>
		Public Property OrderID() As Object
			Get
				' Returns the order reference as stored; no lookup or type check happens on read.
				Return Me.orderIDField
			End Get
			Set
				Me.orderIDField = value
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
		Public Property InventoryLocationID() As Object
			Get
				Return Me.inventoryLocationIDField
			End Get
			Set
				Me.inventoryLocationIDField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Quantity() As Object
			Get
				Return Me.quantityField
			End Get
			Set
				Me.quantityField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property Memo() As Object
			Get
				Return Me.memoField
			End Get
			Set
				Me.memoField = value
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
		Public Property SalesOrderID() As Object
			Get
				Return Me.salesOrderIDField
			End Get
			Set
				' Like every setter in this file, it replaces the stored reference without raising
				' any event, so bound views do not refresh on their own.
				Me.salesOrderIDField = value
			End Set
		End Property
	End Class
End Namespace
