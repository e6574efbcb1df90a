Imports Newtonsoft.Json.Linq

''' <summary>File > Autotask (data source xml): an Autotask invoice export imported into MYOB.</summary>
Public Class AutotaskImportTests

    ''' <summary>
    ''' The sample export yields three posted lines: two for INV1001 under a customer MYOB already
    ''' has, and one for INV1002 under Harbour Cafe, which MYOB lacks. Yes saves Harbour Cafe as a
    ''' new card. No maps it to the existing Blue Sky Consulting card. That is why the third
    ''' CoLastName is whatever card the case passes.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.Yes, "Harbour Cafe")>
    <InlineData(DialogResult.No, "Blue Sky Consulting")>
    Public Sub ExportPostsEachInvoiceOnceAndAnUnknownCustomerIsAddedOrMapped(answer As DialogResult, card As String)
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   AutotaskKit.WriteMapping()
                   ' The answer is queued before the import starts, because the import asks about
                   ' the unknown customer while it runs.
                   Answers.Enqueue(answer)
                   ' Passing Nothing makes the handler save the form as it stands, which creates
                   ' the new card. Passing a name first selects that existing card in cboCustName.
                   AutotaskKit.AnswerNewCustomer(If(answer = DialogResult.No, card, Nothing))
                   Dim f = AutotaskKit.Import(Path.Combine(RepoRoot(), "tests", "garroTia.Tests", "data", "autotask_export.xml"))
                   Dim rows = AutotaskKit.Rows("Import_Service_Sales")
                   Assert.StartsWith("The customer Harbour Cafe does not exist in MYOB.", Messages.Single())
                   Assert.Equal({"INV1001", "INV1001", "INV1002"}, rows.Select(Function(r) CStr(r("InvoiceNumber"))))
                   Assert.Equal({"Acme Pty Ltd", "Acme Pty Ltd", card}, rows.Select(Function(r) CStr(r("CoLastName"))), StringComparer.OrdinalIgnoreCase)
                   ' The mapping file gives accounts as 4-1000 and 4-1100, but the posted rows
                   ' hold them without the dash.
                   Assert.Equal({"41000", "41100", "41000"}, rows.Select(Function(r) CStr(r("AccountNumber"))))
                   Assert.Equal({150D, 240D, 50D}, rows.Select(Function(r) CDec(r("ExTaxAmount"))))
                   ' Each IncTaxAmount is its ExTaxAmount plus 10 percent: 150 gives 165, 240
                   ' gives 264 and 50 gives 55.
                   Assert.Equal({165D, 264D, 55D}, rows.Select(Function(r) CDec(r("IncTaxAmount"))))
                   Assert.Equal({"GST", "GST", "GST"}, rows.Select(Function(r) CStr(r("TaxCode"))))
                   ' 440 is 150 + 240 + 50, so lblSum totals the ex-tax amounts, not the 484
                   ' inc-tax total.
                   Assert.Equal(440D, CDec(f.lblSum.Text))
                   Assert.Equal("Invoice Import Complete", Global.garroTia.My.MyProject.Forms.FormMain.MainStatus.Text)
                   ' The Autotask report data keeps one row per posted service line, three here.
                   Assert.Equal(3, GetServiceDT("Autotask", "").Rows.Count)
                   ' Yes is checked against the MYOB card list. No is checked against the customer
                   ' mapping file, which records the MYOB name the Autotask customer now maps to.
                   If answer = DialogResult.Yes Then
                       Assert.NotNull(Myob.GetMyobInstance(MyobType.MyobOdbc).GetCustomer(card))
                   Else
                       Assert.Contains("<CustomerMYOB>Blue Sky Consulting</CustomerMYOB>", File.ReadAllText(CustomerMappingList), StringComparison.OrdinalIgnoreCase)
                   End If
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>A line no mapping row names takes the default row, directly or after the prompt.</summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub UnmappedLineTakesTheDefaultRow(direct As Boolean)
        ' With direct True the default row is used without a message. With False, one "Allocation
        ' Settings not found" prompt appears and is answered No. In both cases the line posts to
        ' the Default row's 4-1200, which is stored as 41200.
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   AutotaskKit.WriteMapping(direct)
                   ' This answer is for the prompt that the False case raises.
                   Answers.Enqueue(DialogResult.No)
                   ' "Engineer" is mapped as a role name, so as an allocation code it matches nothing.
                   AutotaskKit.Import(AutotaskKit.Export("Acme Pty Ltd", "INV7", AutotaskKit.Line("Engineer", "Nobody", "1", "", "80"))).Close()
                   Assert.Equal(If(direct, 0, 1), Messages.Where(Function(m) m.StartsWith("Allocation Settings not found")).Count())
                   Assert.Equal("41200", CStr(AutotaskKit.Rows("Import_Service_Sales").Single()("AccountNumber")))
               End Sub)
    End Sub

    ''' <summary>A typed file name without a dot is imported, the report named after the whole name.</summary>
    <Fact>
    Public Sub FileNameWithoutADotIsImported()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   AutotaskKit.WriteMapping()
                   ' The generated export.xml is renamed to a path with no extension before it is
                   ' browsed to.
                   Dim noDot = Path.Combine(strAppDir, "export")
                   File.Move(AutotaskKit.Export("Acme Pty Ltd", "INV8", AutotaskKit.Line("Remote Support", "", "1", "", "80")), noDot)
                   Dim f = AutotaskKit.Import(noDot)
                   ' cmdImport is still enabled after the import of the extension-less file.
                   Assert.True(f.cmdImport.Enabled)
                   Assert.Equal("INV8", CStr(AutotaskKit.Rows("Import_Service_Sales").Single()("InvoiceNumber")))
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>Item lines: quantity from the hours, else the quantity, else one unit; tax by company country.</summary>
    <Theory>
    <InlineData("Australia", "1.5", "", "150", 1.5, 100, "GST", 110)>
    <InlineData("Australia", "0", "3", "90", 3, 30, "GST", 33)>
    <InlineData("New Zealand", "", "", "50", 1, 50, "S15", 57.5)>
    Public Sub ItemLineQuantityPriceAndTax(country As String, hours As String, quantity As String, gross As String,
                                           qty As Decimal, price As Decimal, taxCode As String, incPrice As Decimal)
        ' Each case is traced here. With hours 1.5 and gross 150, the quantity is 1.5 and the
        ' price is 150 / 1.5 = 100, or 110 with 10 percent GST. With hours "0", the quantity 3 is
        ' used instead, so the price is 90 / 3 = 30, or 33 with tax. With hours and quantity both
        ' empty, one unit is posted at 50, and the New Zealand code S15 gives 57.5 at 15 percent.
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   ' The country is set before WriteMapping, because SaveMyobSettings stores
                   ' gstrCountry and the import screen reloads it from there.
                   gstrCountry = country
                   AutotaskKit.WriteMapping()
                   AutotaskKit.Import(AutotaskKit.Export("Acme Pty Ltd", "INV8", AutotaskKit.Line("Hardware", "", hours, quantity, gross))).Close()
                   Dim row = AutotaskKit.Rows("Import_Item_Sales").Single()
                   ' HW-100 comes from the Hardware row of the mapping, whose layout is Item.
                   Assert.Equal("HW-100", CStr(row("ItemNumber")))
                   Assert.Equal(qty, CDec(row("Quantity")))
                   ' Australian rows keep the ex-tax price in ExTaxPrice; other countries keep it
                   ' in Price.
                   Assert.Equal(price, CDec(row(If(country = "Australia", "ExTaxPrice", "Price"))))
                   Assert.Equal(taxCode, CStr(row("TaxCode")))
                   Assert.Equal(incPrice, CDec(row("IncTaxPrice")))
               End Sub)
    End Sub

    ''' <summary>An invoice number MYOB has (00000001 in the API sample): Yes keeps it, No posts a new number, Cancel stops.</summary>
    <Theory>
    <InlineData(DialogResult.Yes, 2, "00000001")>
    <InlineData(DialogResult.No, 2, Nothing)>
    <InlineData(DialogResult.Cancel, 1, Nothing)>
    Public Sub ExistingInvoiceNumberPrompts(answer As DialogResult, invoices As Integer, number As String)
        ' The API sample store already has invoice 00000001, so importing that number asks the
        ' overwrite question. Yes and No add a second stored invoice. Cancel leaves only the
        ' original.
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseApiMyob()
                   AutotaskKit.WriteMapping()
                   Answers.Enqueue(answer)
                   AutotaskKit.Import(AutotaskKit.Export("Acme Engineering Pty Ltd", "00000001", AutotaskKit.Line("Remote Support", "", "1", "", "100"))).Close()
                   Assert.Equal("The Invoice Number 00000001 already exists. Do you want to overwrite it?", Messages.Single())
                   ' The posted invoices are read from the company's Sale_Invoice_Service.json in
                   ' the SDK local store folder.
                   Dim stored = JArray.Parse(File.ReadAllText(Path.Combine(Global.MYOB.AccountRight.SDK.LocalStore.Folder, gstrMyobApiCompanyId, "Sale_Invoice_Service.json")))
                   Assert.Equal(invoices, stored.Count)
                   If invoices = 2 Then
                       Assert.Equal(100D, CDec(stored(1)("Subtotal")))
                       ' The new invoice is the second entry. Yes keeps 00000001, and No gives it
                       ' a different number.
                       If number IsNot Nothing Then Assert.Equal(number, CStr(stored(1)("Number"))) Else Assert.NotEqual("00000001", CStr(stored(1)("Number")))
                   End If
               End Sub)
    End Sub
End Class

''' <summary>Mapping, sample exports and the import screen for the Autotask tests.</summary>
Friend Module AutotaskKit

    ''' <summary>Saves the MYOB globals a Use*Myob call set as Configuration > MYOB does; the screens reload them.</summary>
    Sub SaveMyobSettings()
        ' The column list and the Rows.Add values must stay in the same order. MyobLiveUserId and
        ' MyobLivePassword are written blank.
        Dim t As New DataTable("MyobSettings")
        For Each c In {"MyobType", "Country", "MYOBDatabase", "MYOBExe", "MYOBUsername", "MYOBPassword", "MYOBODBCVersion", "ApiUrl", "MyobLiveUserId", "MyobLivePassword", "CompanyFileId", "FileUserId", "FilePassword"}
            t.Columns.Add(c)
        Next
        ' gMyobType is stored as its integer value in text form.
        t.Rows.Add(CInt(gMyobType).ToString, gstrCountry, gstrDatabase, gstrExe, gstrUser, gstrPassword, gstrVersionDB, gstrMyobApiUrl, "", "", gstrMyobApiCompanyId, gstrMyobFileUserId, gstrMyobFilePassword)
        EncryptDataTable(t, MyobSettingsFileName)
    End Sub

    ''' <summary>Writes the MYOB settings, and Hashtable.csv and the options as Configuration > Autotask saves them.</summary>
    Sub WriteMapping(Optional directDefault As Boolean = True)
        ' The MYOB settings are written first, so the screens that reload them find this test's
        ' Use*Myob choice.
        SaveMyobSettings()
        ' Rows are matched on the name in the first field, by allocation code name or by role
        ' name. Only the Default row has True in its last field, and
        ' UnmappedLineTakesTheDefaultRow expects its 4-1200.
        File.WriteAllLines(gstrCodesFileName, {
            "Remote Support,Allocation Code Name,Service,To Be Printed,4-1000,False,Z,False",
            "Engineer,Role Name,Service,To Be Printed,4-1100,False,Z,False",
            "Hardware,Allocation Code Name,Item,To Be Printed,HW-100,False,Z,False",
            "Default,Allocation Code Name,Service,To Be Printed,4-1200,False,Z,True"})
        ' The invoice number is taken from the invoice_number element that Export writes, and the
        ' data source is set to xml. XML_Write then persists these options.
        gstrMapTo = "Invoice Number"
        gblnImportInvoiceNumber = True
        gstrInvoiceNbTag = "invoice_number"
        gblnDirectDeaultAlloc = directDefault
        gstrAutoTaskDataSource = "xml"
        XML_Write()
    End Sub

    ''' <summary>
    ''' Empty arguments become empty elements, as the quantity cases of ItemLineQuantityPriceAndTax
    ''' rely on. total_tax_amount is fixed at 0, so any tax comes from the tax code.
    ''' </summary>
    Function Line(allocation As String, role As String, hours As String, quantity As String, gross As String) As String
        Return String.Format("<invoice_item><item_name>Work</item_name><item_date>2024-03-01</item_date><allocation_code_name>{0}</allocation_code_name>" &
                             "<role_name>{1}</role_name><billable_hours>{2}</billable_hours><quantity>{3}</quantity><gross_amount>{4}</gross_amount>" &
                             "<total_tax_amount>0</total_tax_amount><contract_type>1</contract_type></invoice_item>", allocation, role, hours, quantity, gross)
    End Function

    ''' <summary>An export of one invoice for one customer; returns its path.</summary>
    Function Export(customer As String, number As String, ParamArray lines As String()) As String
        ' Each call writes strAppDir\export.xml and overwrites the previous export, with the lines
        ' concatenated inside one invoice.
        Dim file = Path.Combine(strAppDir, "export.xml")
        IO.File.WriteAllText(file, String.Format("<invoice_batch_generic><account><account_id>1</account_id><cust_name>{0}</cust_name>" &
            "<invoice><invoice_number>{1}</invoice_number><invoice_date>2024-03-01</invoice_date><invoice_transferred_flag>0</invoice_transferred_flag>" &
            "{2}</invoice></account></invoice_batch_generic>", customer, number, String.Concat(lines)))
        Return file
    End Function

    ''' <summary>
    ''' File > Autotask is licence-gated in FormMain (LicenseTests covers the gate, which stays in
    ''' force); this opens FormAutotask as FormMain does once the gate passes: LoadConfiguration,
    ''' then OpenForm (MdiParent = main, Show). Then Browse to the file and Import.
    ''' </summary>
    Function Import(file As String) As FormAutotask
        ' FormMain is shown before LoadConfiguration runs, and the form is opened only after both.
        Dim main = Global.garroTia.My.MyProject.Forms.FormMain
        main.Show()
        LoadConfiguration()
        Dim f = Global.garroTia.My.MyProject.Forms.FormAutotask
        f.MdiParent = main
        f.Show()
        ' The file dialog answer is registered before Browse is clicked, so Browse puts that path
        ' in txtXML. The assert checks this before Import runs.
        AnswerFileDialog(file)
        Click(f, "btnBrowse")
        Assert.Equal(file, f.txtXML.Text)
        Click(f, "cmdImport")
        Return f
    End Function

    ''' <summary>Answers frmNewCustomers: Save the new card, or map to the given existing card.</summary>
    Sub AnswerNewCustomer(mapTo As String)
        ' The handler returns False for any other form, leaving it to other handlers, and True
        ' once it has clicked Save on frmNewCustomers.
        FormHandlers.Add(Function(f As Form) As Boolean
                             If TypeOf f IsNot frmNewCustomers Then Return False
                             If mapTo IsNot Nothing Then
                                 Dim combo = CType(Field(f, "cboCustName"), ComboBox)
                                 ' FindStringExact returns -1 for a name the combo lacks, which
                                 ' leaves no card selected.
                                 combo.SelectedIndex = combo.FindStringExact(mapTo)
                             End If
                             Click(f, "cmdSave")
                             Return True
                         End Function)
    End Sub

    Function Rows(table As String) As List(Of DataRow)
        ' The query always goes through the ODBC instance, whatever gMyobType is.
        Return Myob.GetMyobInstance(MyobType.MyobOdbc).GetDataTableByQuery("SELECT * FROM " & table).Rows.Cast(Of DataRow).ToList()
    End Function
End Module
