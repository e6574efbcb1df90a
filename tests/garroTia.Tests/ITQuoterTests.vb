Imports System.Data.SqlClient
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The IT Quoter database stand-in (stubs/ITQuoterServer) on a free 127.0.0.1 port, with its
''' sample data; killed when the tests are done.
''' </summary>
Public Class ITQuoterServerFixture
    Implements IDisposable

    ''' <summary>
    ''' Port 0 makes the system pick a free port. The listener is stopped at once so the server can
    ''' bind that port.
    ''' </summary>
    Public ReadOnly Port As Integer
    Private server As Process

    Public Sub New()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Restart()
    End Sub

    ''' <summary>Starts the server anew: its processed marks live in memory, so every order is open again.</summary>
    Public Sub Restart()
        Dispose()
        Dim exe = Path.Combine(RepoRoot(), "stubs", "ITQuoterServer", "bin", "Release", "net48", "ITQuoterServer.exe")
        ' The server is run through mono, with the quoted executable path and the port as
        ' arguments.
        server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1}", exe, Port)) With {.UseShellExecute = False, .RedirectStandardInput = True})
        ' This polls up to 100 times, 100 ms apart, until a TCP connect succeeds, so the tests
        ' start after the server is listening.
        For i = 1 To 100
            Try
                Dim c As New TcpClient("127.0.0.1", Port)
                c.Close()
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' Pools are cleared so connections pooled for a killed server process are not reused.
        SqlConnection.ClearAllPools()
    End Sub

    ''' <summary>
    ''' The HasExited check lets Restart call Dispose before any server exists or after the server
    ''' has stopped.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If server IsNot Nothing AndAlso Not server.HasExited Then
            server.Kill()
            server.WaitForExit()
        End If
    End Sub
End Class

''' <summary>
''' As a class fixture, one server serves every test here. Tests that import call srv.Restart,
''' because the server keeps its processed marks in memory.
''' </summary>
Public Class ITQuoterTests
    Implements IClassFixture(Of ITQuoterServerFixture)

    Private ReadOnly srv As ITQuoterServerFixture

    Public Sub New(fixture As ITQuoterServerFixture)
        srv = fixture
    End Sub

    <Fact>
    Public Sub ConfigurationSavesWithTheServerAndLoadsTheCodesBack()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
                   Click(main, "ITQuoteToolStripMenuItem")
                   Dim cfg = Global.garroTia.My.MyProject.Forms.FormConfigITQuoter
                   ' Port 1 has no server, so Save Only reports an invalid connection and writes
                   ' no ITConfig file.
                   cfg.txtITServer.Text = "127.0.0.1,1"
                   cfg.txtITDB.Text = "ITQuoter"
                   cfg.txtITUser.Text = "sa"
                   ' cmdAdd and cmdPurchase each add a grid row; the code cells are then set in
                   ' row 0.
                   Click(cfg, "cmdAdd")
                   Click(cfg, "cmdPurchase")
                   cfg.dgITAllocation.Rows(0).Cells(0).Value = "Hardware Sales"
                   cfg.dgITAllocationPurchase.Rows(0).Cells(0).Value = "HARDWARE"
                   Click(cfg, "cmdSaveOnly")
                   Assert.Equal("SQL Server Connection not valid for IT Quoter", Messages.Last())
                   Assert.False(File.Exists(ITConfigFileName))

                   cfg.txtITServer.Text = "127.0.0.1," & srv.Port
                   Click(cfg, "btnITSave")
                   Assert.Equal("IT Quoter configuration saved successfully", Messages.Last())
                   Assert.True(File.Exists(ITAllocationFileName) AndAlso File.Exists(ITAllocationPurchaseFileName))

                   ' Reopening the screen reloads the saved server and codes, and fills the code,
                   ' comment and account lists from the server's sample data.
                   Click(main, "ITQuoteToolStripMenuItem")
                   cfg = Global.garroTia.My.MyProject.Forms.FormConfigITQuoter
                   Assert.Equal("127.0.0.1," & srv.Port, cfg.txtITServer.Text)
                   Assert.Equal({"Hardware Sales", "Software Sales", "Services Income", "Freight Income"}, cfg.ITQuoterCode.Items.Cast(Of String))
                   Assert.Equal({"HARDWARE", "SOFTWARE", "SERVICES"}, cfg.DataGridViewTextBoxColumn1.Items.Cast(Of String))
                   Assert.Equal("Hardware Sales", cfg.dgITAllocation.Rows(0).Cells(0).Value)
                   Assert.Contains("Thank you for your business.", cfg.cboComments.Items.Cast(Of String))
                   Assert.Contains("41100 - Sales - Hardware", CType(cfg.cmbDefaultIncomeAccount.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Account Name"))))
                   cfg.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RefreshListsTheOpenSalesAndPurchaseOrders()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   Configure("GLMapping", "Quote ID")
                   Dim f = OpenImport("Sales")
                   ' Order 1003 and PO-2002 are listed as open, while 1000 and PO-2000 are not.
                   Assert.Contains("1003", Listed(f, "custorderid"))
                   Assert.DoesNotContain("1000", Listed(f, "custorderid"))
                   Assert.Contains("Coral Cafe", Listed(f, "accountname"))
                   ' Changing cboImportType relists the grid for purchases with no second Refresh
                   ' click.
                   f.cboImportType.Text = "Purchases"
                   Assert.Contains("PO-2002", Listed(f, "suporderid"))
                   Assert.DoesNotContain("PO-2000", Listed(f, "suporderid"))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportOfTwoSalesOrdersPostsTwoInvoicesWithTheirLinesAndReportsThem()
        ' Restart reopens every order, so 1001 and 1002 can be imported again.
        srv.Restart()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   Configure("GLMapping", "Quote ID")
                   Dim f = OpenImport("Sales")
                   Import(f, "custorderid", "1001", "1002")
                   ' Both orders have customers unknown to MYOB. Each prompt takes one of the Yes
                   ' answers that Import queues.
                   Assert.Equal(2, Messages.Where(Function(m) m.Contains("does not exist in MYOB")).Count())
                   Assert.Equal({"BD-2024-013 MON-P2723 Bayside Dental Group I", "BD-2024-013 SVC-INSTALL Bayside Dental Group I", "PO-ACME-81 NB-LAT5440 Acme Engineering Pty Ltd I", "PO-ACME-81 SW-M365-BP Acme Engineering Pty Ltd I"},
                                Posted("select CustomersNumber, ItemNumber, CoLastName, SaleStatus from Import_Item_Sales order by CustomersNumber, ItemNumber"))
                   Assert.NotNull(Myob.GetMyobInstance(gMyobType).GetItem("SVC-INSTALL"))
                   ' After the import only 1003 is still open.
                   Assert.Equal({"1003"}, Listed(f, "custorderid"))
                   f.Close()

                   ' Reports > IT Quoter lists the import, shows its four item lines, exports and deletes it.
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   Click(main, "ITQuoterToolStripMenuItem1")
                   Dim rep = Global.garroTia.My.MyProject.Forms.FormITQuoterReport
                   Dim list As DataGridView = Field(rep, "grdReportList")
                   Assert.Equal(1, list.Rows.Count)
                   Assert.StartsWith("ITQUOTER SALES - ", CStr(list.Rows(0).Cells(1).Value))
                   Assert.Equal(4, CType(Field(rep, "grdDetails"), DataGridView).Rows.Count)
                   Dim csv = Path.Combine(strAppDir, "report.csv")
                   AnswerFileDialog(csv)
                   Click(rep, "cmdExportCSV")
                   Assert.Contains("Latitude 5440 notebook", File.ReadAllText(csv))
                   Answers.Enqueue(DialogResult.Yes)
                   ' Clicking cell (0, 0) of the report list deletes that import, and the queued
                   ' Yes confirms the delete. The protected OnCellClick is invoked through
                   ' reflection on the grid.
                   list.GetType().GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New DataGridViewCellEventArgs(0, 0)})
                   Assert.Empty(GetReportNames("ITQuoter").Rows)
                   rep.Close()
               End Sub)
    End Sub

    ''' <summary>Cancel for one order's unknown customer skips that order only; the next ticked one is imported.</summary>
    <Fact>
    Public Sub CancelForAnUnknownCustomerSkipsOnlyThatOrder()
        ' Cancel is queued ahead of the Yes answers Import adds, so the first unknown-customer
        ' prompt, for 1001, gets Cancel. Order 1002 is then posted, and 1001 stays open beside
        ' 1003.
        srv.Restart()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   Configure("GLMapping", "Quote ID")
                   Dim f = OpenImport("Sales")
                   Answers.Enqueue(DialogResult.Cancel)
                   Import(f, "custorderid", "1001", "1002")
                   Assert.Equal({"Bayside Dental Group"}, Posted("select distinct CoLastName from Import_Item_Sales"))
                   Assert.Equal({"1001", "1003"}, Listed(f, "custorderid"))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PurchaseImportPostsABillThroughTheApi()
        srv.Restart()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseApiMyob()
                   Configure("GLMapping", "Quote ID")
                   Dim f = OpenImport("Purchases")
                   ' Purchases default cboImportAs to Bill.
                   Assert.Equal("Bill", f.cboImportAs.Text)
                   Import(f, "suporderid", "PO-2001")
                   ' The posted bill is read from Purchase_Bill_Item.json in the API local store;
                   ' Single expects exactly one.
                   Dim bill = Newtonsoft.Json.Linq.JArray.Parse(File.ReadAllText(Path.Combine(Global.MYOB.AccountRight.SDK.LocalStore.Folder, gstrMyobApiCompanyId, "Purchase_Bill_Item.json"))).Single()
                   ' The number is posted as PO2001, without the dash of PO-2001.
                   Assert.Equal("PO2001 Dicker Data NB-LAT5440 SW-M365-BP", String.Join(" ", {bill("Number"), bill("Supplier")("Name")}.Concat(bill("Lines").Select(Function(l) l("Item")("Number")))))
                   Assert.Equal({"PO-2002"}, Listed(f, "suporderid"))
                   f.Close()
               End Sub)
    End Sub

    ' Order 1002 has a "Hardware Sales" line (cost of sales 51100) and a "Services Income" line (51300).
    ' With no match and no default row, the line is left out, not posted to the row before it.
    <Theory>
    <InlineData("Text", "services income", "true", "41000")>
    <InlineData("Integer", "51300", "true", "41000")>
    <InlineData("Text", "Software Sales", "true", "41200")>
    <InlineData("Text", "Software Sales", "false", "")>
    Public Sub TableMappingMatchesByTextOrNumberElseTheDefaultRowAndSkipsExcludedRows(glCode As String, code As String, isDefault As String, account As String)
        ' Case by case: "services income" matches the Services Income line by text regardless of
        ' case, and 51300 matches it by GL number. Both post to 4-1000, stored as 41000. Software
        ' Sales matches nothing, so the line uses Freight Income's 4-1200 when that row is the
        ' default, and is left out when it is not. The Hardware Sales row is excluded, so the
        ' hardware line never reaches Import_Service_Sales.
        srv.Restart()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   Configure("TableMapping", "Quote ID",
                             {"Hardware Sales", "Text", "Service", "To Be Printed", "4-1100", "false", "true"},
                             {code, glCode, "Service", "To Be Printed", "4-1000", "false", "false"},
                             {"Freight Income", "Text", "Service", "To Be Printed", "4-1200", isDefault, "false"})
                   Dim f = OpenImport("Sales")
                   Import(f, "custorderid", "1002")
                   Assert.Equal(If(account = "", {}, {"On-site installation (hours) " & account}), Posted("select Description, AccountNumber from Import_Service_Sales"))
                   f.Close()
               End Sub)
    End Sub

    ' Order 1003: two routers at 160.00 ex tax and 15.00 freight; the import's report row shows what was posted.
    <Theory>
    <InlineData("AUS", "Quote ID", "GST 33.5 5003")>
    <InlineData("NZL", "Customer Order ID", "S15 50.25 CO1003")>
    <InlineData("AUS", "Auto Generate from MYOB", "GST 33.5 ")>
    Public Sub TaxFollowsTheCountryAndTheInvoiceNumberTheInvoiceType(country As String, invoiceType As String, expected As String)
        ' Ex tax is 2 x 160 + 15 = 335. AUS GST at 10 percent gives 33.5, and NZL S15 at 15
        ' percent gives 50.25. Quote ID yields 5003, Customer Order ID yields CO1003, and
        ' auto-generation leaves the number empty.
        srv.Restart()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   gstrCountryDB = country
                   Configure("GLMapping", invoiceType)
                   Dim f = OpenImport("Sales")
                   Import(f, "custorderid", "1003")
                   Assert.Equal({expected}, GetItemDT("ITQuoter", "").Rows.Cast(Of DataRow).Select(Function(r) r("TaxCode") & " " & r("GSTAmount") & " " & r("InvoiceNumber")))
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>Writes ITConfig.xml and both allocation files (rows: code, GL code, layout, delivery, mapping, default, excluded).</summary>
    Private Sub Configure(mappingType As String, invoiceType As String, ParamArray rows As String()())
        ' The sales and purchase allocation files get the same rows and differ only in the name of
        ' the last, excluded column.
        Dim cfg As New DataTable("ITConfig")
        For Each c In {"Server", "Database", "Username", "Password", "Version", "InvoiceType", "SaleDate", "Comments", "PurchaseType", "PurchaseDate", "MappingType", "DefaultExpenseAccount", "DefaultIncomeAccount"}
            cfg.Columns.Add(c)
        Next
        cfg.Rows.Add("127.0.0.1," & srv.Port, "ITQuoter", "sa", "", "V6.0+", invoiceType, "Created Date", "", "Supplier Order ID", "Created Date", mappingType, "5-1000", "4-1000")
        EncryptDataTable(cfg, ITConfigFileName)
        For Each f In {ITAllocationFileName, ITAllocationPurchaseFileName}
            Dim t As New DataTable("ITAllocation")
            For Each c In {"ItQuoterCode", "GLCode", "LayOut", "Delivery", "Mapping", "Default", If(f = ITAllocationFileName, "IsExcludedSale", "IsExcludedPurchase")}
                t.Columns.Add(c)
            Next
            ' With no rows given, one default Hardware Sales row of Item layout is written.
            For Each r In If(rows.Length > 0, rows, {New String() {"Hardware Sales", "Text", "Item", "To Be Printed", "", "true", "false"}})
                t.Rows.Add(r)
            Next
            EncryptDataTable(t, f)
        Next
    End Sub

    ''' <summary>
    ''' File > IT Quoter is licence-gated (the gate stays in force), so the screen is opened as
    ''' FormMain's OpenForm does after the gate: an MDI child of FormMain, then Refresh.
    ''' </summary>
    Private Function OpenImport(importType As String) As FormITQuoter
        Dim main = Global.garroTia.My.MyProject.Forms.FormMain
        main.Show()
        ' A new FormITQuoter instance is created here, not the default instance.
        Dim f As New FormITQuoter With {.MdiParent = main}
        f.Show()
        f.cboImportType.Text = importType
        Click(f, "cmdRefresh")
        Return f
    End Function

    Private Function Listed(f As FormITQuoter, column As String) As List(Of String)
        Return f.GrdViewList.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(column).Value)).ToList()
    End Function

    ''' <summary>Ticks the orders and imports them; each unknown card is created through frmNewCustomers / frmNewSupplier.</summary>
    Private Sub Import(f As FormITQuoter, column As String, ParamArray ids As String())
        ' Listed orders are ticked and all others are unticked, so only the given ids are
        ' imported.
        For Each r As DataGridViewRow In f.GrdViewList.Rows
            r.Cells(0).Value = ids.Contains(CStr(r.Cells(column).Value))
        Next
        ' One Yes is queued per id, in case each order's customer or supplier is unknown.
        For Each id In ids
            Answers.Enqueue(DialogResult.Yes)
        Next
        ' The handler saves any new customer or supplier form with its proposed values.
        FormHandlers.Add(Function(frm As Form) As Boolean
                             If TypeOf frm IsNot frmNewCustomers AndAlso TypeOf frm IsNot frmNewSupplier Then Return False
                             Click(frm, "cmdSave")
                             Return True
                         End Function)
        Click(f, "cmdITImport")
    End Sub

    ''' <summary>The rows the import posted to the MYOB ODBC company file, each as its values joined by spaces.</summary>
    Private Function Posted(query As String) As String()
        Dim t = Myob.GetMyobInstance(gMyobType).GetDataTableByQuery(query)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) Convert.ToString(v)))).ToArray()
    End Function
End Class
