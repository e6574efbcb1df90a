Imports garroTia.BusinessObjects

''' <summary>
''' What the importers need from MYOB, whichever way it is reached: the ODBC driver (MyobOdbc)
''' or the AccountRight API (MyobApi). GetMyobInstance picks the one the MYOB settings name.
''' </summary>
Public MustInherit Class Myob

    ''' <summary>
    ''' Each member is implemented once for the ODBC driver and once for the AccountRight API, so a
    ''' change to a signature must be made in both MyobOdbc and MyobApi. Callers hold a Myob from
    ''' GetMyobInstance and never name the concrete class.
    ''' </summary>
    Public MustOverride Function CanConnect(Optional showMsg As Boolean = True) As Boolean
    Public MustOverride Function GetComments() As List(Of String)
    Public MustOverride Function IsExistingCustomer(customerName As String) As Boolean
    Public MustOverride Function AddInvoice(invoiceList As List(Of intoInvoice), Optional importType As Integer = 0) As Boolean
    Public MustOverride Function IsExistingInvoice(invoiceNumber As String) As Boolean
    Public MustOverride Function GetCustomers() As List(Of Customer)
    Public MustOverride Function GetCustomer(customerName As String) As Customer
    Public MustOverride Function GetItem(itemCode As String) As Item
    Public MustOverride Function AddItem(item As Item) As String
    Public MustOverride Function GetMyobCodes(transactionType As String, workType As String) As DataTable
    Public MustOverride Function GetSuppliers() As List(Of Supplier)
    Public MustOverride Function GetSupplier(supplierName As String) As Supplier
    Public MustOverride Function IsExistingSupplier(supplierName As String) As Boolean
    ''' <summary>
    ''' MyobApi answers "success" or the company name joined to the reason it failed; callers test
    ''' the text rather than a flag.
    ''' </summary>
    Public MustOverride Function AddCustomer(companyName As String, isIndividual As Boolean, addressLine1 As String, addressLine2 As String, addressLine3 As String, addressLine4 As String, city As String, state As String, postalCode As String, country As String, phone1 As String, gstCode As String, eMail As String) As String
    Public MustOverride Function AddSupplier(companyName As String, isIndividual As Boolean, addressLine1 As String, addressLine2 As String, addressLine3 As String, addressLine4 As String, city As String, state As String, postalCode As String, country As String, phone1 As String, gstCode As String, eMail As String) As String

    ''' <summary>
    ''' Runs a query on the company file; only the ODBC driver can, so the API answers Nothing.
    ''' </summary>
    Public Overridable Function GetDataTableByQuery(query As String) As DataTable
        Return Nothing
    End Function

    ''' <summary>
    ''' Only MyobOdbc goes to the ODBC driver; every other MyobType value builds a MyobApi and
    ''' passes the type on, so the API class tells its own variants apart. The global settings are
    ''' read at each call and each call makes a new instance, so a settings change is seen on the
    ''' next call.
    ''' </summary>
    Public Shared Function GetMyobInstance(myobType As MyobType) As Myob
        If myobType = MyobType.MyobOdbc Then
            Return New MyobOdbc(gstrDatabase, gstrUser, gstrPassword, gstrExe, gstrVersionDB)
        End If
        Return New MyobApi(myobType, gstrMyobApiUrl, gstrMyobLiveUserId, gstrMyobLivePassword, gstrMyobApiCompanyId, gstrMyobFileUserId, gstrMyobFilePassword)
    End Function

    ''' <summary>
    ''' Individuals are named "First Last" and companies by company name, matching how FillCard in
    ''' MyobApiInserts.vb splits the name when it creates a card.
    ''' </summary>
    Public Shared Function TransformCustomer(card As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) As Customer
        Dim customer As New Customer
        customer.CustomerName = IIf(card.IsIndividual, card.FirstName & " " & card.LastName, card.CompanyName)
        customer.IsIndividual = card.IsIndividual
        ' Only the first address is read, and its Street is copied whole, so the line breaks
        ' FillCard puts between street lines all land in StreetLine1. A card with no addresses
        ' keeps every address field unset.
        Dim a = FirstAddress(card.Addresses)
        If a IsNot Nothing Then
            customer.StreetLine1 = a.Street
            customer.City = a.City
            customer.State = a.State
            customer.PostCode = a.PostCode
            customer.Country = a.Country
            customer.Phone1 = a.Phone1
            customer.Email = a.Email
        End If
        Return customer
    End Function

    Public Shared Function TransformSupplier(card As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier) As Supplier
        Dim supplier As New Supplier
        supplier.SupplierName = IIf(card.IsIndividual, card.FirstName & " " & card.LastName, card.CompanyName)
        supplier.IsIndividual = card.IsIndividual
        Dim a = FirstAddress(card.Addresses)
        If a IsNot Nothing Then
            supplier.StreetLine1 = a.Street
            supplier.City = a.City
            supplier.State = a.State
            supplier.PostCode = a.PostCode
            supplier.Country = a.Country
            supplier.Phone1 = a.Phone1
            supplier.Email = a.Email
        End If
        Return supplier
    End Function

    ''' <summary>
    ''' Returns Nothing both for a card whose address list is Nothing and for an empty list, so
    ''' callers need one check only.
    ''' </summary>
    Private Shared Function FirstAddress(addresses As IEnumerable(Of Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Address)) As Global.MYOB.AccountRight.SDK.Contracts.Version2.Contact.Address
        If addresses Is Nothing Then Return Nothing
        Return addresses.FirstOrDefault()
    End Function

End Class
