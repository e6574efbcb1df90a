' Stand-in for the MYOB AccountRight API SDK: the services, reading and writing the local company-file store
' (Store.vb) where the real SDK calls the AccountRight API over HTTP.
Imports System.Net
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory
Imports MYOB.AccountRight.SDK.Contracts.Version2.Purchase
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale
Imports MYOB.AccountRight.SDK.Contracts.Version2.TimeBilling
Imports Newtonsoft.Json.Linq

Namespace MYOB.AccountRight.SDK.Services
    Friend Module SignIn
        ''' <summary>AccountRight Live (a configuration with a client id) needs the tokens from OAuthService.</summary>
        Sub CheckSignedIn(configuration As IApiConfiguration, keyService As IOAuthKeyService)
            If configuration.ClientId IsNot Nothing AndAlso (keyService Is Nothing OrElse keyService.OAuthResponse Is Nothing) Then Throw LocalStore.Failure(HttpStatusCode.Unauthorized, "Unauthorized")
        End Sub
    End Module

    ''' <summary>Reads and inserts one kind of entity, kept under a route such as Contact/Customer.</summary>
    Public MustInherit Class ServiceBase(Of T)
        Protected ReadOnly Configuration As IApiConfiguration
        Protected ReadOnly KeyService As IOAuthKeyService
        Public ReadOnly Route As String
        ' Link property -> route of the entity it points at; inserts check the UID and fill in the rest.
        Private Shared ReadOnly LinkRoutes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Customer", "Contact/Customer"}, {"Supplier", "Contact/Supplier"}, {"Account", "GeneralLedger/Account"},
            {"IncomeAccount", "GeneralLedger/Account"}, {"ExpenseAccount", "GeneralLedger/Account"}, {"CostOfSalesAccount", "GeneralLedger/Account"},
            {"TaxCode", "GeneralLedger/TaxCode"}, {"FreightTaxCode", "GeneralLedger/TaxCode"}, {"Item", "Inventory/Item"}, {"Activity", "TimeBilling/Activity"}}

        Protected Sub New(configuration As IApiConfiguration, keyService As IOAuthKeyService, route As String)
            If configuration Is Nothing Then Throw New ArgumentNullException("configuration")
            Me.Configuration = configuration : Me.KeyService = keyService : Me.Route = route
        End Sub

        Private Function UriOf(companyFile As CompanyFile) As String
            Return Configuration.ApiBaseUrl & "/" & companyFile.Id.ToString() & "/" & Route
        End Function

        Public Function GetRange(companyFile As CompanyFile, queryString As String, credentials As ICompanyFileCredentials) As PagedCollection(Of T)
            CheckSignedIn(Configuration, KeyService)
            LocalStore.OpenCompanyFile(companyFile, credentials)
            Dim count As Long, nextPage As Uri = Nothing
            Dim rows = LocalStore.Query(LocalStore.Load(companyFile.Id, Route), queryString, UriOf(companyFile), count, nextPage)
            Return New PagedCollection(Of T) With {.Items = rows.Select(Function(r) r.ToObject(Of T)(LocalStore.Serializer)).ToArray(), .Count = count, .NextPageLink = nextPage}
        End Function

        ''' <summary>Stores the entity under a new UID and returns its URI; a rejected entity throws ApiOperationException.</summary>
        Public Function Insert(companyFile As CompanyFile, entity As T, credentials As ICompanyFileCredentials, Optional errorLevel As ErrorLevel = ErrorLevel.IgnoreWarnings) As String
            CheckSignedIn(Configuration, KeyService)
            LocalStore.OpenCompanyFile(companyFile, credentials)
            Dim row = JObject.FromObject(entity, LocalStore.Serializer)
            For Each party In {"Customer", "Supplier"}
                If row.Property(party) IsNot Nothing AndAlso row(party).Type = JTokenType.Null Then Throw New ApiOperationException(party & " is required")
            Next
            If Route.StartsWith("Contact/") AndAlso String.IsNullOrWhiteSpace(CStr(row("CompanyName"))) AndAlso String.IsNullOrWhiteSpace(CStr(row("LastName"))) Then Throw New ApiOperationException("The card needs a name")
            For Each link In row.Descendants().OfType(Of JProperty)().Where(Function(p) LinkRoutes.ContainsKey(p.Name) AndAlso TypeOf p.Value Is JObject).ToList()
                Dim uid = CStr(link.Value("UID"))
                Dim target = LocalStore.Load(companyFile.Id, LinkRoutes(link.Name)).FirstOrDefault(Function(r) String.Equals(CStr(r("UID")), uid, StringComparison.OrdinalIgnoreCase))
                If target Is Nothing Then Throw New ApiOperationException(link.Name & " " & uid & " does not exist in the company file")
                For Each field In {"URI", "DisplayID", "Name", "Code", "Number"}
                    If CType(link.Value, JObject).Property(field) IsNot Nothing AndAlso target.Property(field) IsNot Nothing Then link.Value(field) = target(field)
                Next
            Next
            If (Route.StartsWith("Sale/") OrElse Route.StartsWith("Purchase/")) AndAlso String.IsNullOrEmpty(CStr(row("Number"))) Then
                Dim family = String.Join("/", Route.Split("/"c).Take(2))
                Dim last = LocalStore.Load(companyFile.Id, family).Select(Function(r) If(Long.TryParse(CStr(r("Number")), Nothing), CLng(CStr(r("Number"))), 0L)).DefaultIfEmpty(0L).Max()
                row("Number") = (last + 1).ToString("D8")
            End If
            Dim newUid = Guid.NewGuid()
            row("UID") = newUid.ToString()
            row("URI") = UriOf(companyFile) & "/" & newUid.ToString()
            LocalStore.Add(companyFile.Id, Route, row)
            Return CStr(row("URI"))
        End Function

        ''' <summary>The callback form: onComplete gets the new URI, onError the failure; both run before Insert returns.</summary>
        Public Sub Insert(companyFile As CompanyFile, entity As T, credentials As ICompanyFileCredentials, onComplete As Action(Of HttpStatusCode, String), onError As Action(Of Uri, Exception), Optional errorLevel As ErrorLevel = ErrorLevel.IgnoreWarnings)
            Dim location As String
            Try
                location = Insert(companyFile, entity, credentials, errorLevel)
            Catch ex As Exception
                If onError IsNot Nothing Then onError(New Uri(Configuration.ApiBaseUrl & "/" & Route), ex)
                Return
            End Try
            If onComplete IsNot Nothing Then onComplete(HttpStatusCode.Created, location)
        End Sub
    End Class

    Public Class CompanyFileService
        Private ReadOnly configuration As IApiConfiguration, keyService As IOAuthKeyService
        ''' <summary>
        ''' webRequestFactory is ignored here and in every service constructor below, because this
        ''' stub reads and writes the local store and sends no HTTP requests; the real SDK services
        ''' create their web requests through this factory.
        ''' </summary>
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            Me.configuration = configuration : Me.keyService = keyService
        End Sub

        Public Function GetRange() As CompanyFile()
            Return GetRange(String.Empty)
        End Function

        Public Function GetRange(queryString As String) As CompanyFile()
            CheckSignedIn(configuration, keyService)
            Dim count As Long, nextPage As Uri = Nothing
            Return LocalStore.Query(LocalStore.CompanyFiles(), queryString, configuration.ApiBaseUrl, count, nextPage).Select(
                Function(r)
                    Dim cf = r.ToObject(Of CompanyFile)(LocalStore.Serializer)
                    cf.Uri = New Uri(configuration.ApiBaseUrl & "/" & cf.Id.ToString())
                    Return cf
                End Function).ToArray()
        End Function

        Public Sub GetRange(onComplete As Action(Of HttpStatusCode, CompanyFile()), onError As Action(Of Uri, Exception))
            Dim files As CompanyFile()
            Try
                files = GetRange()
            Catch ex As Exception
                If onError IsNot Nothing Then onError(New Uri(configuration.ApiBaseUrl), ex)
                Return
            End Try
            If onComplete IsNot Nothing Then onComplete(HttpStatusCode.OK, files)
        End Sub
    End Class

    Public Class CompanyService
        Private ReadOnly configuration As IApiConfiguration, keyService As IOAuthKeyService
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            Me.configuration = configuration : Me.keyService = keyService
        End Sub

        ''' <summary>The company details; fails when the file is unknown or the file user and password do not match.</summary>
        Public Function [Get](companyFile As CompanyFile, credentials As ICompanyFileCredentials) As Global.MYOB.AccountRight.SDK.Contracts.Company
            CheckSignedIn(configuration, keyService)
            Return LocalStore.OpenCompanyFile(companyFile, credentials)("Company").ToObject(Of Global.MYOB.AccountRight.SDK.Contracts.Company)()
        End Function
    End Class

    ''' <summary>Sign-in service of AccountRight Live; here any non-empty authorisation code is exchanged for local tokens.</summary>
    Public Class OAuthService
        ''' <summary>
        ''' The constructor ignores the configuration, so the client id, client secret and redirect
        ''' address are never used. The real OAuthService uses them to exchange the authorisation
        ''' code with the AccountRight Live sign-in server.
        ''' </summary>
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing)
        End Sub

        Public Function GetTokens(code As String) As OAuthTokens
            If String.IsNullOrWhiteSpace(code) Then Throw LocalStore.Failure(HttpStatusCode.BadRequest, "Bad Request")
            ' Each call returns new random GUID strings as the access and refresh tokens, with a
            ' fixed ExpiresIn of 1200 and the local clock as ReceivedTime. The real service
            ' returns tokens issued by the sign-in server.
            Return New OAuthTokens With {.AccessToken = Guid.NewGuid().ToString("N"), .RefreshToken = Guid.NewGuid().ToString("N"), .ExpiresIn = 1200, .ReceivedTime = DateTime.Now}
        End Function
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.Contact
    Public Class CustomerService
        Inherits ServiceBase(Of Customer)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Contact/Customer")
        End Sub
    End Class

    Public Class SupplierService
        Inherits ServiceBase(Of Supplier)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Contact/Supplier")
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.GeneralLedger
    Public Class AccountService
        Inherits ServiceBase(Of Account)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "GeneralLedger/Account")
        End Sub
    End Class

    Public Class TaxCodeService
        Inherits ServiceBase(Of TaxCode)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "GeneralLedger/TaxCode")
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.Inventory
    Public Class ItemService
        Inherits ServiceBase(Of Item)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Inventory/Item")
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.TimeBilling
    Public Class ActivityService
        Inherits ServiceBase(Of Activity)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "TimeBilling/Activity")
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.Sale
    Public Class InvoiceService
        Inherits ServiceBase(Of Invoice)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Invoice")
        End Sub
    End Class

    Public Class ItemInvoiceService
        Inherits ServiceBase(Of ItemInvoice)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Invoice/Item")
        End Sub
    End Class

    Public Class ServiceInvoiceService
        Inherits ServiceBase(Of ServiceInvoice)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Invoice/Service")
        End Sub
    End Class

    Public Class ProfessionalInvoiceService
        Inherits ServiceBase(Of ProfessionalInvoice)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Invoice/Professional")
        End Sub
    End Class

    Public Class TimeBillingInvoiceService
        Inherits ServiceBase(Of TimeBillingInvoice)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Invoice/TimeBilling")
        End Sub
    End Class

    Public Class MiscellaneousInvoiceService
        Inherits ServiceBase(Of MiscellaneousInvoice)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Invoice/Miscellaneous")
        End Sub
    End Class

    Public Class ItemOrderService
        Inherits ServiceBase(Of ItemOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Order/Item")
        End Sub
    End Class

    Public Class ServiceOrderService
        Inherits ServiceBase(Of ServiceOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Order/Service")
        End Sub
    End Class

    Public Class MiscellaneousOrderService
        Inherits ServiceBase(Of MiscellaneousOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Sale/Order/Miscellaneous")
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.Purchase
    Public Class ItemBillService
        Inherits ServiceBase(Of ItemBill)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Purchase/Bill/Item")
        End Sub
    End Class

    Public Class ServiceBillService
        Inherits ServiceBase(Of ServiceBill)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Purchase/Bill/Service")
        End Sub
    End Class

    Public Class ProfessionalBillService
        Inherits ServiceBase(Of ProfessionalBill)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Purchase/Bill/Professional")
        End Sub
    End Class

    Public Class MiscellaneousBillService
        Inherits ServiceBase(Of MiscellaneousBill)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Purchase/Bill/Miscellaneous")
        End Sub
    End Class

    Public Class MiscellaneousPurchaseOrderService
        Inherits ServiceBase(Of MiscellaneousPurchaseOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webRequestFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Purchase/Order/Miscellaneous")
        End Sub
    End Class
End Namespace
