Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory
Imports MYOB.AccountRight.SDK.Contracts.Version2.Purchase
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale
Imports MYOB.AccountRight.SDK.Contracts.Version2.TimeBilling
Imports MYOB.AccountRight.SDK.Services.Contact
Imports MYOB.AccountRight.SDK.Services.Purchase
Imports MYOB.AccountRight.SDK.Services.Sale

''' <summary>
''' The inserters for the remaining layouts, and new customer and supplier cards. They follow the
''' inserters in MyobApi.vb step for step.
''' </summary>
Partial Public Class MyobApi

    ''' <summary>
    ''' Posts one professional sale: the first row gives the header and each row a line posted to a
    ''' ledger account. It returns True only when the service hands back a URI; a stopped import, an
    ''' unknown account or tax code, or any exception gives False with nothing posted.
    ''' </summary>
    Private Function InsertProfessionalInvoice(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        ' The service shares the configuration, OAuth key service, company file and credentials
        ' held by MyobApi, so those must be set before any inserter runs.
        Dim invoiceService As New ProfessionalInvoiceService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ProfessionalInvoice()
        Try

            ' stopImport is checked before the first call and before each lookup on a line, so a
            ' stop request abandons the whole invoice instead of posting part of it.
            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            ' An empty list makes Item(0) throw, which the Catch turns into a False result.
            _invoice = invoiceList.Item(0)

            ' The card is found by CoLastName, the name TransformCustomer gives the card: "First
            ' Last" for an individual, the company name otherwise.
            Dim myCustomer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = GetApiCustomer(_invoice.CoLastName)
            Dim _customer = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.CardLink With {.UID = myCustomer.UID, .URI = myCustomer.URI}
            _customer.Name = _invoice.CoLastName
            invoice.Customer = _customer

            ' The customer's PO number is PurchaseNumber when present, else CustomersNumber; with
            ' both empty the field stays unset.
            If Not String.IsNullOrEmpty(_invoice.PurchaseNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.PurchaseNumber
            ElseIf Not String.IsNullOrEmpty(_invoice.CustomersNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.CustomersNumber
            End If

            invoice.Date = _invoice.SaleDate
            ' A Date field left at its default has year 1, which the code reads as not given; the
            ' promised date then falls back to the sale date.
            invoice.PromisedDate = IIf(_invoice.ShippingDate.Year = 1, _invoice.SaleDate, _invoice.ShippingDate)
            invoice.Status = SaleStatus.Open
            ' Spaces are stripped before the lookup, so "To Be Printed" is passed as
            ' "ToBePrinted". The stripped value is also written back into the first row.
            _invoice.DeliveryStatus = _invoice.DeliveryStatus.Replace(" ", "")
            invoice.InvoiceDeliveryStatus = ApiGetDeliveryStatus(_invoice.DeliveryStatus)
            invoice.IsTaxInclusive = False
            ' Both totals are summed over the input rows, so note lines never count. Two rows of
            ' 100 and 50 ex tax give a subtotal of 150; the tax-inclusive sum comes from the rows,
            ' not from the tax codes.
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo

            ' The number is sent only when the row asks for it and its mapping is "Invoice Number"
            ' in any letter case; otherwise no number is sent.
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of ProfessionalInvoiceLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ProfessionalInvoiceLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                ' The work date of the line; a line without one is dated with the sale.
                newInvoiceLine.Date = IIf(invoiceItem.DetailDate.Year = 1, _invoice.SaleDate, invoiceItem.DetailDate)
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                ' Checked again inside the loop so a stop between rows takes effect before the
                ' next lookup.
                If stopImport = True Then
                    Return False
                End If
                ' A row without a matching account stops the invoice at once; later rows are not
                ' looked at and nothing is posted.
                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)
                If IsNothing(account) Then
                    ShowLineError("Please provide account number")
                    Return False
                End If
                newInvoiceLine.Account = New AccountLink With {.UID = account.UID}

                If stopImport = True Then
                    Return False
                End If
                ' Sales inserters resolve the code through GetTaxCodeAsPerCompanyFile; the
                ' purchase inserters use GetApiLoadTaxCodes instead.
                Dim _taxCodelink As TaxCodeLink = TaxCodeLinkOf(GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode))
                If _taxCodelink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodelink
                newInvoiceLines.Add(newInvoiceLine)

                ' Each summary note follows its transaction line as a Header line with a zero
                ' total, so notes keep their place between the rows they belong to.
                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        ' Declared As Object, so its properties are set through late binding; a
                        ' misspelt property name fails only at run time.
                        Dim noteLine As Object = New ProfessionalInvoiceLine()
                        ' The note as a line of its own
                        noteLine.Type = InvoiceLineType.Header
                        noteLine.Total = 0
                        noteLine.Description = invoiceItem.mstrSummaryNotesExt(Ctr)
                        newInvoiceLines.Add(noteLine)
                    Next
                End If
            Next

            invoice.Lines = newInvoiceLines

            ' With warnings treated as errors, a warning from the file raises an exception here
            ' and ends in the Catch instead of posting.
            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            ' Any failure, including an exception from a lookup, is handed to OnError and reported
            ' as False, so callers see one result for every kind of failure.
            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts one time billing invoice in the same order of steps as InsertProfessionalInvoice, but
    ''' each line names an activity with hours and a rate instead of an account.
    ''' </summary>
    Private Function InsertTimeBillingInvoice(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New TimeBillingInvoiceService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New TimeBillingInvoice()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            Dim myCustomer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = GetApiCustomer(_invoice.CoLastName)
            Dim _customer = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.CardLink With {.UID = myCustomer.UID, .URI = myCustomer.URI}
            _customer.Name = _invoice.CoLastName
            invoice.Customer = _customer

            If Not String.IsNullOrEmpty(_invoice.PurchaseNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.PurchaseNumber
            ElseIf Not String.IsNullOrEmpty(_invoice.CustomersNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.CustomersNumber
            End If

            invoice.Date = _invoice.SaleDate
            invoice.PromisedDate = IIf(_invoice.ShippingDate.Year = 1, _invoice.SaleDate, _invoice.ShippingDate)
            invoice.Status = SaleStatus.Open
            _invoice.DeliveryStatus = _invoice.DeliveryStatus.Replace(" ", "")
            invoice.InvoiceDeliveryStatus = ApiGetDeliveryStatus(_invoice.DeliveryStatus)
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of TimeBillingInvoiceLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New TimeBillingInvoiceLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                newInvoiceLine.Date = IIf(invoiceItem.DetailDate.Year = 1, _invoice.SaleDate, invoiceItem.DetailDate)
                ' Time billing rows carry their text in Note, as the ODBC import does.
                newInvoiceLine.Description = invoiceItem.Note
                newInvoiceLine.Hours = invoiceItem.HoursUnits
                ' Val reads the leading number of the text, so "85.50" gives 85.5 and text that
                ' starts with no digits gives 0.
                newInvoiceLine.Rate = Val(invoiceItem.Rate)
                ' The line total is taken as given, not worked out as hours times rate, so 2 hours
                ' at 85.5 posts whatever ExTaxAmount the row carries.
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                Dim _activityLink As New ActivityLink
                If stopImport = True Then
                    Return False
                End If
                ' An unknown activity ID stops the invoice with nothing posted, like an unknown
                ' account in the other layouts.
                Dim activity As Activity = GetApiActivity(invoiceItem.ActivityID)
                If IsNothing(activity) Then
                    ShowLineError("Please provide valid activity id")
                    Return False
                End If
                _activityLink.UID = activity.UID
                _activityLink.DisplayID = activity.DisplayID
                newInvoiceLine.Activity = _activityLink

                If stopImport = True Then
                    Return False
                End If
                Dim _taxCodelink As TaxCodeLink = TaxCodeLinkOf(GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode))
                If _taxCodelink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodelink
                newInvoiceLines.Add(newInvoiceLine)

                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        ' Hours and rate are zeroed along with the total so the note line adds
                        ' nothing to the bill.
                        Dim noteLine As Object = New TimeBillingInvoiceLine()
                        ' The note as a line of its own
                        noteLine.Type = InvoiceLineType.Header
                        noteLine.Total = 0
                        noteLine.Hours = 0
                        noteLine.Rate = 0
                        noteLine.Description = invoiceItem.mstrSummaryNotesExt(Ctr)
                        newInvoiceLines.Add(noteLine)
                    Next
                End If
            Next

            invoice.Lines = newInvoiceLines

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts one item sale order: each row is a line for an inventory item, and freight is added
    ''' from the first row.
    ''' </summary>
    Private Function InsertItemOrder(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New ItemOrderService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ItemOrder()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            invoice.Date = _invoice.SaleDate
            ' Same year-1 rule as the invoices: no shipping date means the order is promised on
            ' its sale date.
            invoice.PromisedDate = IIf(_invoice.ShippingDate.Year = 1, _invoice.SaleDate, _invoice.ShippingDate)

            Dim myCustomer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = GetApiCustomer(_invoice.CoLastName)
            Dim _customer = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.CustomerLink With {.UID = myCustomer.UID, .URI = myCustomer.URI}
            _customer.Name = _invoice.CoLastName
            invoice.Customer = _customer

            If Not String.IsNullOrEmpty(_invoice.PurchaseNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.PurchaseNumber
            ElseIf Not String.IsNullOrEmpty(_invoice.CustomersNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.CustomersNumber
            End If
            ' Orders use OrderStatus, where the invoices use SaleStatus.
            invoice.Status = OrderStatus.Open
            invoice.IsTaxInclusive = False
            ' Item layouts total ExTaxTotal and IncTaxTotal where the service and professional
            ' layouts total ExTaxAmount and IncTaxAmount.
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxTotal))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxTotal))
            ' Freight comes from the first row only; it is not summed over the rows.
            invoice.Freight = Convert.ToDecimal(_invoice.FreightExTaxAmount)
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo
            _invoice.DeliveryStatus = _invoice.DeliveryStatus.Replace(" ", "")
            invoice.InvoiceDeliveryStatus = ApiGetDeliveryStatus(_invoice.DeliveryStatus)
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of ItemOrderLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ItemOrderLine()
                newInvoiceLine.Type = OrderLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.ShipQuantity = invoiceItem.Quantity
                newInvoiceLine.UnitPrice = invoiceItem.exTaxPrice
                newInvoiceLine.DiscountPercent = invoiceItem.Discount
                ' Worked from quantity, price and discount percent rather than taken from the row:
                ' 3 at 19.99 with 10 off gives 3 × 19.99 × 0.9 = 53.973, posted as 53.97.
                ' Math.Round on a decimal rounds a half to the even cent.
                newInvoiceLine.Total = Math.Round(Convert.ToDecimal(invoiceItem.Quantity * invoiceItem.exTaxPrice * (1 - invoiceItem.Discount / 100)), 2)

                Dim _ItemLink = New ItemLink()
                If stopImport = True Then
                    Return False
                End If
                ' An item number the file does not know stops the order with nothing posted.
                Dim _item As Item = GetMyobItem(invoiceItem.ItemNumber)

                If IsNothing(_item) Then
                    ShowLineError("Please provide valid item number")
                    Return False
                End If

                _ItemLink.[Number] = _item.Number
                _ItemLink.[Name] = _item.Name
                _ItemLink.UID = _item.UID
                newInvoiceLine.Item = _ItemLink

                If stopImport = True Then
                    Return False
                End If
                Dim _taxCodeLink As TaxCodeLink = TaxCodeLinkOf(GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode))
                If _taxCodeLink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodeLink
                ' Set on every line, so freight ends up with the tax code of the last row.
                invoice.FreightTaxCode = _taxCodeLink
                newInvoiceLines.Add(newInvoiceLine)

                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        ' Quantity, price and discount are zeroed as well as the total, so the
                        ' header line carries only its text.
                        Dim noteLine As Object = New ItemOrderLine()
                        ' The note as a line of its own
                        noteLine.Description = invoiceItem.mstrSummaryNotesExt(Ctr)
                        noteLine.Type = OrderLineType.Header
                        noteLine.Total = 0
                        noteLine.ShipQuantity = 0
                        noteLine.UnitPrice = 0
                        noteLine.DiscountPercent = 0
                        newInvoiceLines.Add(noteLine)
                    Next
                End If
            Next

            ' Order documents take their lines as an array; the bills and invoices take the list
            ' itself.
            invoice.Lines = newInvoiceLines.ToArray()

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts one service sale order: account lines as in InsertProfessionalInvoice, plus freight
    ''' from the first row as in InsertItemOrder.
    ''' </summary>
    Private Function InsertServiceOrder(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New ServiceOrderService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ServiceOrder()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            Dim myCustomer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = GetApiCustomer(_invoice.CoLastName)
            Dim _customer = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.CustomerLink With {.UID = myCustomer.UID, .URI = myCustomer.URI}
            _customer.Name = _invoice.CoLastName
            invoice.Customer = _customer

            If Not String.IsNullOrEmpty(_invoice.PurchaseNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.PurchaseNumber
            ElseIf Not String.IsNullOrEmpty(_invoice.CustomersNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.CustomersNumber
            End If

            invoice.Date = _invoice.SaleDate
            invoice.PromisedDate = IIf(_invoice.ShippingDate.Year = 1, _invoice.SaleDate, _invoice.ShippingDate)
            invoice.Status = OrderStatus.Open
            _invoice.DeliveryStatus = _invoice.DeliveryStatus.Replace(" ", "")
            invoice.InvoiceDeliveryStatus = ApiGetDeliveryStatus(_invoice.DeliveryStatus)
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            ' Freight is the first row's ex-tax amount; its tax code is the one set on the lines
            ' below.
            invoice.Freight = Convert.ToDecimal(_invoice.FreightExTaxAmount)
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of ServiceOrderLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ServiceOrderLine()
                newInvoiceLine.Type = OrderLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                If stopImport = True Then
                    Return False
                End If
                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)
                If IsNothing(account) Then
                    ShowLineError("Please provide account number")
                    Return False
                End If
                newInvoiceLine.Account = New AccountLink With {.UID = account.UID}

                If stopImport = True Then
                    Return False
                End If
                Dim _taxCodelink As TaxCodeLink = TaxCodeLinkOf(GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode))
                If _taxCodelink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodelink
                ' Each line overwrites the freight tax code, so the last row's code is the one
                ' kept.
                invoice.FreightTaxCode = _taxCodelink
                newInvoiceLines.Add(newInvoiceLine)

                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        Dim noteLine As Object = New ServiceOrderLine()
                        ' The note as a line of its own
                        noteLine.Type = OrderLineType.Header
                        noteLine.Total = 0
                        noteLine.Description = invoiceItem.mstrSummaryNotesExt(Ctr)
                        newInvoiceLines.Add(noteLine)
                    Next
                End If
            Next

            invoice.Lines = newInvoiceLines.ToArray()

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts one item purchase bill: the supplier found by CoLastName, the header from the first
    ''' row and an item line for each row. It returns False on a stop, an unknown item or tax code,
    ''' or any exception.
    ''' </summary>
    Private Function InsertItemInvoicePurchase(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New ItemBillService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ItemBill()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            ' The supplier card is found by name, as the sales inserters find customers.
            Dim mySupplier As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = GetApiSupplier(_invoice.CoLastName)
            Dim _supplier = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink With {.UID = mySupplier.UID, .URI = mySupplier.URI}
            _supplier.Name = _invoice.CoLastName

            invoice.Supplier = _supplier
            invoice.Date = _invoice.PurchaseDate
            ' Bills are shipped to this business: its name and address from companyInfo, joined by
            ' a line break.
            invoice.ShipToAddress = companyInfo.CompanyName + vbCrLf + companyInfo.Address
            invoice.Status = PurchaseStatus.Open
            invoice.IsTaxInclusive = False
            ' Item bills total ExTaxTotal and IncTaxTotal, like the item order.
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxTotal))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxTotal))
            invoice.Freight = Convert.ToDecimal(_invoice.FreightExTaxAmount)
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo
            ' The purchase number is always sent as the bill number, with no bPutInvoiceNumber
            ' check, and the supplier's own number goes in its separate field.
            invoice.Number = _invoice.PurchaseNumber
            invoice.SupplierInvoiceNumber = _invoice.SuppliersNumber

            Dim newInvoiceLines = New List(Of ItemBillLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ItemBillLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.BillQuantity = invoiceItem.Quantity
                newInvoiceLine.UnitPrice = invoiceItem.exTaxPrice
                newInvoiceLine.DiscountPercent = invoiceItem.Discount
                ' Same sum as an item order line: quantity × price × (1 − discount/100), rounded
                ' to two places.
                newInvoiceLine.Total = Math.Round(Convert.ToDecimal(invoiceItem.Quantity * invoiceItem.exTaxPrice * (1 - invoiceItem.Discount / 100)), 2)

                Dim _ItemLink = New ItemLink()
                If stopImport = True Then
                    Return False
                End If
                Dim _item As Item = GetMyobItem(invoiceItem.ItemNumber)

                If IsNothing(_item) Then
                    ShowLineError("Please provide valid item number")
                    Return False
                End If

                _ItemLink.[Number] = _item.Number
                _ItemLink.[Name] = _item.Name
                _ItemLink.UID = _item.UID
                newInvoiceLine.Item = _ItemLink

                If stopImport = True Then
                    Return False
                End If
                ' Purchase layouts resolve the code through GetApiLoadTaxCodes; a code it does not
                ' find stops the bill.
                Dim _taxCodelink As TaxCodeLink = TaxCodeLinkOf(GetApiLoadTaxCodes(invoiceItem.TaxCode))
                If _taxCodelink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodelink
                ' As in the sales orders, freight takes the tax code of the last row.
                invoice.FreightTaxCode = _taxCodelink
                ' No summary note lines are added on purchase layouts; only the rows themselves
                ' are posted.
                newInvoiceLines.Add(newInvoiceLine)
            Next

            invoice.Lines = newInvoiceLines

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts one professional purchase bill: account lines with a work date each, dated like
    ''' InsertProfessionalInvoice but from the purchase date. No freight is set on this layout.
    ''' </summary>
    Private Function InsertProfessionalInvoicePurchase(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New ProfessionalBillService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ProfessionalBill()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            Dim mySupplier As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = GetApiSupplier(_invoice.CoLastName)
            Dim _supplier = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink With {.UID = mySupplier.UID, .URI = mySupplier.URI}
            _supplier.Name = _invoice.CoLastName

            invoice.Supplier = _supplier
            invoice.Date = _invoice.PurchaseDate
            invoice.ShipToAddress = companyInfo.CompanyName + vbCrLf + companyInfo.Address
            invoice.Status = PurchaseStatus.Open
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo
            invoice.Number = _invoice.PurchaseNumber
            invoice.SupplierInvoiceNumber = _invoice.SuppliersNumber

            Dim newInvoiceLines = New List(Of ProfessionalBillLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ProfessionalBillLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                ' A row without a detail date (year 1) takes the bill's purchase date.
                newInvoiceLine.Date = IIf(invoiceItem.DetailDate.Year = 1, _invoice.PurchaseDate, invoiceItem.DetailDate)
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                If stopImport = True Then
                    Return False
                End If

                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)
                If IsNothing(account) Then
                    ShowLineError("Please provide account number")
                    Return False
                End If
                newInvoiceLine.Account = New AccountLink With {.UID = account.UID}

                If stopImport = True Then
                    Return False
                End If

                ' Unlike the item and service bills, this layout leaves the freight tax code
                ' unset.
                Dim _taxCodelink As TaxCodeLink = TaxCodeLinkOf(GetApiLoadTaxCodes(invoiceItem.TaxCode))
                If _taxCodelink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodelink

                newInvoiceLines.Add(newInvoiceLine)
            Next

            invoice.Lines = newInvoiceLines

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts one service purchase bill: account lines as in the professional bill, plus freight
    ''' from the first row.
    ''' </summary>
    Private Function InsertServiceInvoicePurchase(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New ServiceBillService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ServiceBill()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            Dim mySupplier As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = GetApiSupplier(_invoice.CoLastName)
            Dim _supplier = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink With {.UID = mySupplier.UID, .URI = mySupplier.URI}
            _supplier.Name = _invoice.CoLastName

            invoice.Supplier = _supplier
            invoice.Date = _invoice.PurchaseDate
            invoice.ShipToAddress = companyInfo.CompanyName + vbCrLf + companyInfo.Address
            invoice.Status = PurchaseStatus.Open
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            ' Freight is read from the first row only and takes the last row's tax code below.
            invoice.Freight = Convert.ToDecimal(_invoice.FreightExTaxAmount)
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo
            invoice.Number = _invoice.PurchaseNumber
            invoice.SupplierInvoiceNumber = _invoice.SuppliersNumber

            Dim newInvoiceLines = New List(Of ServiceBillLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ServiceBillLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                If stopImport = True Then
                    Return False
                End If

                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)
                If IsNothing(account) Then
                    ShowLineError("Please provide account number")
                    Return False
                End If
                newInvoiceLine.Account = New AccountLink With {.UID = account.UID}

                If stopImport = True Then
                    Return False
                End If

                Dim _taxCodelink As TaxCodeLink = TaxCodeLinkOf(GetApiLoadTaxCodes(invoiceItem.TaxCode))
                If _taxCodelink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodelink
                invoice.FreightTaxCode = _taxCodelink

                newInvoiceLines.Add(newInvoiceLine)
            Next

            invoice.Lines = newInvoiceLines

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts one miscellaneous purchase order with account lines. Unlike the bills it sets no
    ''' comment and no freight, and its status is an OrderStatus.
    ''' </summary>
    Private Function InsertMiscOrderPurchase(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New MiscellaneousPurchaseOrderService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New MiscellaneousPurchaseOrder()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            Dim mySupplier As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = GetApiSupplier(_invoice.CoLastName)
            Dim _supplier = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink With {.UID = mySupplier.UID, .URI = mySupplier.URI}
            _supplier.Name = _invoice.CoLastName

            invoice.Supplier = _supplier
            invoice.Date = _invoice.PurchaseDate
            invoice.ShipToAddress = companyInfo.CompanyName + vbCrLf + companyInfo.Address
            ' Orders use OrderStatus where bills use PurchaseStatus.
            invoice.Status = OrderStatus.Open
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            invoice.JournalMemo = _invoice.Memo
            invoice.Number = _invoice.PurchaseNumber
            invoice.SupplierInvoiceNumber = _invoice.SuppliersNumber

            Dim newInvoiceLines = New List(Of MiscellaneousPurchaseOrderLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New MiscellaneousPurchaseOrderLine()
                newInvoiceLine.Type = OrderLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                If stopImport = True Then
                    Return False
                End If

                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)
                If IsNothing(account) Then
                    ShowLineError("Please provide account number")
                    Return False
                End If
                newInvoiceLine.Account = New AccountLink With {.UID = account.UID}

                If stopImport = True Then
                    Return False
                End If

                Dim _taxCodelink As TaxCodeLink = TaxCodeLinkOf(GetApiLoadTaxCodes(invoiceItem.TaxCode))
                If _taxCodelink Is Nothing Then
                    ShowLineError("your provided tax code is not valid")
                    Return False
                End If
                newInvoiceLine.TaxCode = _taxCodelink

                newInvoiceLines.Add(newInvoiceLine)
            Next

            ' Order lines go in as an array, as in the sale orders.
            invoice.Lines = newInvoiceLines.ToArray()

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            Return Not String.IsNullOrWhiteSpace(strRetInv)

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates a customer card and returns "success", or the name and the reason it failed. An
    ''' individual's name is split at its first space into first and last name, so GetCustomer finds
    ''' it again as "First Last". The given tax code (GST when blank) is the card's sale and freight code.
    ''' </summary>
    Public Overrides Function AddCustomer(companyName As String, isIndividual As Boolean, addressLine1 As String, addressLine2 As String, addressLine3 As String, addressLine4 As String, city As String, state As String, postalCode As String, country As String, phone1 As String, gstCode As String, eMail As String) As String
        ' Any exception is logged in full and returned as the name and the exception message, so
        ' callers always get text back.
        Try
            Dim card As New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer()
            Dim taxCode As TaxCodeLink = FillCard(card, companyName, isIndividual, addressLine1, addressLine2, addressLine3, addressLine4, city, state, postalCode, country, phone1, gstCode, eMail)
            ' A bad tax code is found before anything is sent, so no card is created.
            If taxCode Is Nothing Then Return companyName & " - your provided tax code is not valid"
            ' One code serves both sales and freight on the new customer card.
            card.SellingDetails = New CustomerSellingDetails With {.TaxCode = taxCode, .FreightTaxCode = taxCode}

            Dim customerService As New CustomerService(myConfiguration, Nothing, myOAuthKeyService)
            Dim newUri As String = customerService.Insert(_companyfile, card, myCredentials, ErrorLevel.WarningsAsErrors)
            ' The insert answers with the new card's URI; a blank answer is reported as not saved.
            Return IIf(String.IsNullOrWhiteSpace(newUri), companyName & " - not saved", "success")
        Catch ex As Exception
            WriteLog(ex.ToString)
            Return companyName & " - " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Creates a supplier card in the same way as AddCustomer; the tax code becomes its buying code.
    ''' </summary>
    Public Overrides Function AddSupplier(companyName As String, isIndividual As Boolean, addressLine1 As String, addressLine2 As String, addressLine3 As String, addressLine4 As String, city As String, state As String, postalCode As String, country As String, phone1 As String, gstCode As String, eMail As String) As String
        ' Same steps and results as AddCustomer, with a SupplierService insert.
        Try
            Dim card As New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier()
            Dim taxCode As TaxCodeLink = FillCard(card, companyName, isIndividual, addressLine1, addressLine2, addressLine3, addressLine4, city, state, postalCode, country, phone1, gstCode, eMail)
            If taxCode Is Nothing Then Return companyName & " - your provided tax code is not valid"
            ' One code serves both purchases and freight on the new supplier card.
            card.BuyingDetails = New SupplierBuyingDetails With {.TaxCode = taxCode, .FreightTaxCode = taxCode}

            Dim supplierService As New SupplierService(myConfiguration, Nothing, myOAuthKeyService)
            Dim newUri As String = supplierService.Insert(_companyfile, card, myCredentials, ErrorLevel.WarningsAsErrors)
            Return IIf(String.IsNullOrWhiteSpace(newUri), companyName & " - not saved", "success")
        Catch ex As Exception
            WriteLog(ex.ToString)
            Return companyName & " - " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Fills the name and the one address of a new card, its street lines joined by line breaks,
    ''' and returns the link of its tax code, or Nothing when the file has no such code.
    ''' </summary>
    Private Function FillCard(card As Contact, companyName As String, isIndividual As Boolean, addressLine1 As String, addressLine2 As String, addressLine3 As String, addressLine4 As String, city As String, state As String, postalCode As String, country As String, phone1 As String, gstCode As String, eMail As String) As TaxCodeLink
        ' Used for both customers and suppliers, as both card types are filled through Contact.
        card.IsIndividual = isIndividual
        If isIndividual Then
            ' "John Smith" gives first name "John" and last name "Smith"; "Ann Marie Lee" gives
            ' "Ann" and "Marie Lee". A name with no space has an empty first name and the whole
            ' name as last name.
            Dim space As Integer = companyName.Trim().IndexOf(" ")
            card.FirstName = IIf(space < 0, String.Empty, companyName.Trim().Substring(0, space + 1).Trim())
            card.LastName = companyName.Trim().Substring(space + 1).Trim()
        Else
            card.CompanyName = companyName
        End If

        ' The first street line is always kept; lines two to four are appended only when not
        ' blank, each after a line break. So "1 Main St", "" and "Unit 4" become "1 Main St" and
        ' "Unit 4" on two lines.
        Dim street As String = addressLine1
        For Each line As String In {addressLine2, addressLine3, addressLine4}
            If Not String.IsNullOrWhiteSpace(line) Then street = street & vbCrLf & line
        Next
        card.Addresses = New List(Of Address) From {New Address With {.Location = 1, .Street = street, .City = city, .State = state, .PostCode = postalCode, .Country = country, .Phone1 = phone1, .Email = eMail}}

        ' A blank code falls back to "GST"; a code the file does not know gives Nothing, which the
        ' callers turn into an error message.
        Return TaxCodeLinkOf(GetTaxCodeAsPerCompanyFile(IIf(String.IsNullOrWhiteSpace(gstCode), "GST", gstCode)))
    End Function

    ''' <summary>The link to a tax code of the file, or Nothing when the file has no such code.</summary>
    Private Function TaxCodeLinkOf(ByVal taxCode As TaxCode) As TaxCodeLink
        If IsNothing(taxCode) Then
            Return Nothing
        End If
        ' Carries the UID, code and URI of the tax code the company file already holds.
        Return New TaxCodeLink With {.UID = taxCode.UID, .Code = taxCode.Code, .URI = taxCode.URI}
    End Function

    ''' <summary>Tells why a line can't be posted: a message box, or the log in a service run.</summary>
    Private Sub ShowLineError(ByVal msg As String)
        ' Service runs write to the log instead, since they have no one to answer a message box.
        If Not isServiceProcess Then
            MessageBox.Show(msg)
        Else
            WriteLog(msg)
        End If
    End Sub

End Class
