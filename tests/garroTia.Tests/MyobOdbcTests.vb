''' <summary>MYOB through its ODBC driver (the SQLite stand-in in stubs/odbc).</summary>
Public Class MyobOdbcTests

    <Fact>
    Public Sub ConfigurationMyobSavesAndTestsAnOdbcConnection()
        Ui.Run(Sub()
                   ' The folder is kept so that a path inside it can be built for the
                   ' missing-folder case.
                   Dim dir = UseTempConfigFolder()
                   Dim file = UseOdbcMyob()
                   ' gstrDatabase is cleared so the assert below shows that the save wrote it.
                   gstrDatabase = ""
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
                   Click(main, "MYOBToolStripMenuItem")
                   Dim form = Global.garroTia.My.MyProject.Forms.FormConfigMyob
                   Try
                       Field(form, "cboMyobType").SelectedIndex = MyobType.MyobOdbc
                       Field(form, "cboCountry").SelectedValue = "AUS"
                       Field(form, "cboODBCVersion").SelectedValue = "MYOAU2011"
                       Field(form, "txtDatabaseLocation").Text = file
                       Field(form, "txtExeLocation").Text = "/opt/myob/myob.exe"
                       Field(form, "txtMYOBUsername").Text = "Administrator"
                       Click(form, "btnSaveOnly")
                       ' Saving writes the MYOB settings file into the temp folder.
                       Assert.True(IO.File.Exists(MyobSettingsFileName))
                       Assert.Equal(file, gstrDatabase)
                       Assert.Equal("MYOAU2011", gstrVersionDB)
                       Click(form, "cmdTestConnection")
                       Assert.Equal("Connection established", Messages.Last())

                       ' A company file in a folder that does not exist (the stand-in driver
                       ' would create a missing file in an existing folder).
                       Field(form, "txtDatabaseLocation").Text = Path.Combine(dir, "missing", "none.myo")
                       Click(form, "btnSaveOnly")
                       Click(form, "cmdTestConnection")
                       Assert.StartsWith("Unable to open MYOB Connection", Messages.Last())
                   Finally
                       form.Close()
                       ' Closes the connection that the connection tests may have left open.
                       CloseMyobConnection()
                   End Try
               End Sub)
    End Sub

    ''' <summary>Through either MYOB stand-in (ODBC and the local AccountRight API).</summary>
    <Theory>
    <InlineData(MyobType.MyobOdbc)>
    <InlineData(MyobType.MyobApiLocal)>
    Public Sub CardAddedThroughNewCustomerFormIsFoundByGetCustomer(type As MyobType)
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   ' The same body runs against either store. Each Use… call sets gMyobType, so
                   ' GetMyobInstance picks the matching implementation.
                   If type = MyobType.MyobOdbc Then UseOdbcMyob() Else UseApiMyob()
                   gstrGSTcode = "GST"
                   gstrCustomer = "Harbour Lights Cafe"
                   gstrAddr1 = "3 Pier Street"
                   gstrAddr2 = ""
                   gstrCity = "Fremantle"
                   gstrState = "WA"
                   gstrPostCode = "6160"
                   ' custValid is reset so the assert shows that this save set it.
                   custValid = False
                   Dim myob = Global.garroTia.Myob.GetMyobInstance(gMyobType)
                   Dim form As New frmNewCustomers(myob, True)
                   form.Show()
                   form.txtAddress3.Text = "Unit 5"
                   form.txtAddress4.Text = "Rear entrance"
                   Click(form, "cmdSave")
                   Assert.True(custValid)
                   ' A lower-case name still finds the card, so the lookup ignores case.
                   Dim found = myob.GetCustomer("harbour lights cafe")
                   Assert.NotNull(found)
                   Assert.Equal("Fremantle", found.City)
                   ' ODBC keeps four street lines; the API one street, its lines joined by line breaks.
                   Dim street = If(type = MyobType.MyobOdbc, {found.StreetLine1, found.StreetLine3, found.StreetLine4}, found.StreetLine1.Split({vbCrLf}, StringSplitOptions.None))
                   Assert.Equal({"3 Pier Street", "Unit 5", "Rear entrance"}, street)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddInvoiceWritesTheRowsOfAServiceAndAnItemInvoice()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   Dim myob = Global.garroTia.Myob.GetMyobInstance(gMyobType)
                   ' Filled as FormAutotask's Importit does; the description arrives quoted for ODBC.
                   Dim service As New intoInvoice With {.InvoiceType = InvoiceType.Service, .CountryDB = "AUS",
                       .Category = "", .CoLastName = "Acme Pty Ltd", .SaleDate = #3/1/2024#, .CustomersNumber = "",
                       .AccountNumber = "41000", .DeliveryStatus = "P", .Description = "'Onsite support'",
                       .ExTaxAmount = 100, .IncTaxAmount = 110, .GSTAmount = 10, .TaxCode = "GST", .FreightTaxCode = "GST",
                       .Comment = "", .Memo = "Imported", .SaleStatus = "I", .InvoiceNumber = "00000202",
                       .bPutInvoiceNumber = True, .MapTo = "Invoice Number", .ShippingDate = #3/1/2024#}
                   Dim item As New intoInvoice With {.InvoiceType = InvoiceType.Item, .CountryDB = "AUS",
                       .CoLastName = "Acme Pty Ltd", .SaleDate = #3/1/2024#, .CustomersNumber = "", .ItemNumber = "HW-100",
                       .DeliveryStatus = "P", .Quantity = 2, .Description = "'Laptop'", .exTaxPrice = 1000, .IncTaxPrice = 1100,
                       .ExTaxTotal = 2000, .IncTaxTotal = 2200, .GSTAmount = 200, .TaxCode = "GST", .FreightTaxCode = "GST",
                       .Comment = "", .Memo = "Imported", .SaleStatus = "I", .InvoiceNumber = "00000203",
                       .bPutInvoiceNumber = False, .MapTo = "Invoice Number", .ShippingDate = #3/1/2024#}
                   ' Each invoice type is added in its own call and lands in its own import table.
                   Assert.True(myob.AddInvoice(New List(Of intoInvoice) From {service}))
                   Assert.True(myob.AddInvoice(New List(Of intoInvoice) From {item}))

                   Dim s = myob.GetDataTableByQuery("SELECT CoLastName, AccountNumber, Description, IncTaxAmount, TaxCode, InvoiceNumber FROM Import_Service_Sales")
                   Assert.Equal(1, s.Rows.Count)
                   ' The quotes around the description are gone in the stored row: 'Onsite
                   ' support' is stored as Onsite support. Amounts are compared as their string
                   ' form, e.g. "110".
                   Assert.Equal({"Acme Pty Ltd", "41000", "Onsite support", "110", "GST", "00000202"},
                                s.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v)))
                   Dim i = myob.GetDataTableByQuery("SELECT ItemNumber, Quantity, ExTaxPrice, IncTaxTotal, Description FROM Import_Item_Sales")
                   Assert.Equal(1, i.Rows.Count)
                   ' Two items at 1000 ex tax give the stored incl-tax total of 2200.
                   Assert.Equal({"HW-100", "2", "1000", "2200", "Laptop"}, i.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v)))
               End Sub)
    End Sub

    ''' <summary>
    ''' The rows cover income and expense accounts for Service and Professional, item numbers for
    ''' Item, and activities for Time Billing.
    ''' </summary>
    <Theory>
    <InlineData(TransactionType.Sales, "Service", "41000 41100 41200")>
    <InlineData(TransactionType.Purchase, "Professional", "51000 51100")>
    <InlineData(TransactionType.Sales, "Item", "HW-100 SV-200")>
    <InlineData(TransactionType.Purchase, "Time Billing", "LAB TRV")>
    Public Sub GetMyobCodesListsTheStandInsAccountsItemsAndActivities(type As TransactionType, workType As String, expected As String)
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   ' As FormMyobCodeSelect asks for them.
                   Dim codes = Global.garroTia.Myob.GetMyobInstance(gMyobType).GetMyobCodes(CInt(type).ToString, workType)
                   ' The codes are sorted because the driver's row order is not what is checked.
                   Assert.Equal(expected, String.Join(" ", codes.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(0))).OrderBy(Function(c) c)))
               End Sub)
    End Sub
End Class
