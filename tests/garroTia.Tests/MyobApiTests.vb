''' <summary>MYOB through the AccountRight API (the SDK stand-in in stubs/MyobSdk, local API).</summary>
Public Class MyobApiTests

    ''' <summary>
    ''' The store is seeded by UseApiMyob, and then the type and company id are unset so that only
    ''' the save can set them.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationMyobListsTheCompanyFilesAndSavesTheChoice()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseApiMyob()
                   gMyobType = MyobType.MyobOdbc
                   gstrMyobApiCompanyId = ""
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
                   Click(main, "MYOBToolStripMenuItem")
                   Dim form = Global.garroTia.My.MyProject.Forms.FormConfigMyob
                   Try
                       ' The combo's index is taken to equal the MyobType value. Choosing the
                       ' local API must fill in the default URL.
                       Field(form, "cboMyobType").SelectedIndex = MyobType.MyobApiLocal
                       Assert.Equal("http://localhost:8080/accountright", Field(form, "txtApiUrl").Text)
                       Click(form, "btnRefreshCompanies")
                       Dim files = CType(Field(form, "cboCompanyFile"), ComboBox)
                       ' The names are sorted because the order of the listing is not what is
                       ' checked.
                       Assert.Equal({"Clearwater Technology Pty Ltd", "Kauri Traders Ltd"},
                                    files.Items.Cast(Of Object).Select(Function(f) CStr(f.Name)).OrderBy(Function(n) n))
                       ' The list items are objects read late-bound through Name. The NZ file is
                       ' chosen here.
                       files.SelectedItem = files.Items.Cast(Of Object).First(Function(f) f.Name = "Kauri Traders Ltd")
                       Field(form, "txtFileUserId").Text = "Administrator"
                       Click(form, "btnSaveOnly")
                       Assert.Equal(MyobType.MyobApiLocal, gMyobType)
                       ' Saving stores the chosen file's id, and the NZ country follows from the
                       ' file chosen.
                       Assert.Equal("2f4dfbaa-0b03-54bc-ad81-34d854e95ac0", gstrMyobApiCompanyId)
                       Assert.Equal("NZ", gstrCountryDB)
                       Assert.Equal("Kauri Traders Ltd", files.Text)
                       Click(form, "cmdTestConnection")
                       ' Last is used because earlier boxes may have been shown during the save.
                       Assert.Equal("Connection established", Messages.Last())
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ServiceInvoiceAddedIsFoundByIsExistingInvoiceAndANewNumberIsNot()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseApiMyob()
                   Dim myob = Global.garroTia.Myob.GetMyobInstance(gMyobType)
                   ' Filled as FormAutotask's Importit does for the API (description unquoted).
                   Dim service As New intoInvoice With {.InvoiceType = InvoiceType.Service, .CountryDB = "AUS",
                       .Category = "", .CoLastName = "Acme Engineering Pty Ltd", .SaleDate = #3/1/2024#,
                       .AccountNumber = "42000", .DeliveryStatus = "P", .Description = "Onsite support",
                       .ExTaxAmount = 100, .IncTaxAmount = 110, .GSTAmount = 10, .TaxCode = "GST", .FreightTaxCode = "GST",
                       .Comment = "", .Memo = "Imported", .SaleStatus = "I", .InvoiceNumber = "00000777",
                       .bPutInvoiceNumber = True, .MapTo = "Invoice Number", .ShippingDate = #3/1/2024#}
                   ' Before the add, the number must not be found. Afterwards it is found, while
                   ' 00000778 is not, so the match is exact.
                   Assert.False(myob.IsExistingInvoice("00000777"))
                   Assert.True(myob.AddInvoice(New List(Of intoInvoice) From {service}))
                   Assert.True(myob.IsExistingInvoice("00000777"))
                   Assert.False(myob.IsExistingInvoice("00000778"))
               End Sub)
    End Sub

    ''' <summary>
    ''' A two-row miscellaneous invoice is headed by the sums of its rows; an item line's total takes
    ''' its discount; an item is added to the NZ sample file, which has S15 and no GST code.
    ''' </summary>
    <Fact>
    Public Sub InvoiceAmountsFollowTheRowsAndAnItemTakesTheFilesTaxCode()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseApiMyob()
                   Dim myob = Global.garroTia.Myob.GetMyobInstance(gMyobType)
                   Dim row = Function(type As InvoiceType, amount As Double) New intoInvoice With {.InvoiceType = type, .CoLastName = "Acme Engineering Pty Ltd",
                       .SaleDate = #3/1/2024#, .AccountNumber = "42000", .ItemNumber = "HW-100", .Description = "Support", .ExTaxAmount = amount, .IncTaxAmount = amount * 1.1,
                       .Quantity = 2, .exTaxPrice = amount, .Discount = 10, .ExTaxTotal = amount * 1.8, .IncTaxTotal = amount * 1.98, .FreightExTaxAmount = "0",
                       .TaxCode = "GST", .DeliveryStatus = "P", .Memo = "", .SaleStatus = "I", .MapTo = "Invoice Number"}
                   ' Two rows of 100 and 50 give a subtotal of 150, and the incl-tax amounts 110 +
                   ' 55 give a total of 165.
                   Assert.True(myob.AddInvoice(New List(Of intoInvoice) From {row(InvoiceType.Miscellaneous, 100), row(InvoiceType.Miscellaneous, 50)}))
                   ' Quantity 2 at 100 with a discount of 10 gives 2 × 100 × 0.9 = 180, which
                   ' matches the ExTaxTotal given.
                   Assert.True(myob.AddInvoice(New List(Of intoInvoice) From {row(InvoiceType.Item, 100)}))
                   Dim stored = Function(route As String) Newtonsoft.Json.Linq.JArray.Parse(File.ReadAllText(Path.Combine(Global.MYOB.AccountRight.SDK.LocalStore.Folder, gstrMyobApiCompanyId, route & ".json"))).Single()
                   Assert.Equal({150D, 165D}, {CDec(stored("Sale_Invoice_Miscellaneous")("Subtotal")), CDec(stored("Sale_Invoice_Miscellaneous")("TotalAmount"))})
                   Assert.Equal(180D, CDec(stored("Sale_Invoice_Item")("Lines")(0)("Total")))

                   ' A new instance is taken after the company id is switched to the NZ sample
                   ' file.
                   gstrMyobApiCompanyId = "2f4dfbaa-0b03-54bc-ad81-34d854e95ac0"
                   myob = Global.garroTia.Myob.GetMyobInstance(gMyobType)
                   ' AddItem reports success as the string "True".
                   Assert.Equal("True", myob.AddItem(New Global.garroTia.BusinessObjects.Item With {.ItemCode = "RT-500", .ItemName = "Router",
                       .DefaultIncomeAccountCode = "4-1000", .DefaultExpenseAccountCode = "5-1000"}))
                   Assert.NotNull(myob.GetItem("RT-500"))
               End Sub)
    End Sub

    <Fact>
    Public Sub SupplierWithAnApostropheIsFoundAndNotAddedTwice()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseApiMyob()
                   gstrCustomer = "O'Neil Electrical"
                   gstrAddr1 = "1 Wharf Road"
                   gstrAddr2 = ""
                   gstrGSTcode = "GST"
                   Dim myob = Global.garroTia.Myob.GetMyobInstance(gMyobType)
                   ' The second save of the same name must find the supplier already there and not
                   ' add it again. custValid is reset before each save.
                   For n = 1 To 2
                       custValid = False
                       Dim form As New frmNewSupplier(myob, True)
                       form.Show()
                       form.txtAddress3.Text = "Unit 5"
                       Click(form, "cmdSave")
                       Assert.True(custValid)
                   Next
                   ' Addr1 and txtAddress3 are joined by a line break. The empty Addr2 leaves no
                   ' blank line between them.
                   Assert.Equal("1 Wharf Road" & vbCrLf & "Unit 5", myob.GetSupplier("O'Neil Electrical").StreetLine1)
                   Assert.Equal(1, myob.GetSuppliers().Where(Function(s) s.SupplierName = "O'Neil Electrical").Count())
               End Sub)
    End Sub

    <Theory>
    <InlineData(TransactionType.Sales, "4-1000 4-2000 4-3000")>
    <InlineData(TransactionType.Purchase, "5-1000 5-2000")>
    Public Sub GetMyobCodesListsTheAccountsOfTheAskedClassification(type As TransactionType, expected As String)
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseApiMyob()
                   ' The type goes in as its integer value, as text.
                   Dim codes = Global.garroTia.Myob.GetMyobInstance(gMyobType).GetMyobCodes(CInt(type).ToString, "Service")
                   ' The first column of each row is read, in the order returned.
                   Assert.Equal(expected, String.Join(" ", codes.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(0)))))
               End Sub)
    End Sub
End Class
