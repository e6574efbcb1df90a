''' <summary>
''' Holds one invoice record's fields as plain properties with no logic of its own. Sale and
''' purchase fields sit side by side. The header fields are dates, numbers, statuses, customer or
''' supplier numbers and four address lines. The line fields are item number, quantity, prices,
''' discount, and totals with and without tax. Tax amounts are split into GST, LCT, non-GST and
''' import duty parts, and freight has a matching set; every amount is a Double. Hours, rate and
''' activity fields sit alongside. The remaining flag, layout type, summary-note array, mapping
''' strings and InvoiceType hold settings with the data.
''' </summary>
Public Class intoInvoice
    Public Property Category As String
    Public Property CoLastName As String
    Public Property SaleDate As DateTime
    Public Property CustomersNumber As String
    Public Property Description As String
    Public Property AccountNumber As String
    Public Property ExTaxAmount As Double
    Public Property IncTaxAmount As Double
    Public Property Memo As String
    Public Property TaxCode As String
    Public Property SalespersonLastName As String
    Public Property SalespersonFirstName As String
    Public Property GSTAmount As Double
    Public Property SaleStatus As String
    Public Property ItQouterUpdateQuery As String
    Public Property InvoiceNumber As String

    Public Property AddressLine1 As String
    Public Property AddressLine2 As String
    Public Property AddressLine3 As String
    Public Property AddressLine4 As String

    Public Property ItemNumber As String
    Public Property DeliveryStatus As String
    Public Property Quantity As Double
    Public Property exTaxPrice As Double
    Public Property IncTaxPrice As Double
    Public Property Discount As Double
    Public Property ExTaxTotal As Double
    Public Property IncTaxTotal As Double

    Public Property Comment As String

    Public Property NonGSTLCTAmount As Double
    Public Property LCTAmount As Double
    Public Property FreightExTaxAmount As Double
    Public Property FreightIncTaxAmount As Double
    Public Property FreightTaxCode As String
    Public Property FreightNonGSTLCTAmount As Double
    Public Property FreightGSTAmount As Double
    Public Property FreightLCTAmount As Double
    Public Property ShippingDate As DateTime
    Public Property DetailDate As DateTime

    Public Property Note As String
    Public Property HoursUnits As Double
    Public Property Rate As String
    Public Property ActivityID As String

    Public Property bPutInvoiceNumber As Boolean
    Public Property mstrSummaryNotesExt As String()
    Public Property CountryDB As String
    Public Property MapTo As String
    Public Property strLayoutType As String
    Public Property iDate As DateTime

    Public Property PurchaseDate As DateTime
    Public Property PurchaseNumber As String
    Public Property PurchaseStatus As String
    Public Property SuppliersNumber As String

    Public Property NonGSTImportAmount As Double
    Public Property ImportDutyAmount As Double
    Public Property FreightNonGSTImportAmount As Double
    Public Property FreightImportDutyAmount As Double
    Public Property InvoiceType As InvoiceType
End Class
