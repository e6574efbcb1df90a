Imports System.Net
Imports garroTia.Utils
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory
Imports MYOB.AccountRight.SDK.Contracts.Version2.Purchase
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale
Imports MYOB.AccountRight.SDK.Contracts.Version2.TimeBilling
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Contact
Imports MYOB.AccountRight.SDK.Services.GeneralLedger
Imports MYOB.AccountRight.SDK.Services.Inventory
Imports MYOB.AccountRight.SDK.Services.Purchase
Imports MYOB.AccountRight.SDK.Services.Sale
Imports MYOB.AccountRight.SDK.Services.TimeBilling
Imports Account = MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.account
Imports Activity = MYOB.AccountRight.SDK.Contracts.Version2.TimeBilling.Activity
Imports TaxCode = MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.taxCode

Partial Public Class MyobApi
    Inherits Myob

    ''' <summary>
    ''' VB numbers members after an explicit value by counting on from it, so InProcess is -1,
    ''' Failed is 0 and Succeed is 1. A Shared field starts at 0, which means ps reads as Failed
    ''' until something assigns it.
    ''' </summary>
    Private Enum ProcessStatus
        InProcess = -1
        Failed
        Succeed
    End Enum
    ''' <summary>
    ''' This is shared by every instance. onSaveComplete sets it when an asynchronous insert
    ''' finishes, and OnError when an insert fails.
    ''' </summary>
    Private Shared ps As ProcessStatus
    ''' <summary>
    ''' Holds the URI passed to onSaveComplete. It is per instance, while the status set next to it
    ''' in onSaveComplete is Shared.
    ''' </summary>
    Dim strInsertResult As String = String.Empty
    ''' <summary>
    ''' Chooses the connection path in the constructor. Only MyobType.MyobApiLive takes the cloud
    ''' path.
    ''' </summary>
    Private _myobType As MyobType
    Public ReadOnly MyobLocalApiUrl As String = "http://localhost:8080/accountright"
    Public ReadOnly MyobLiveApiUrl As String = "http://api.myob.com/accountright"
    ''' <summary>
    ''' Both cloud paths pass this key and the secret below to ApiConfiguration: SetCompanyFileCloud
    ''' and the Shared GetCompanyFilesCloud.
    ''' </summary>
    Private Const DeveloperKey As String = "YOUR_DEVELOPER_KEY"
    Private Const DeveloperSecret As String = "YOUR_DEVELOPER_SECRET"
    ''' <summary>
    ''' myConfiguration, myOAuthKeyService and myCredentials are handed to every service this class
    ''' creates. Only SetCompanyFileCloud assigns myOAuthKeyService. For a local file it stays
    ''' Nothing, so the services are built without an OAuth key service.
    ''' </summary>
    Protected myConfiguration As IApiConfiguration
    Protected myOAuthKeyService As IOAuthKeyService
    Protected myCredentials As ICompanyFileCredentials
    Private _oAuthKeyService As IOAuthKeyService
    ''' <summary>
    ''' First company file whose Id matches _companyId. It stays Nothing when no file matches, and
    ''' the constructor then skips loading companyInfo.
    ''' </summary>
    Private _companyfile As CompanyFile
    ''' <summary>
    ''' These six strings hold the constructor arguments unchanged. _apiUrl is read only on the
    ''' local path.
    ''' </summary>
    Private _apiUrl As String = String.Empty
    Private _myobUserId As String = String.Empty
    Private _myobPwd As String = String.Empty
    Private _companyId As String = String.Empty
    Private _fileUserid As String = String.Empty
    Private _filePwd As String = String.Empty
    ''' <summary>
    ''' Filled by the constructor and by each successful CanConnect. InsertMiscInvoicePurchase reads
    ''' CompanyName and Address from it to build the ship-to text, so a failed load there throws
    ''' inside that method's Try.
    ''' </summary>
    Private companyInfo As Global.MYOB.AccountRight.SDK.Contracts.Company


    ''' <summary>
    ''' Reading the company record through CompanyService with the current configuration and
    ''' credentials is the connection test. On success it also refreshes companyInfo.
    ''' </summary>
    Public Overrides Function CanConnect(Optional showMsg As Boolean = True) As Boolean
        Try
            Dim objComRet As Object
            Dim objComService As New CompanyService(myConfiguration, Nothing, myOAuthKeyService)
            objComRet = objComService.[Get](_companyfile, myCredentials)
            companyInfo = objComRet
            Return True
        Catch ex As Exception
            Dim sMessage As String = String.Empty
            Dim inEx = ex.InnerException
            ' Walks the InnerException chain and keeps the innermost message. For ex wrapping A
            ' wrapping B, sMessage ends as B's message. If there is no inner exception, or the
            ' innermost message is blank, the next line falls back to ex.Message.
            While inEx IsNot Nothing
                sMessage = inEx.Message
                inEx = inEx.InnerException
            End While
            If String.IsNullOrWhiteSpace(sMessage) Then sMessage = ex.Message


            ' With showMsg False, or when running as a service, the failure is written to the log
            ' instead of a message box, and the method still returns False.
            If Not isServiceProcess And showMsg Then
                MsgBox("Unable to open MYOB Connection - Main Import Write " & sMessage, MsgBoxStyle.Critical, "garroTia")
            Else
                WriteLog("Unable to open MYOB Connection - Main Import Write - " & sMessage)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a new list on each call, so a caller can change the returned list without affecting
    ''' later calls. The order is fixed: eight entries, sorted alphabetically.
    ''' </summary>
    Public Overrides Function GetComments() As List(Of String)
        Dim comments As New List(Of String)
        comments.Add("Final Sale.")
        comments.Add("Happy Easter!")
        comments.Add("Happy Holidays!")
        comments.Add("Happy New Year!")
        comments.Add("Merry Christmas!")
        comments.Add("Pick up ASAP.")
        comments.Add("Thank you!")
        comments.Add("We appreciate your business.")
        Return comments
    End Function

    ''' <summary>
    ''' SetCompanyFile and SetCompanyFileCloud run outside the Try, so an error from them, such as a
    ''' failed cloud login or an unreachable local API, reaches the caller of New. Only the
    ''' company-info fetch that follows is guarded.
    ''' </summary>
    Public Sub New(ByVal mtype As MyobType, ByVal apiUrl As String, ByVal myobLiveUserid As String, ByVal myobLivePwd As String, ByVal companyId As String, ByVal fileUserid As String, ByVal filePwd As String)
        MyBase.New()
        _myobType = mtype
        _apiUrl = apiUrl
        _myobUserId = myobLiveUserid
        _myobPwd = myobLivePwd
        _companyId = companyId
        _fileUserid = fileUserid
        _filePwd = filePwd

        ' Any other MyobType value uses the local path with the apiUrl argument and no OAuth.
        If _myobType = MyobType.MyobApiLive Then
            SetCompanyFileCloud()
        Else
            SetCompanyFile()
        End If

        ' The empty Catch swallows any error from the company-info fetch and leaves companyInfo
        ' Nothing. CanConnect can be called afterwards to retry and to report the reason.
        Try
            If _companyfile IsNot Nothing Then
                Dim objComRet As Object
                Dim objComService As New CompanyService(myConfiguration, Nothing, myOAuthKeyService)
                objComRet = objComService.[Get](_companyfile, myCredentials)
                companyInfo = objComRet
            End If
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Reads all customers five at a time and follows NextPageLink until it is blank. It also
    ''' rebuilds garrNames so that garrNames(k) holds the name of listOfCustomers(k).
    ''' </summary>
    Public Overrides Function GetCustomers() As List(Of Customer)
        Dim listOfCustomers As New List(Of Customer)
        Dim customerSerice As New CustomerService(myConfiguration, Nothing, myOAuthKeyService)
        Dim pageSize As Integer = 5
        Dim curreentPage As Integer = 1
        Dim nextPage As String = "firstpage"
        Dim totalCustomerCount As Integer = 0
        Dim counter As Integer = 0

        Dim nameCounter As Integer = 0

        While Not String.IsNullOrWhiteSpace(nextPage)
            ' Page n skips 5 * (n - 1) records. Page 1 sends $top=5&$skip=0, and page 3 sends
            ' $top=5&$skip=10.
            Dim currentFilter As String = String.Format("$top={0}&$skip={1}", pageSize, pageSize * (curreentPage - 1))

            Dim currentPagedCustomer As PagedCollection(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) = customerSerice.GetRange(_companyfile, currentFilter, myCredentials)
            ' Convert.ToString turns a Nothing link into an empty string, and that ends the While
            ' loop after the last page.
            nextPage = Convert.ToString(currentPagedCustomer.NextPageLink)
            curreentPage += 1
            totalCustomerCount += currentPagedCustomer.Items.Length

            ReDim Preserve garrNames(totalCustomerCount)
            For i As Integer = 0 To currentPagedCustomer.Items.Length - 1
                Dim _customer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = currentPagedCustomer.Items(i)


                listOfCustomers.Add(Myob.TransformCustomer(_customer))
                ' The name is read back from the transformed customer just added, so it matches
                ' the list entry at the same index.
                garrNames(nameCounter) = listOfCustomers(listOfCustomers.Count - 1).CustomerName
                nameCounter += 1
            Next
        End While
        ReDim Preserve garrNames(totalCustomerCount - 1)
        Return listOfCustomers
    End Function

    ''' <summary>
    ''' Matches either CompanyName or "FirstName LastName". The name is escaped for a query string:
    ''' &amp; becomes %26 and each apostrophe is doubled for the OData string literal, so O'Brien
    ''' &amp; Co is sent as O''Brien %26 Co. Only the first match is used, and Nothing is returned
    ''' when there is none.
    ''' </summary>
    Public Overrides Function GetCustomer(customerName As String) As Customer
        Dim customer As Customer = Nothing
        Dim customerFilter As String = String.Format("$filter=CompanyName eq '{0}' or concat(concat(FirstName, ' '),LastName) eq '{0}'", customerName.Replace("&", "%26").Replace("'", "''"))
        Dim customerService As New CustomerService(myConfiguration, Nothing, myOAuthKeyService)

        Dim customerPagedResult As PagedCollection(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) = customerService.GetRange(_companyfile, customerFilter, myCredentials)
        Dim addresses As List(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Address)
        If customerPagedResult.Count > 0 Then
            Dim c As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = customerPagedResult.Items(0)
            addresses = CType(c.Addresses, List(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Address))
            customer = New Customer()
            ' An individual gets "First Last". Any other customer gets CompanyName.
            customer.CustomerName = IIf(c.IsIndividual, c.FirstName & " " & c.LastName, c.CompanyName)
            If addresses IsNot Nothing AndAlso addresses.Count > 0 Then
                Dim a = addresses(0)
                If a IsNot Nothing Then
                    customer.StreetLine1 = a.Street
                    customer.StreetLine2 = String.Empty
                    customer.StreetLine3 = String.Empty
                    customer.StreetLine4 = String.Empty

                    customer.City = a.City
                    customer.Phone1 = a.Phone1
                    customer.State = a.State
                    customer.Country = a.Country
                    customer.PostCode = a.PostCode
                End If
            End If
        End If
        Return customer
    End Function

    ''' <summary>
    ''' Local connection: company-file credentials, a configuration with only the API address, and
    ''' no OAuth. The Id filter wraps _companyId as an OData guid literal. When nothing matches,
    ''' _companyfile is left as it was.
    ''' </summary>
    Private Sub SetCompanyFile()

        myCredentials = New CompanyFileCredentials(_fileUserid, _filePwd)

        myConfiguration = New ApiConfiguration(_apiUrl)

        Dim filter = "$filter=Id eq guid'" + _companyId + "'"
        ' companyFiles is declared as Object, so .length and (0) are resolved at run time against
        ' the array GetRange returns.
        Dim companyFiles As Object = New CompanyFileService(myConfiguration, Nothing, Nothing).GetRange(filter)

        If (companyFiles.length > 0) Then
            _companyfile = companyFiles(0)
        End If
    End Sub
    ''' <summary>
    ''' Cloud connection. The configuration uses the developer key and secret and a fixed cloud base
    ''' address, so _apiUrl is not used here. The OAuth tokens must be in myOAuthKeyService before
    ''' the company-file query, because that query sends them.
    ''' </summary>
    Private Sub SetCompanyFileCloud()
        myConfiguration = New ApiConfiguration(DeveloperKey, DeveloperSecret, "http://desktop", "https://api.myob.com/accountright", True)
        myOAuthKeyService = New OAuthKeyService()

        ' The key service was just created, so its OAuthResponse is normally empty. In that case
        ' the method logs in with the MYOB user id and password to get an authorization code and
        ' exchanges the code for tokens.
        If myOAuthKeyService.OAuthResponse Is Nothing Then
            Dim oAuthService As Object = New OAuthService(myConfiguration, Nothing)
            myOAuthKeyService.OAuthResponse = oAuthService.GetTokens(OAuthLogin.GetAuthorizationCode(myConfiguration, _myobUserId, _myobPwd))
        End If
        myCredentials = New CompanyFileCredentials(_fileUserid, _filePwd)

        Dim filter = "$filter=Id eq guid'" + _companyId + "'"
        Dim companyFiles As Object = New CompanyFileService(myConfiguration, Nothing, myOAuthKeyService).GetRange(filter)

        If (companyFiles.length > 0) Then
            _companyfile = companyFiles(0)
        End If
    End Sub

    ''' <summary>
    ''' Lists every company file at the given local address, with no filter and no credentials. A
    ''' caller can use it to pick a companyId before constructing the class.
    ''' </summary>
    Public Shared Function GetCompanyFilesLocal(ByVal apiUrl As String) As CompanyFile()
        Dim myConfiguration As IApiConfiguration = New ApiConfiguration(apiUrl)
        Return (New CompanyFileService(myConfiguration, Nothing, Nothing).GetRange())
    End Function

    ''' <summary>
    ''' The apiUrl argument is not read; the cloud base address is fixed. If the synchronous listing
    ''' throws, the method starts an asynchronous GetRange whose result only reaches gotCompanies or
    ''' OnError, and it returns Nothing.
    ''' </summary>
    Public Shared Function GetCompanyFilesCloud(ByVal apiUrl As String, ByVal myobLiveUserId As String, ByVal myobLivePwd As String) As CompanyFile()
        Dim companyFiles As CompanyFile() = Nothing
        Dim cloudFileService As CompanyFileService = Nothing

        Dim myConfiguration As IApiConfiguration = New ApiConfiguration(DeveloperKey, DeveloperSecret, "http://desktop", "https://api.myob.com/accountright", True)
        Dim myOAuthKeyService As New OAuthKeyService()

        Dim bIsErrgotCompanies As Boolean = False
        If myOAuthKeyService.OAuthResponse Is Nothing Then
            Dim oAuthService As Object = New OAuthService(myConfiguration, Nothing)
            myOAuthKeyService.OAuthResponse = oAuthService.GetTokens(OAuthLogin.GetAuthorizationCode(myConfiguration, myobLiveUserId, myobLivePwd))
        End If
        Try
            cloudFileService = New CompanyFileService(myConfiguration, Nothing, myOAuthKeyService)
            companyFiles = cloudFileService.GetRange()
        Catch ex As Exception
            bIsErrgotCompanies = True
            cloudFileService.GetRange(AddressOf gotCompanies, AddressOf OnError)
        End Try

        Return companyFiles
    End Function

    ''' <summary>
    ''' A customer exists when GetCustomer finds a match under the same company-or-full-name filter.
    ''' </summary>
    Public Overrides Function IsExistingCustomer(customerName As String) As Boolean
        Return GetCustomer(customerName) IsNot Nothing
    End Function

    ''' <summary>
    ''' Queries the sale invoice collection for an exact Number match. One or more hits returns
    ''' True.
    ''' </summary>
    Public Overrides Function IsExistingInvoice(invoiceNumber As String) As Boolean
        Dim invoiceFilter As String = String.Format("$filter=Number eq '{0}'", invoiceNumber)
        Dim invoiceService As New InvoiceService(myConfiguration, Nothing, myOAuthKeyService)

        Dim invoices As PagedCollection(Of Invoice) = invoiceService.GetRange(_companyfile, invoiceFilter, myCredentials)
        ' If(invoices.Count, 0) treats a missing Count as zero, so a null result and an empty
        ' result both return False.
        If invoices Is Nothing OrElse If(invoices.Count, 0) = 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Fetches the whole tax code list as a check that the endpoint responds. Any error is logged
    ''' with StackTraceInfo and shown unless running as a service. The return value is an empty
    ''' string in every case.
    ''' </summary>
    Public Function GetTaxCodes() As String
        Try


            Dim taxSVC As New TaxCodeService(myConfiguration, Nothing, Nothing)
            Dim taxCodeCount As Integer = taxSVC.GetRange(_companyfile, "", myCredentials).Items.Length
        Catch ex As Exception
            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)
            If Not isServiceProcess Then
                MsgBox(ex.ToString)
            End If
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' The Boolean result on the last line is converted to the String "True" or "False". A Nothing
    ''' item returns Nothing without any API call.
    ''' </summary>
    Public Overrides Function AddItem(ByVal objItem As garroTia.BusinessObjects.Item) As String
        If objItem Is Nothing Then
            Return Nothing
        End If


        ' The item's own account code is used when it is not blank, otherwise the default code. A
        ' code that matches no account is then retried with the default: for example, an
        ' IncomeAccountCode with no match falls back to DefaultIncomeAccountCode.
        Dim incomAcctCode As String = IIf(String.IsNullOrWhiteSpace(objItem.IncomeAccountCode), objItem.DefaultIncomeAccountCode, objItem.IncomeAccountCode)
        Dim expenseAcctCode As String = IIf(String.IsNullOrWhiteSpace(objItem.ExpenseAccountCode), objItem.DefaultExpenseAccountCode, objItem.ExpenseAccountCode)

        Dim _item As New Item()

        Dim incAccount As Account = GetAccount(incomAcctCode)
        Dim expAccount As Account = GetAccount(expenseAcctCode)

        If incAccount Is Nothing Then
            incAccount = GetAccount(objItem.DefaultIncomeAccountCode)
        End If

        If expAccount Is Nothing Then
            expAccount = GetAccount(objItem.DefaultExpenseAccountCode)
        End If

        _item.Name = objItem.ItemName
        _item.Number = objItem.ItemCode
        ' This part runs outside the Try. If even the default code finds no account, incAccount is
        ' Nothing and reading UID throws to the caller.
        _item.IncomeAccount = New AccountLink With {.UID = incAccount.UID}
        _item.ExpenseAccount = New AccountLink With {.UID = expAccount.UID}

        ' Get the tax codes
        Dim taxCode As TaxCode = GetTaxCodeAsPerCompanyFile("GST")

        ' Populate the selling details of the item
        Dim itemSellingDetails As New ItemSellingDetails()
        ' Buying and selling share the one code from GetTaxCodeAsPerCompanyFile: GST, else S15.
        With itemSellingDetails
            .TaxCode = New TaxCodeLink With {.UID = taxCode.UID}
        End With

        ' Populate the buying details of the item
        Dim itemBuyingDetails As New ItemBuyingDetails()
        ' The buying side starts with a standard cost of 0, an empty unit of measure and no
        ' restocking supplier or alert level.
        With itemBuyingDetails
            .TaxCode = New TaxCodeLink With {.UID = taxCode.UID}
            .StandardCost = 0
            .BuyingUnitOfMeasure = ""
            .RestockingInformation = New RestockingInformation With {.DefaultOrderQuantity = 0, .Supplier = Nothing, .MinimumLevelForRestockingAlert = Nothing, .SupplierItemNumber = Nothing}
        End With

        _item.BuyingDetails = itemBuyingDetails
        _item.SellingDetails = itemSellingDetails

        ' Both flags are set, which matches the income and expense accounts linked above.
        _item.IsBought = True
        _item.IsSold = True

        Dim objService As New ItemService(myConfiguration, Nothing, myOAuthKeyService)
        Dim newUri As String = Nothing

        Try
            ' WarningsAsErrors makes the server reject the insert on warnings as well as on
            ' errors. On success Insert returns the URI of the new item.
            newUri = objService.Insert(_companyfile, _item, myCredentials, ErrorLevel.WarningsAsErrors)
        Catch ex As Exception

            ' The failure is reported through OnError and nothing is sent again. newUri stays
            ' Nothing, so this call returns "False".
            OnError(Nothing, ex)
        End Try

        Return Not String.IsNullOrWhiteSpace(newUri)
    End Function

    ''' <summary>
    ''' Returns Nothing when the item number is blank or matches no item. Otherwise only the name,
    ''' number and account codes are copied.
    ''' </summary>
    Public Overrides Function GetItem(ByVal itemCode As String) As garroTia.BusinessObjects.Item
        Dim item As garroTia.BusinessObjects.Item = Nothing

        Dim myobItem As Item = GetMyobItem(itemCode)

        If myobItem Is Nothing Then
            Return item
        End If

        item = New BusinessObjects.Item()
        item.ItemName = myobItem.Name
        item.ItemCode = myobItem.Number

        ' The expense code is taken only for bought items, and CostOfSalesAccount wins over
        ' ExpenseAccount. A bought item with both accounts gets the cost-of-sales DisplayID; with
        ' neither, the code is left unset.
        If myobItem.IsBought Then
            If myobItem.CostOfSalesAccount IsNot Nothing Then
                item.ExpenseAccountCode = myobItem.CostOfSalesAccount.DisplayID
            Else
                If myobItem.ExpenseAccount IsNot Nothing Then
                    item.ExpenseAccountCode = myobItem.ExpenseAccount.DisplayID
                End If
            End If
        End If

        If myobItem.IsSold Then
            If myobItem.IncomeAccount IsNot Nothing Then
                item.IncomeAccountCode = myobItem.IncomeAccount.DisplayID
            End If
        End If
        Return item
    End Function

    ''' <summary>
    ''' Exact match on Code as given, returning the first hit or Nothing. Unlike
    ''' GetTaxCodeAsPerCompanyFile there is no upper-casing and no GST/S15 fallback.
    ''' </summary>
    Public Function GetTaxCode(taxCode As String) As TaxCode
        Dim taxCodeFilter As String = String.Format("$filter=Code eq '{0}' ", taxCode)
        Dim taxCodeService As New TaxCodeService(myConfiguration, Nothing, myOAuthKeyService)
        Dim taxCodes As PagedCollection(Of TaxCode) = taxCodeService.GetRange(_companyfile, taxCodeFilter, myCredentials)
        Return taxCodes.Items.FirstOrDefault()
    End Function

    ''' <summary>
    ''' The account code is used as given. GetApiAccount differs: it inserts a hyphen first.
    ''' </summary>
    Public Function GetAccount(accountCode As String) As Account
        Dim acctFilter As String = String.Format("$filter=DisplayID eq '{0}' ", accountCode)
        Dim accountService As New AccountService(myConfiguration, Nothing, myOAuthKeyService)
        Dim accounts As PagedCollection(Of Account) = accountService.GetRange(_companyfile, acctFilter, myCredentials)
        Return accounts.Items.FirstOrDefault()
    End Function


    ''' <summary>
    ''' The first row decides the invoice type for the whole list, so all rows are expected to share
    ''' one type. An empty list throws at Item(0). importType 0 selects the sale path and any other
    ''' value the purchase path. A type with no matching Case, including TimeBilling on the purchase
    ''' path, reaches End Function and returns False, the default for Boolean.
    ''' </summary>
    Public Overrides Function AddInvoice(ByVal invoiceList As List(Of intoInvoice), Optional ByVal importType As Integer = 0) As Boolean
        Dim _invoice = New intoInvoice()
        _invoice = invoiceList.Item(0)
        If importType = 0 Then
            Select Case _invoice.InvoiceType
                Case InvoiceType.Miscellaneous
                    Return InsertMiscInvoice(invoiceList)
                Case InvoiceType.Item
                    Return InsertItemInvoice(invoiceList)
                Case InvoiceType.Professional
                    Return InsertProfessionalInvoice(invoiceList)
                Case InvoiceType.Service
                    Return InsertServiceInvoice(invoiceList)
                Case InvoiceType.TimeBilling
                    Return InsertTimeBillingInvoice(invoiceList)
            End Select
        Else
            Select Case _invoice.InvoiceType
                Case InvoiceType.Miscellaneous
                    Return InsertMiscInvoicePurchase(invoiceList)
                Case InvoiceType.Item
                    Return InsertItemInvoicePurchase(invoiceList)
                Case InvoiceType.Professional
                    Return InsertProfessionalInvoicePurchase(invoiceList)
                Case InvoiceType.Service
                    Return InsertServiceInvoicePurchase(invoiceList)
            End Select
        End If

    End Function

    ''' <summary>
    ''' Header values come from the first row, and each row becomes one account-coded line.
    ''' stopImport is checked before the first lookup and again between lookups, so a stop request
    ''' abandons the invoice before anything is posted. A SaleStatus of "O" sends the whole list to
    ''' InsertMiscOrder instead.
    ''' </summary>
    Private Function InsertMiscInvoice(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New MiscellaneousInvoiceService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New MiscellaneousInvoice()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            If _invoice.SaleStatus = "O" Then
                Return InsertMiscOrder(invoiceList)
            End If

            ' The customer is looked up by CoLastName against company name or full name. With no
            ' match myCustomer is Nothing and reading UID throws into the Catch below.
            Dim myCustomer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = GetApiCustomer(_invoice.CoLastName)
            Dim _customer = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.CardLink With {.UID = myCustomer.UID, .URI = myCustomer.URI}
            _customer.Name = _invoice.CoLastName
            invoice.Customer = _customer

            ' PurchaseNumber takes priority over CustomersNumber. When both are empty,
            ' CustomerPurchaseOrderNumber is not set.
            If Not String.IsNullOrEmpty(_invoice.PurchaseNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.PurchaseNumber
            ElseIf Not String.IsNullOrEmpty(_invoice.CustomersNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.CustomersNumber
            End If

            invoice.Date = _invoice.SaleDate
            ' A ShippingDate in year 1 is the default DateTime, meaning no date was given, so the
            ' promised date falls back to the sale date.
            invoice.PromisedDate = IIf(_invoice.ShippingDate.Year = 1, _invoice.SaleDate, _invoice.ShippingDate)
            invoice.Status = SaleStatus.Open
            ' Amounts are sent ex-tax. The header subtotal and total are the sums over the rows.
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            invoice.JournalMemo = _invoice.Memo
            ' The invoice number is sent only when bPutInvoiceNumber is set and MapTo equals
            ' "Invoice Number" ignoring case. Otherwise no Number is sent. The And evaluates MapTo
            ' even when the flag is False.
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of MiscellaneousInvoiceLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New MiscellaneousInvoiceLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                If stopImport = True Then
                    Return False
                End If

                Dim acc As New AccountLink
                ' GetApiAccount inserts a hyphen after the first character, so 41000 is looked up
                ' as 4-1000.
                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)

                ' One row with an unknown account stops the whole invoice. The message is shown or
                ' logged, and nothing is posted for this list.
                If IsNothing(account) Then
                    Dim msg As String = "Please provide account number"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If

                acc.UID = account.UID
                newInvoiceLine.Account = acc

                If stopImport = True Then
                    Return False
                End If

                Dim _taxCodelink = New TaxCodeLink()
                ' GetTaxCodeAsPerCompanyFile upper-cases the code and lets GST and S15 stand in
                ' for each other, so the same input works in company files that use either code.
                Dim _taxCode As TaxCode = GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode)

                If IsNothing(_taxCode) Then
                    Dim msg As String = "your provided tax code is not valid"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If

                _taxCodelink.UID = _taxCode.UID
                _taxCodelink.Code = _taxCode.Code
                _taxCodelink.URI = _taxCode.URI
                newInvoiceLine.TaxCode = _taxCodelink


                newInvoiceLines.Add(newInvoiceLine)


                ' Notes follow the row they belong to. A row with two notes adds one Transaction
                ' line and then two Header lines. Their zero totals leave the header Subtotal and
                ' TotalAmount, which are summed from the rows, unchanged.
                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        Dim noteLine As Object = New MiscellaneousInvoiceLine()
                        ' The note as a line of its own
                        noteLine.Description = invoiceItem.mstrSummaryNotesExt(Ctr)
                        noteLine.Type = InvoiceLineType.Header
                        noteLine.Total = 0
                        newInvoiceLines.Add(noteLine)
                    Next
                End If
            Next

            invoice.Lines = newInvoiceLines

            ' The whole invoice is posted once, after every line is built. A non-blank returned
            ' URI means it was created.
            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            If Not String.IsNullOrWhiteSpace(strRetInv) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            ' Any exception in the Try block lands here, including one thrown by a lookup part-way
            ' through the lines. It is reported through OnError, the invoice built up to that point
            ' is not sent, and this call returns False.
            OnError(Nothing, ex)

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Works like InsertMiscInvoice, but each line points to an inventory item with quantity, unit
    ''' price and discount. The header sums use ExTaxTotal and IncTaxTotal rather than the Amount
    ''' fields. Freight, comment and delivery status come from the first row, and SaleStatus "O"
    ''' diverts to InsertItemOrder.
    ''' </summary>
    Private Function InsertItemInvoice(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New ItemInvoiceService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ItemInvoice()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)
            If _invoice.SaleStatus = "O" Then
                Return InsertItemOrder(invoiceList)
            End If

            invoice.Date = _invoice.SaleDate
            invoice.PromisedDate = IIf(_invoice.ShippingDate.Year = 1, _invoice.SaleDate, _invoice.ShippingDate)

            Dim myCustomer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = GetApiCustomer(_invoice.CoLastName)
            Dim _customer = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.CardLink With {.UID = myCustomer.UID, .URI = myCustomer.URI}
            _customer.Name = _invoice.CoLastName
            invoice.Customer = _customer

            If Not String.IsNullOrEmpty(_invoice.PurchaseNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.PurchaseNumber
            ElseIf Not String.IsNullOrEmpty(_invoice.CustomersNumber) Then
                invoice.CustomerPurchaseOrderNumber = _invoice.CustomersNumber
            End If
            invoice.Status = SaleStatus.Open
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxTotal))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxTotal))
            invoice.Freight = Convert.ToDecimal(_invoice.FreightExTaxAmount)
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo
            ' Spaces are removed before mapping, so "To be Printed" becomes TobePrinted and maps
            ' to Print. The stripped value is written back into the first row object of the
            ' caller's list.
            _invoice.DeliveryStatus = _invoice.DeliveryStatus.Replace(" ", "")
            invoice.InvoiceDeliveryStatus = ApiGetDeliveryStatus(_invoice.DeliveryStatus)
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of ItemInvoiceLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ItemInvoiceLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.ShipQuantity = invoiceItem.Quantity
                newInvoiceLine.UnitPrice = invoiceItem.exTaxPrice
                newInvoiceLine.DiscountPercent = invoiceItem.Discount
                ' The line total is quantity times ex-tax price less DiscountPercent, rounded to 2
                ' places. Math.Round rounds a midpoint to the even digit by default, so 10.125
                ' becomes 10.12 while 10.135 becomes 10.14.
                newInvoiceLine.Total = Math.Round(Convert.ToDecimal(invoiceItem.Quantity * invoiceItem.exTaxPrice * (1 - invoiceItem.Discount / 100)), 2)

                Dim _ItemLink = New ItemLink()
                If stopImport = True Then
                    Return False
                End If
                ' A blank ItemNumber returns Nothing without a query, so it stops the invoice with
                ' the same message as an unknown number.
                Dim _item As Item = GetMyobItem(invoiceItem.ItemNumber)

                If IsNothing(_item) Then
                    Dim msg As String = "Please provide valid item number"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If

                _ItemLink.[Number] = _item.Number
                _ItemLink.[Name] = _item.Name
                _ItemLink.UID = _item.UID
                newInvoiceLine.Item = _ItemLink


                Dim _taxCodeLink = New TaxCodeLink()
                If stopImport = True Then
                    Return False
                End If
                Dim _taxCode As TaxCode = GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode)
                If IsNothing(_taxCode) Then
                    Dim msg As String = "your provided tax code is not valid"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If
                _taxCodeLink.UID = _taxCode.UID
                _taxCodeLink.Code = _taxCode.Code
                _taxCodeLink.URI = _taxCode.URI
                newInvoiceLine.TaxCode = _taxCodeLink
                ' FreightTaxCode is overwritten on every row, so freight takes the tax code of the
                ' last row. With rows coded GST then FRE, freight uses FRE.
                invoice.FreightTaxCode = _taxCodeLink
                newInvoiceLines.Add(newInvoiceLine)
                If stopImport = True Then
                    Return False
                End If

                ' Note lines here also zero ShipQuantity, UnitPrice and DiscountPercent, so they
                ' add nothing to the item totals.
                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        Dim noteLine As Object = New ItemInvoiceLine()
                        ' The note as a line of its own
                        noteLine.Description = invoiceItem.mstrSummaryNotesExt(Ctr)
                        noteLine.Type = InvoiceLineType.Header
                        noteLine.Total = 0
                        noteLine.ShipQuantity = 0
                        noteLine.UnitPrice = 0
                        noteLine.DiscountPercent = 0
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
    ''' Follows the InsertMiscInvoice pattern of account-coded lines. Like the item invoice, it also
    ''' sends freight, comment, delivery status and a freight tax code. SaleStatus "O" diverts to
    ''' InsertServiceOrder.
    ''' </summary>
    Private Function InsertServiceInvoice(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New ServiceInvoiceService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New ServiceInvoice()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)
            If _invoice.SaleStatus = "O" Then
                Return InsertServiceOrder(invoiceList)
            End If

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
            invoice.Freight = Convert.ToDecimal(_invoice.FreightExTaxAmount)
            invoice.Comment = _invoice.Comment
            invoice.JournalMemo = _invoice.Memo

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of ServiceInvoiceLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New ServiceInvoiceLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                Dim acc As New AccountLink
                If stopImport = True Then
                    Return False
                End If
                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)
                If IsNothing(account) Then
                    Dim msg As String = "Please provide account number"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If
                acc.UID = account.UID
                newInvoiceLine.Account = acc

                Dim _taxCodelink = New TaxCodeLink()
                If stopImport = True Then
                    Return False
                End If
                Dim _taxCode As TaxCode = GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode)
                If IsNothing(_taxCode) Then
                    Dim msg As String = "your provided tax code is not valid"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If
                _taxCodelink.UID = _taxCode.UID
                _taxCodelink.Code = _taxCode.Code
                _taxCodelink.URI = _taxCode.URI
                newInvoiceLine.TaxCode = _taxCodelink
                ' As in the item invoice, the last row's tax code ends up on the freight.
                invoice.FreightTaxCode = _taxCodelink
                newInvoiceLines.Add(newInvoiceLine)


                ' Note rows become zero-total Header lines placed directly after their row.
                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        Dim noteLine As Object = New ServiceInvoiceLine()
                        ' The note as a line of its own
                        noteLine.Type = InvoiceLineType.Header
                        noteLine.Total = 0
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
    ''' Reached from InsertMiscInvoice when SaleStatus is "O". It builds the same header and lines,
    ''' but posts a sale order: a CustomerLink, OrderStatus.Open, OrderLineType for transactions and
    ''' a line array.
    ''' </summary>
    Private Function InsertMiscOrder(ByVal invoiceList As List(Of intoInvoice)) As Boolean
        Dim invoiceService As New MiscellaneousOrderService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New MiscellaneousOrder()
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
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            invoice.JournalMemo = _invoice.Memo
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then invoice.Number = _invoice.InvoiceNumber

            Dim newInvoiceLines = New List(Of MiscellaneousOrderLine)
            For Each invoiceItem As intoInvoice In invoiceList
                Dim newInvoiceLine As New MiscellaneousOrderLine()
                newInvoiceLine.Type = OrderLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                Dim acc As New AccountLink
                If stopImport = True Then
                    Return False
                End If
                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)
                If IsNothing(account) Then
                    Dim msg As String = "Please provide account number"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If
                acc.UID = account.UID
                newInvoiceLine.Account = acc


                Dim _taxCodelink = New TaxCodeLink()
                If stopImport = True Then
                    Return False
                End If
                Dim _taxCode As TaxCode = GetTaxCodeAsPerCompanyFile(invoiceItem.TaxCode)
                If IsNothing(_taxCode) Then
                    Dim msg As String = "your provided tax code is not valid"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If
                _taxCodelink.UID = _taxCode.UID
                _taxCodelink.Code = _taxCode.Code
                _taxCodelink.URI = _taxCode.URI
                newInvoiceLine.TaxCode = _taxCodelink

                newInvoiceLines.Add(newInvoiceLine)

                If invoiceItem.mstrSummaryNotesExt IsNot Nothing Then
                    For Ctr = 0 To invoiceItem.mstrSummaryNotesExt.Length - 1
                        Dim noteLine As Object = New MiscellaneousOrderLine()
                        ' The note as a line of its own
                        noteLine.Description = invoiceItem.mstrSummaryNotesExt(Ctr)
                        noteLine.Type = InvoiceLineType.Header
                        noteLine.Total = 0
                        newInvoiceLines.Add(noteLine)
                    Next


                End If
            Next

            ' The order's Lines are assigned as an array built from the list.
            invoice.Lines = newInvoiceLines.ToArray()

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            If Not String.IsNullOrWhiteSpace(strRetInv) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' The code is upper-cased and looked up exactly. If GST or S15 is missing, the other one is
    ''' tried: "gst" in a file that has only S15 returns S15. Any other missing code returns
    ''' Nothing, and a Nothing argument throws at ToUpper.
    ''' </summary>
    Private Function GetTaxCodeAsPerCompanyFile(Optional ByVal taxCode As String = "GST") As TaxCode

        Dim _taxCodeResult As TaxCode = Nothing

        taxCode = taxCode.ToUpper

        _taxCodeResult = GetApiLoadTaxCodes(taxCode)

        If Not _taxCodeResult Is Nothing Then
            Return _taxCodeResult
        End If

        If taxCode = "GST" Then
            _taxCodeResult = GetApiLoadTaxCodes("S15")
        ElseIf taxCode = "S15" Then
            _taxCodeResult = GetApiLoadTaxCodes("GST")
        End If

        Return _taxCodeResult
    End Function

    ''' <summary>
    ''' Same filter and escaping as GetCustomer, but it returns the SDK customer itself, whose UID
    ''' and URI the Insert methods need for the card link.
    ''' </summary>
    Private Function GetApiCustomer(ByVal customerName As String) As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer
        Dim _customer As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer = Nothing

        Dim customerFilter As String = String.Format("$filter=CompanyName eq '{0}' or concat(concat(FirstName, ' '),LastName) eq '{0}'", customerName.Replace("&", "%26").Replace("'", "''"))

        Dim customerService As New CustomerService(myConfiguration, Nothing, myOAuthKeyService)

        Dim customerPagedResult As PagedCollection(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) = customerService.GetRange(_companyfile, customerFilter, myCredentials)

        If customerPagedResult.Count > 0 Then
            _customer = customerPagedResult.Items(0)
        End If
        Return _customer


    End Function

    ''' <summary>
    ''' Exact, case-sensitive match on Code as given, with no fallback. InsertMiscInvoicePurchase
    ''' calls this directly, so bills get no GST/S15 substitution.
    ''' </summary>
    Private Function GetApiLoadTaxCodes(ByVal t_Code As String) As TaxCode
        Dim _taxCode As TaxCode = Nothing

        Dim taxCodeFilter As String = String.Format("$filter=Code eq '{0}' ", t_Code)
        Dim taxCodeService As New TaxCodeService(myConfiguration, Nothing, myOAuthKeyService)
        Dim taxCodePagedResult As PagedCollection(Of TaxCode) = taxCodeService.GetRange(_companyfile, taxCodeFilter, myCredentials)

        If taxCodePagedResult.Count > 0 Then
            _taxCode = taxCodePagedResult.Items(0)
        End If
        Return _taxCode


    End Function

    ''' <summary>
    ''' A hyphen is inserted at index 1 before matching DisplayID, so 12345 becomes 1-2345. An empty
    ''' string throws at Insert because index 1 is beyond its length.
    ''' </summary>
    Private Function GetApiAccount(ByVal accountNumber As String) As Account
        Dim _account As Account = Nothing
        accountNumber = accountNumber.Insert(1, "-")
        Dim acctFilter As String = String.Format("$filter=DisplayID eq '{0}' ", accountNumber)
        Dim accountService As New AccountService(myConfiguration, Nothing, myOAuthKeyService)
        Dim accountsPagedResult As PagedCollection(Of Account) = accountService.GetRange(_companyfile, acctFilter, myCredentials)
        If accountsPagedResult.Count > 0 Then
            _account = accountsPagedResult.Items(0)
        End If
        Return _account


    End Function

    ''' <summary>
    ''' Exact DisplayID match on time billing activities. Returns the first hit or Nothing.
    ''' </summary>
    Private Function GetApiActivity(ByVal activityID As String) As Activity
        Dim _activity As Activity = Nothing

        Dim activityFilter As String = String.Format("$filter=DisplayID eq '{0}' ", activityID)
        Dim activityService As New ActivityService(myConfiguration, Nothing, myOAuthKeyService)
        Dim activityPagedResult As PagedCollection(Of Activity) = activityService.GetRange(_companyfile, activityFilter, myCredentials)
        If activityPagedResult.Count > 0 Then
            _activity = activityPagedResult.Items(0)
        End If
        Return _activity

    End Function
    ''' <summary>
    ''' transactionType is a String compared with the number 2, so VB converts it to a number. "2"
    ''' lists non-header cost-of-sales accounts, and any other number lists non-header income
    ''' accounts. A non-numeric value throws inside the Try, is logged, and yields an empty table.
    ''' </summary>
    Private Function GetApiAccounts(ByVal transactionType As String) As DataTable
        Dim filter As String = ""
        Dim accounts = New List(Of Account)


        Try

            If transactionType = 2 Then
                filter = String.Format("$filter=Classification eq '{0}' and IsHeader eq {1} and Type eq'{2}' &$orderby=Number ", "CostOfSales", "false", "CostOfSales")
            Else
                filter = String.Format("$filter=Classification eq '{0}' and IsHeader eq {1} &$orderby=Number ", "Income", "false")
            End If

            Dim accountService As New AccountService(myConfiguration, Nothing, myOAuthKeyService)
            ' One GetRange call. Only the items of the page it returns are listed; NextPageLink is
            ' not followed as it is in GetCustomers.
            Dim ar As PagedCollection(Of Account) = accountService.GetRange(_companyfile, filter, myCredentials)

            ' Whatever was collected before an error is still turned into a table below, so
            ' callers get an empty or partial table rather than an exception.
            For Each a As Account In ar.Items
                accounts.Add(a)
            Next

        Catch ex As Exception

            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)

        End Try

        Return GetDataTableAccounts(accounts)
    End Function
    ''' <summary>
    ''' The filter is empty and transactionType is not read, so this lists the activities of the
    ''' single page the service returns.
    ''' </summary>
    Private Function GetApiActivities(ByVal transactionType As String) As DataTable
        Dim filter As String = ""
        Dim objAct = New List(Of Activity)


        Try


            Dim activityService As New ActivityService(myConfiguration, Nothing, myOAuthKeyService)
            Dim ar As PagedCollection(Of Activity) = activityService.GetRange(_companyfile, filter, myCredentials)

            For Each a As Activity In ar.Items
                objAct.Add(a)
            Next

        Catch ex As Exception

            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)

        End Try

        Return GetDataTableActivity(objAct)
    End Function
    ''' <summary>
    ''' "2" selects the bought-items filter and any other number the sold-items filter, both ordered
    ''' by name. As in GetApiAccounts, the comparison converts the string to a number.
    ''' </summary>
    Private Function GetApiItems(ByVal transactionType As String) As DataTable
        Dim filter As String = ""
        Dim items = New List(Of Item)

        Try


            If transactionType = 2 Then
                filter = "$IsBought=true $orderby=Name"
            Else

                filter = "$IsSold=True &$orderby=Name"
            End If

            Dim itemService As New ItemService(myConfiguration, Nothing, myOAuthKeyService)
            Dim ar As PagedCollection(Of Item) = itemService.GetRange(_companyfile, filter, myCredentials)

            For Each item As Item In ar.Items
                items.Add(item)
            Next

        Catch ex As Exception

            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)

        End Try

        Return GetDataTableItems(items)
    End Function

    ''' <summary>
    ''' A blank item number returns Nothing without querying. Otherwise the first item with that
    ''' exact Number is returned, or Nothing.
    ''' </summary>
    Private Function GetMyobItem(ByVal itemNum As String) As Item
        Dim myobItem As Item = Nothing

        If String.IsNullOrWhiteSpace(itemNum) Then
            Return myobItem
        End If

        Dim itemFilter As String = String.Format("$filter=Number eq '{0}' ", itemNum)
        Dim itemService As New ItemService(myConfiguration, Nothing, myOAuthKeyService)
        Dim itemsPagedCollection As PagedCollection(Of Item) = itemService.GetRange(_companyfile, itemFilter, myCredentials)
        If itemsPagedCollection.Count > 0 Then
            myobItem = itemsPagedCollection.Items(0)
        End If
        Return myobItem
    End Function

    ''' <summary>
    ''' Matching ignores case and surrounding spaces and accepts either the space-free long form or
    ''' a one-letter code: E for Email, B for PrintAndEmail, A for Nothing and P for Print. Blank or
    ''' unknown input falls to Print, so "e" gives Email and "x" gives Print.
    ''' </summary>
    Public Function ApiGetDeliveryStatus(ByVal val As String) As DocumentAction
        If String.IsNullOrEmpty(val) Then
            val = String.Empty
        End If
        Select Case val.ToUpper().Trim()
            Case "TobeE-mailed".ToUpper(), "E".ToUpper()
                Return DocumentAction.Email
            Case "ToBePrintedandE-mailed".ToUpper(), "B"
                Return DocumentAction.PrintAndEmail
            Case "AlreadyPrintedorSent".ToUpper(), "A"
                Return DocumentAction.[Nothing]
            Case "TobePrinted".ToUpper(), "P"
                Return DocumentAction.Print
            Case Else
                Return DocumentAction.Print
        End Select
    End Function

    ''' <summary>
    ''' The work type is matched ignoring case. Professional, Service and Miscellaneous list
    ''' accounts, Item lists items, and Time Billing lists activities. Any other work type returns
    ''' an empty DataTable with no columns, and so does an error such as a Nothing workType, after
    ''' it is logged.
    ''' </summary>
    Public Overrides Function GetMyobCodes(ByVal transactionType As String, ByVal workType As String) As System.Data.DataTable
        Dim myobCodeDT As DataTable = New DataTable()
        Try


            Dim str_workType As String = workType.ToLower()
            Select Case str_workType

                Case "Professional".ToLower()
                    Return GetApiAccounts(transactionType)
                Case "Service".ToLower()
                    Return GetApiAccounts(transactionType)
                Case "Miscellaneous".ToLower()
                    Return GetApiAccounts(transactionType)
                Case "Item".ToLower()
                    Return GetApiItems(transactionType)
                Case "Time Billing".ToLower()
                    Return GetApiActivities(transactionType)
            End Select

        Catch ex As Exception
            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)

        End Try
        Return myobCodeDT
    End Function

    ''' <summary>
    ''' Two text columns, one row per account in the given order: DisplayID under "Account Number"
    ''' and Name under "Account Name". An error partway leaves the rows added so far.
    ''' </summary>
    Private Function GetDataTableAccounts(ByVal accounts As List(Of Account)) As DataTable
        Dim accountsDT As DataTable = New DataTable()

        Try

            accountsDT.Columns.Add("Account Number")
            accountsDT.Columns.Add("Account Name")
            For Each a As Account In accounts
                Dim dRow As DataRow = accountsDT.NewRow()
                dRow("Account Number") = a.DisplayID
                dRow("Account Name") = a.Name
                accountsDT.Rows.Add(dRow)
            Next

        Catch ex As Exception
            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)
        End Try

        Return accountsDT
    End Function
    ''' <summary>
    ''' Same shape as the accounts table: DisplayID under "Activity ID" and Name under "Activity
    ''' Name".
    ''' </summary>
    Private Function GetDataTableActivity(ByVal activities As List(Of Activity)) As DataTable
        Dim activitiesDT As DataTable = New DataTable()

        Try

            activitiesDT.Columns.Add("Activity ID")
            activitiesDT.Columns.Add("Activity Name")
            For Each a As Activity In activities
                Dim dRow As DataRow = activitiesDT.NewRow()
                dRow("Activity ID") = a.DisplayID
                dRow("Activity Name") = a.Name
                activitiesDT.Rows.Add(dRow)
            Next

        Catch ex As Exception
            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)
        End Try

        Return activitiesDT
    End Function
    ''' <summary>
    ''' Same shape as the accounts table: Number under "Item Number" and Name under "Item Name".
    ''' </summary>
    Private Function GetDataTableItems(ByVal items As List(Of Item)) As DataTable
        Dim itemsDT As DataTable = New DataTable()

        Try

            itemsDT.Columns.Add("Item Number")
            itemsDT.Columns.Add("Item Name")
            For Each item As Item In items
                Dim dRow As DataRow = itemsDT.NewRow()
                dRow("Item Number") = item.Number
                dRow("Item Name") = item.Name
                itemsDT.Rows.Add(dRow)
            Next

        Catch ex As Exception
            Dim msg As String
            msg = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
            WriteLog(msg)
        End Try

        Return itemsDT
    End Function
    ''' <summary>
    ''' Has the status-and-URI shape the SDK uses for asynchronous save callbacks. It records
    ''' success in the Shared ps and the new URI in this instance.
    ''' </summary>
    Private Sub onSaveComplete(ByVal statusCode As HttpStatusCode, ByVal newURI As String)
        ps = ProcessStatus.Succeed
        strInsertResult = newURI
    End Sub

    ''' <summary>
    ''' Joins the company file names, each followed by a newline, so files A and B give "A",
    ''' newline, "B", newline. The text is shown, or logged when running as a service.
    ''' </summary>
    Private Shared Sub gotCompanies(ByVal statusCode As HttpStatusCode, ByVal companies As CompanyFile())
        If Not isServiceProcess Then
            MessageBox.Show(companies.Aggregate(String.Empty, Function(current, item) current + (item.Name + Environment.NewLine)))
        Else
            WriteLog(companies.Aggregate(String.Empty, Function(current, item) current + (item.Name + Environment.NewLine)))
        End If

    End Sub

    ''' <summary>
    ''' Always logs the full exception with StackTraceInfo and sets ps to Failed first, then adds a
    ''' type-specific message. Because ps is Shared, a failure in any instance is visible to all
    ''' instances.
    ''' </summary>
    Protected Shared Sub OnError(ByVal uri As Uri, ByVal ex As Exception)
        Dim _msg As String = ex.ToString & Environment.NewLine & "At Line Number: " & StackTraceInfo(ex)
        WriteLog(_msg)

        Dim msg As String = String.Empty
        ps = ProcessStatus.Failed

        ' Select Case compares the exact runtime Type, so a subclass of any listed exception falls
        ' to Case Else.
        Select Case ex.[GetType]()
            Case GetType(WebException)
                ' This exception indicates unexpected non-JSON
                ' format result from the web server. it can
                ' be formated with FormatMessage function.
                msg = FormatMessage(DirectCast(ex, WebException))
                If Not isServiceProcess Then
                    MessageBox.Show(msg)
                End If
                WriteLog(msg)

            Case GetType(ApiCommunicationException)
                ' The SDK communication exception is reported through its inner exception, cast to
                ' WebException for FormatMessage.
                msg = FormatMessage(DirectCast(ex.InnerException, WebException))
                If Not isServiceProcess Then
                    MessageBox.Show(msg)
                End If
                WriteLog(msg)

            Case GetType(ApiOperationException)
                ' This exception indicates expected error message
                ' from the web server (E.g. validation error)
                ' Since ApiOperationException overrided the ToString
                ' function, you could print it out directly.
                If Not isServiceProcess Then
                    MessageBox.Show(ex.Message)
                End If
                WriteLog(ex.ToString())
            Case Else
                If Not isServiceProcess Then
                    MessageBox.Show(ex.Message)
                End If
                WriteLog(ex.ToString())
        End Select
    End Sub

    ''' <summary>
    ''' Same five-per-page loop as GetCustomers, with garrNames rebuilt the same way.
    ''' TransformSupplier runs twice per supplier: once for the list entry and once for the name.
    ''' </summary>
    Public Overrides Function GetSuppliers() As List(Of Supplier)
        Dim listOfSuppliers As New List(Of Supplier)
        Dim supplierSerice As New SupplierService(myConfiguration, Nothing, myOAuthKeyService)
        Dim pageSize As Integer = 5
        Dim curreentPage As Integer = 1
        Dim nextPage As String = "firstpage"
        Dim totalSupplierCount As Integer = 0
        Dim counter As Integer = 0

        Dim nameCounter As Integer = 0

        While Not String.IsNullOrWhiteSpace(nextPage)
            Dim currentFilter As String = String.Format("$top={0}&$skip={1}", pageSize, pageSize * (curreentPage - 1))

            Dim currentPagedSupplier As PagedCollection(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier) = supplierSerice.GetRange(_companyfile, currentFilter, myCredentials)
            nextPage = Convert.ToString(currentPagedSupplier.NextPageLink)
            curreentPage += 1
            totalSupplierCount += currentPagedSupplier.Items.Length

            ReDim Preserve garrNames(totalSupplierCount)
            For i As Integer = 0 To currentPagedSupplier.Items.Length - 1
                Dim _supplier As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = currentPagedSupplier.Items(i)


                listOfSuppliers.Add(Myob.TransformSupplier(_supplier))
                garrNames(nameCounter) = Myob.TransformSupplier(_supplier).SupplierName
                nameCounter += 1
            Next
        End While
        ReDim Preserve garrNames(totalSupplierCount - 1)

        Return listOfSuppliers
    End Function

    ''' <summary>
    ''' Same lookup as GetCustomer against suppliers. The first match gives SupplierName and
    ''' first-address fields, and no match returns Nothing.
    ''' </summary>
    Public Overrides Function GetSupplier(customerName As String) As Supplier
        Dim supplier As Supplier = Nothing
        Dim supplierFilter As String = String.Format("$filter=CompanyName eq '{0}' or concat(concat(FirstName, ' '),LastName) eq '{0}'", customerName.Replace("&", "%26").Replace("'", "''"))
        Dim supplierService As New SupplierService(myConfiguration, Nothing, myOAuthKeyService)

        Dim supplierPagedResult As PagedCollection(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier) = supplierService.GetRange(_companyfile, supplierFilter, myCredentials)
        Dim addresses As List(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Address)

        If supplierPagedResult.Count > 0 Then
            Dim c As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = supplierPagedResult.Items(0)
            addresses = CType(c.Addresses, List(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Address))
            supplier = New Supplier()
            supplier.SupplierName = IIf(c.IsIndividual, c.FirstName & " " & c.LastName, c.CompanyName)
            If addresses IsNot Nothing AndAlso addresses.Count > 0 Then
                Dim a = addresses(0)
                If a IsNot Nothing Then
                    supplier.StreetLine1 = a.Street
                    supplier.StreetLine2 = String.Empty
                    supplier.StreetLine3 = String.Empty
                    supplier.StreetLine4 = String.Empty

                    supplier.City = a.City
                    supplier.Phone1 = a.Phone1
                    supplier.State = a.State
                    supplier.Country = a.Country
                    supplier.PostCode = a.PostCode
                End If
            End If
        End If

        Return supplier
    End Function

    ''' <summary>
    ''' A supplier exists when GetSupplier finds a match under the company-or-full-name filter.
    ''' </summary>
    Public Overrides Function IsExistingSupplier(supplierName As String) As Boolean
        Return GetSupplier(supplierName) IsNot Nothing
    End Function

    ''' <summary>
    ''' Returns the SDK supplier so InsertMiscInvoicePurchase can build its link from UID and URI.
    ''' Nothing means no supplier matched.
    ''' </summary>
    Private Function GetApiSupplier(ByVal customerName As String) As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier
        Dim _supplier As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = Nothing
        Dim CustFilter As String = String.Format("$filter=CompanyName eq '{0}' or concat(concat(FirstName, ' '),LastName) eq '{0}'", customerName.Replace("&", "%26").Replace("'", "''"))
        Dim _customerService As New SupplierService(myConfiguration, Nothing, myOAuthKeyService)
        Dim customerPagedResult As PagedCollection(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier) = _customerService.GetRange(_companyfile, CustFilter, myCredentials)

        If customerPagedResult.Count > 0 Then
            _supplier = customerPagedResult.Items(0)
        End If
        Return _supplier
    End Function

    ''' <summary>
    ''' Posts a miscellaneous purchase bill. PurchaseStatus "O" diverts to InsertMiscOrderPurchase.
    ''' The header takes PurchaseNumber as the bill number and SuppliersNumber as the supplier's
    ''' invoice number. Unlike the sale paths there are no note lines, and tax codes are matched
    ''' exactly through GetApiLoadTaxCodes.
    ''' </summary>
    Private Function InsertMiscInvoicePurchase(ByVal invoiceList As List(Of intoInvoice)) As Boolean

        Dim invoiceService As New MiscellaneousBillService(myConfiguration, Nothing, myOAuthKeyService)
        Dim invoice As New MiscellaneousBill()
        Try

            If stopImport = True Then
                Return False
            End If

            Dim strRetInv As String = ""
            Dim _invoice As New intoInvoice()
            _invoice = invoiceList.Item(0)

            If _invoice.PurchaseStatus = "O" Then
                Return InsertMiscOrderPurchase(invoiceList)
            End If


            Dim mySupplier As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier = GetApiSupplier(_invoice.CoLastName)
            Dim _supplier = New Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink With {.UID = mySupplier.UID, .URI = mySupplier.URI}
            _supplier.Name = _invoice.CoLastName

            invoice.Supplier = _supplier
            invoice.Date = _invoice.PurchaseDate
            ' The ship-to text is the company name and address from companyInfo, separated by a
            ' carriage return and line feed.
            invoice.ShipToAddress = companyInfo.CompanyName + vbCrLf + companyInfo.Address
            invoice.Status = PurchaseStatus.Open
            invoice.IsTaxInclusive = False
            invoice.Subtotal = invoiceList.Sum(Function(i) Convert.ToDecimal(i.ExTaxAmount))
            invoice.TotalAmount = invoiceList.Sum(Function(i) Convert.ToDecimal(i.IncTaxAmount))
            invoice.JournalMemo = _invoice.Memo
            invoice.Number = _invoice.PurchaseNumber
            invoice.SupplierInvoiceNumber = _invoice.SuppliersNumber

            Dim newInvoiceLines = New List(Of MiscellaneousBillLine)
            ' invoiceItem is declared As Object, so its members are resolved at run time rather
            ' than checked against intoInvoice.
            For Each invoiceItem As Object In invoiceList
                Dim newInvoiceLine As New MiscellaneousBillLine()
                newInvoiceLine.Type = InvoiceLineType.Transaction
                newInvoiceLine.Description = invoiceItem.Description
                newInvoiceLine.Total = invoiceItem.ExTaxAmount

                If stopImport = True Then
                    Return False
                End If

                Dim acc As New AccountLink
                Dim account As Account = GetApiAccount(invoiceItem.AccountNumber)

                If IsNothing(account) Then
                    Dim msg As String = "Please provide account number"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If
                acc.UID = account.UID
                newInvoiceLine.Account = acc

                If stopImport = True Then
                    Return False
                End If

                Dim _taxCodelink = New TaxCodeLink()
                ' No upper-casing and no GST/S15 fallback here: the row's code must match a tax
                ' code exactly.
                Dim _taxCode As TaxCode = GetApiLoadTaxCodes(invoiceItem.TaxCode)

                If IsNothing(_taxCode) Then
                    Dim msg As String = "your provided tax code is not valid"
                    If Not isServiceProcess Then
                        MessageBox.Show(msg)
                    Else
                        WriteLog(msg)
                    End If

                    Return False
                End If
                _taxCodelink.UID = _taxCode.UID
                _taxCodelink.Code = _taxCode.Code
                _taxCodelink.URI = _taxCode.URI
                newInvoiceLine.TaxCode = _taxCodelink

                newInvoiceLines.Add(newInvoiceLine)

            Next

            invoice.Lines = newInvoiceLines

            strRetInv = invoiceService.Insert(_companyfile, invoice, myCredentials, ErrorLevel.WarningsAsErrors)

            If Not String.IsNullOrWhiteSpace(strRetInv) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            OnError(Nothing, ex)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Looks up GST, or S15 if GST is missing, and maps the code found: S15 gives "NZ" and GST
    ''' gives "AUS". A file with neither code makes .Code throw on Nothing. When GST exists the
    ''' result is "AUS" whether or not S15 also exists.
    ''' </summary>
    Public Function GetCountryDb() As String
        Dim country As String = String.Empty
        Dim taxCode As String = GetTaxCodeAsPerCompanyFile().Code

        Select Case taxCode
            Case "S15"
                country = "NZ"
            Case "GST"
                country = "AUS"
        End Select

        Return country
    End Function
End Class
