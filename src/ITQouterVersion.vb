''' <summary>
''' The names one IT Quoter database version uses: the stored procedures FormITQuoter runs and the
''' columns it reads from their results. V6.0+ renamed the order procedures; the columns are the
''' same in both versions.
''' </summary>
Public Class ITQouterVersion

    Public SalesMasterSPName As String = "dbo.proc_FetchITQuoterSalesOrders"
    Public SalesDetailSPName As String = "dbo.proc_FetchITQuoterSalesOrderLines"
    Public SalesUpdateSPName As String = "dbo.proc_UpdateITQuoterSalesOrder"
    Public PurchaseMasterSPName As String = "dbo.proc_FetchITQuoterPurchaseOrders"
    Public PurchaseDetailSPName As String = "dbo.proc_FetchITQuoterPurchaseOrderLines"
    Public PurchaseUpdateSPName As String = "dbo.proc_UpdateITQuoterPurchaseOrder"

    ' Sales order (master) columns
    Public ReadOnly custorderid As String = "custorderid"
    Public ReadOnly quoteid As String = "quoteid"
    Public ReadOnly customerporef As String = "customerporef"
    Public ReadOnly accountname As String = "accountname"
    Public ReadOnly billing_contact As String = "billing_contact"
    Public ReadOnly firstname As String = "firstname"
    Public ReadOnly lastname As String = "lastname"
    Public ReadOnly total_sellex As String = "total_sellex"
    Public ReadOnly total_sellinc As String = "total_sellinc"
    Public ReadOnly sale_tax_rate As String = "sale_tax_rate"

    ' Purchase order (master) columns
    Public ReadOnly suporderid As String = "suporderid"
    Public ReadOnly supplierid As String = "supplierid"
    Public ReadOnly suppliername As String = "suppliername"
    Public ReadOnly supplierrefid As String = "supplierrefid"
    Public ReadOnly branchname As String = "branchname"
    Public ReadOnly total_buyex As String = "total_buyex"
    Public ReadOnly total_buyinc As String = "total_buyinc"
    Public ReadOnly purchase_tax_rate As String = "purchase_tax_rate"

    ' Columns of both masters
    Public ReadOnly createddatetime As String = "createddatetime"
    Public ReadOnly closeddatetime As String = "closeddatetime"
    Public ReadOnly freightcharge As String = "freightcharge"
    Public ReadOnly freightchargeinc As String = "freightchargeinc"

    ' Order line (detail) columns
    Public ReadOnly productcode As String = "productcode"
    Public ReadOnly productname As String = "productname"
    Public ReadOnly qty As String = "qty"
    Public ReadOnly sellex As String = "sellex"
    Public ReadOnly sellinc As String = "sellinc"
    Public ReadOnly buyex As String = "buyex"
    Public ReadOnly buyinc As String = "buyinc"
    Public ReadOnly glcode_income As String = "glcode_income"
    Public ReadOnly glcode_costofsales As String = "glcode_costofsales"
    Public ReadOnly glcode_description As String = "glcode_description"

    ''' <summary>The names for a version as ITConfig.xml stores it ("V5.4+", "V6.0+"); any other value is V5.4+.</summary>
    Public Shared Function GetITQouterVersionInstance(ByVal version As String) As ITQouterVersion
        Dim v As New ITQouterVersion()
        If version = "V6.0+" Then
            v.SalesMasterSPName = "dbo.proc_FetchITQuoterSalesOrders_V6"
            v.SalesDetailSPName = "dbo.proc_FetchITQuoterSalesOrderLines_V6"
            v.SalesUpdateSPName = "dbo.proc_UpdateITQuoterSalesOrder_V6"
            v.PurchaseMasterSPName = "dbo.proc_FetchITQuoterPurchaseOrders_V6"
            v.PurchaseDetailSPName = "dbo.proc_FetchITQuoterPurchaseOrderLines_V6"
            v.PurchaseUpdateSPName = "dbo.proc_UpdateITQuoterPurchaseOrder_V6"
        End If
        Return v
    End Function

End Class
