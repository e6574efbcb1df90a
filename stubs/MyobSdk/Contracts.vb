' Stand-in for the MYOB AccountRight API SDK: the data contracts garroTia reads and writes.
Namespace MYOB.AccountRight.SDK.Contracts
    Public Class CompanyFile
        Public Property Id As Guid
        Public Property Name As String
        Public Property LibraryPath As String
        Public Property ProductVersion As String
        Public Property Uri As Uri
    End Class

    Public Class Company
        Public Property CompanyName As String
        Public Property Address As String
        Public Property ABN As String
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Contracts.Version2
    Public Class BaseEntity
        Public Property UID As Guid
        Public Property URI As Uri
    End Class

    Public Enum InvoiceLineType
        Transaction
        Header
    End Enum

    Public Enum OrderLineType
        Transaction
        Header
    End Enum

    Public Enum OrderStatus
        Open
        ConvertedToInvoice
    End Enum

    Public Enum DocumentAction
        [Nothing]
        Print
        Email
        PrintAndEmail
    End Enum
End Namespace

Namespace MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
    Public Class Account
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property Name As String
        Public Property Number As Integer
        Public Property Classification As String
        Public Property Type As String
        Public Property IsHeader As Boolean
    End Class

    Public Class AccountLink
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property Name As String
    End Class

    Public Class TaxCode
        Inherits BaseEntity
        Public Property Code As String
        Public Property Description As String
        Public Property Rate As Decimal
    End Class

    Public Class TaxCodeLink
        Inherits BaseEntity
        Public Property Code As String
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Contact
    Public Class Address
        Public Property Location As Integer = 1
        Public Property Street As String
        Public Property City As String
        Public Property State As String
        Public Property PostCode As String
        Public Property Country As String
        Public Property Phone1 As String
        Public Property Email As String
    End Class

    Public Class CardLink
        Inherits BaseEntity
        Public Property Name As String
        Public Property DisplayID As String
    End Class

    Public Class CustomerLink
        Inherits CardLink
    End Class

    Public Class SupplierLink
        Inherits CardLink
    End Class

    Public Class Contact
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property IsIndividual As Boolean
        Public Property CompanyName As String
        Public Property FirstName As String
        Public Property LastName As String
        Public Property Addresses As IEnumerable(Of Address)
    End Class

    Public Class CustomerSellingDetails
        Public Property TaxCode As GeneralLedger.TaxCodeLink
        Public Property FreightTaxCode As GeneralLedger.TaxCodeLink
    End Class

    Public Class SupplierBuyingDetails
        Public Property TaxCode As GeneralLedger.TaxCodeLink
        Public Property FreightTaxCode As GeneralLedger.TaxCodeLink
    End Class

    Public Class Customer
        Inherits Contact
        Public Property SellingDetails As CustomerSellingDetails
    End Class

    Public Class Supplier
        Inherits Contact
        Public Property BuyingDetails As SupplierBuyingDetails
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Inventory
    Public Class ItemLink
        Inherits BaseEntity
        Public Property Number As String
        Public Property Name As String
    End Class

    Public Class RestockingInformation
        Public Property DefaultOrderQuantity As Decimal
        Public Property MinimumLevelForRestockingAlert As Decimal?
        Public Property Supplier As Contact.SupplierLink
        Public Property SupplierItemNumber As String
    End Class

    Public Class ItemBuyingDetails
        Public Property TaxCode As GeneralLedger.TaxCodeLink
        Public Property StandardCost As Decimal
        Public Property BuyingUnitOfMeasure As String
        Public Property RestockingInformation As RestockingInformation
    End Class

    Public Class ItemSellingDetails
        Public Property TaxCode As GeneralLedger.TaxCodeLink
        Public Property BaseSellingPrice As Decimal
    End Class

    Public Class Item
        Inherits BaseEntity
        Public Property Number As String
        Public Property Name As String
        Public Property IsBought As Boolean
        Public Property IsSold As Boolean
        Public Property IncomeAccount As GeneralLedger.AccountLink
        Public Property ExpenseAccount As GeneralLedger.AccountLink
        Public Property CostOfSalesAccount As GeneralLedger.AccountLink
        Public Property BuyingDetails As ItemBuyingDetails
        Public Property SellingDetails As ItemSellingDetails
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Contracts.Version2.TimeBilling
    Public Class Activity
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property Name As String
        Public Property Rate As Decimal
    End Class

    Public Class ActivityLink
        Inherits BaseEntity
        Public Property DisplayID As String
        Public Property Name As String
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Sale
    Public Enum SaleStatus
        Open
        Closed
    End Enum

    ''' <summary>What every sale document shares; InvoiceService lists all layouts as this type.</summary>
    Public Class SaleDocument
        Inherits BaseEntity
        Public Property Number As String
        Public Property [Date] As DateTime
        Public Property PromisedDate As DateTime
        Public Property CustomerPurchaseOrderNumber As String
        Public Property IsTaxInclusive As Boolean
        Public Property Subtotal As Decimal
        Public Property TotalAmount As Decimal
        Public Property Freight As Decimal
        Public Property FreightTaxCode As GeneralLedger.TaxCodeLink
        Public Property Comment As String
        Public Property JournalMemo As String
        Public Property InvoiceDeliveryStatus As DocumentAction
    End Class

    Public Class Invoice
        Inherits SaleDocument
        Public Property Customer As Contact.CardLink
        Public Property Status As SaleStatus
    End Class

    Public Class Order
        Inherits SaleDocument
        Public Property Customer As Contact.CustomerLink
        Public Property Status As OrderStatus
    End Class

    Public Class SaleLine
        Public Property Description As String
        Public Property Total As Decimal
        Public Property TaxCode As GeneralLedger.TaxCodeLink
    End Class

    Public Class InvoiceLine
        Inherits SaleLine
        Public Property Type As InvoiceLineType
    End Class

    Public Class OrderLine
        Inherits SaleLine
        Public Property Type As OrderLineType
    End Class

    Public Class MiscellaneousInvoiceLine
        Inherits InvoiceLine
        Public Property Account As GeneralLedger.AccountLink
    End Class
    Public Class ServiceInvoiceLine
        Inherits MiscellaneousInvoiceLine
    End Class
    Public Class ProfessionalInvoiceLine
        Inherits MiscellaneousInvoiceLine
        Public Property [Date] As DateTime
    End Class
    Public Class ItemInvoiceLine
        Inherits InvoiceLine
        Public Property ShipQuantity As Decimal
        Public Property UnitPrice As Decimal
        Public Property DiscountPercent As Decimal
        Public Property Item As Inventory.ItemLink
    End Class
    Public Class TimeBillingInvoiceLine
        Inherits InvoiceLine
        Public Property [Date] As DateTime
        Public Property Hours As Decimal
        Public Property Rate As Decimal
        Public Property Activity As TimeBilling.ActivityLink
    End Class

    Public Class MiscellaneousOrderLine
        Inherits OrderLine
        Public Property Account As GeneralLedger.AccountLink
    End Class
    Public Class ServiceOrderLine
        Inherits MiscellaneousOrderLine
    End Class
    Public Class ItemOrderLine
        Inherits OrderLine
        Public Property ShipQuantity As Decimal
        Public Property UnitPrice As Decimal
        Public Property DiscountPercent As Decimal
        Public Property Item As Inventory.ItemLink
    End Class

    Public Class MiscellaneousInvoice
        Inherits Invoice
        Public Property Lines As IEnumerable(Of MiscellaneousInvoiceLine)
    End Class
    Public Class ServiceInvoice
        Inherits Invoice
        Public Property Lines As IEnumerable(Of ServiceInvoiceLine)
    End Class
    Public Class ProfessionalInvoice
        Inherits Invoice
        Public Property Lines As IEnumerable(Of ProfessionalInvoiceLine)
    End Class
    Public Class ItemInvoice
        Inherits Invoice
        Public Property Lines As IEnumerable(Of ItemInvoiceLine)
    End Class
    Public Class TimeBillingInvoice
        Inherits Invoice
        Public Property Lines As IEnumerable(Of TimeBillingInvoiceLine)
    End Class
    Public Class MiscellaneousOrder
        Inherits Order
        Public Property Lines As IEnumerable(Of MiscellaneousOrderLine)
    End Class
    Public Class ServiceOrder
        Inherits Order
        Public Property Lines As IEnumerable(Of ServiceOrderLine)
    End Class
    Public Class ItemOrder
        Inherits Order
        Public Property Lines As IEnumerable(Of ItemOrderLine)
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Purchase
    Public Enum PurchaseStatus
        Open
        Closed
    End Enum

    Public Class PurchaseDocument
        Inherits BaseEntity
        Public Property Number As String
        Public Property [Date] As DateTime
        Public Property Supplier As Contact.SupplierLink
        Public Property SupplierInvoiceNumber As String
        Public Property ShipToAddress As String
        Public Property IsTaxInclusive As Boolean
        Public Property Subtotal As Decimal
        Public Property TotalAmount As Decimal
        Public Property Freight As Decimal
        Public Property FreightTaxCode As GeneralLedger.TaxCodeLink
        Public Property Comment As String
        Public Property JournalMemo As String
    End Class

    Public Class Bill
        Inherits PurchaseDocument
        Public Property Status As PurchaseStatus
    End Class

    Public Class PurchaseOrder
        Inherits PurchaseDocument
        Public Property Status As OrderStatus
    End Class

    Public Class MiscellaneousBillLine
        Inherits Sale.InvoiceLine
        Public Property Account As GeneralLedger.AccountLink
    End Class
    Public Class ServiceBillLine
        Inherits MiscellaneousBillLine
    End Class
    Public Class ProfessionalBillLine
        Inherits MiscellaneousBillLine
        Public Property [Date] As DateTime
    End Class
    Public Class ItemBillLine
        Inherits Sale.InvoiceLine
        Public Property BillQuantity As Decimal
        Public Property UnitPrice As Decimal
        Public Property DiscountPercent As Decimal
        Public Property Item As Inventory.ItemLink
    End Class
    Public Class MiscellaneousPurchaseOrderLine
        Inherits Sale.OrderLine
        Public Property Account As GeneralLedger.AccountLink
    End Class

    Public Class MiscellaneousBill
        Inherits Bill
        Public Property Lines As IEnumerable(Of MiscellaneousBillLine)
    End Class
    Public Class ServiceBill
        Inherits Bill
        Public Property Lines As IEnumerable(Of ServiceBillLine)
    End Class
    Public Class ProfessionalBill
        Inherits Bill
        Public Property Lines As IEnumerable(Of ProfessionalBillLine)
    End Class
    Public Class ItemBill
        Inherits Bill
        Public Property Lines As IEnumerable(Of ItemBillLine)
    End Class
    Public Class MiscellaneousPurchaseOrder
        Inherits PurchaseOrder
        Public Property Lines As IEnumerable(Of MiscellaneousPurchaseOrderLine)
    End Class
End Namespace
