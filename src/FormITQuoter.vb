Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports MYOB.AccountRight.SDK.Services.Contact
Imports garroTia.BusinessObjects
Imports System.Linq
Imports Microsoft.VisualBasic.Devices
Imports Newtonsoft.Json
Imports System.IO
Imports System.Xml
Public Class FormITQuoter

    'get data through this variables

    Dim mstrBillingAddr1 As String = ""
    Dim mstrBillingAddr2 As String = ""
    Dim mstrBillingCity As String = ""
    Dim mstrBillingRegion As String = ""
    Dim mstrBillingCountry As String = ""
    Dim mstrBillingPostalCode As String = ""
    Dim mstrHourlyBillingRate As String
    Dim mstrExtendedPrice As String = ""
    Dim mstrTerritoryName As String = ""
    ''' <summary>
    ''' Holds the customer or supplier name of the order being imported. ITHeader or
    ''' ITHeaderPurchase set it, and the MYOB mapping or the new-contact form may replace it.
    ''' ImportITQuoter then copies it into each line as CoLastName and shows it in the status bar.
    ''' </summary>
    Dim mstrCustName As String = ""
    Dim mstrInvoiceDate As String = ""
    ''' <summary>
    ''' Number put on every line of the current order. It is chosen from the configured number
    ''' source for sales or purchases. An empty value makes bPutInvoiceNumber False on each line.
    ''' </summary>
    Dim mstrInvoiceNumber As String = ""
    Dim mstrBillableHours As String = ""
    Dim mstrItemName As String = ""
    Dim mstrTicket As String = ""
    Dim mstrContact As String = ""
    Dim mstrResourceName As String = ""
    Dim mstrItemDate As String = ""
    Dim mstrQuantity As String = ""
    Dim mstrGrossAmount As String = ""
    Dim mstrContractType As String = ""
    Dim mstrTypeOfTransaction As String = ""
    Dim mstrSummaryNotes As String = ""
    Dim mstrTicketNumber As String = ""
    Dim mstrTicketTitle As String = ""
    Dim mstrCostDescription As String = ""
    Dim mstrATCode As String = ""
    Dim mstrRoleName As String = ""
    Dim mstrDelStat As String = ""

    ''' <summary>
    ''' Run flags and the numeric invoice counter, set back to their starting values at the top of
    ''' ImportITQuoter.
    ''' </summary>
    Dim mblnEndBatch As Boolean = False
    Dim mblnEndInvoiceItem As Boolean = False
    Dim mblnWarning As Boolean = False
    Dim mlngInvoiceNumber As Long = 0
    Dim invoiceNumCol As New Dictionary(Of String, String)
    ''' <summary>
    ''' Master list of orders returned by the sales or purchase master procedure.
    ''' BtnRefreshClickEvent rebuilds it and binds it to the grid. ImportITQuoter reads it row by
    ''' row, using the same index as the grid rows, so row x of the table must be the order shown in
    ''' grid row x.
    ''' </summary>
    Dim ITQuoteTbl As New DataTable()
    ''' <summary>
    ''' Set by BtnImportClickEvent before each import and passed as the first value of every report
    ''' row that WriteReportRow writes.
    ''' </summary>
    Dim reportName As String = ""
    ''' <summary>
    ''' Read only in commitITData's ODBC error handler, which rolls it back when it has been
    ''' assigned.
    ''' </summary>
    Dim objTrans As Odbc.OdbcTransaction = Nothing
    ''' <summary>
    ''' These per-layout lists are cleared together with asInvoiceList whenever commitITData stops
    ''' an import and at the end of ImportITQuoter.
    ''' </summary>
    Dim asService As New List(Of InvoiceItemData)
    Dim asProfessional As New List(Of InvoiceItemData)
    Dim asItems As New List(Of InvoiceItemData)
    Dim asMiscallaneous As New List(Of InvoiceItemData)
    Dim asTimebilling As New List(Of InvoiceItemData)
    ''' <summary>
    ''' Lines of the single order being built. ImportITQuoter adds one entry per mapped detail row,
    ''' commitITData posts them as one document, and the list is cleared before the next order
    ''' starts.
    ''' </summary>
    Dim asInvoiceList As New List(Of intoInvoice)
    ''' <summary>
    ''' Supplies the column and stored-procedure names for the configured source version.
    ''' BtnRefreshClickEvent sets it, so a refresh must run before an import, a header lookup or a
    ''' date selection reads it.
    ''' </summary>
    Dim objITQouterVersion As ITQouterVersion
    ''' <summary>
    ''' Holds the most recent parameter array built by WriteReportRow; each report row overwrites
    ''' it.
    ''' </summary>
    Dim reportParams() As String

    ''' <summary>
    ''' Defaults that stay in place until RetrieveSyncSettings reads the config file; that method
    ''' falls back to these same values when a setting is missing or unreadable.
    ''' </summary>
    Public syncInterval As Double = 15
    Public syncType As String = "Manual"
    Public syncLastDateTime As DateTime
    ''' <summary>
    ''' Becomes True only when the user clicks the import-as box, and is cleared when the import
    ''' type changes. It controls whether a new selection is written to the settings file.
    ''' </summary>
    Public IsDropdownValueChanged As Boolean = False
    Public IsColumnsAdded As Boolean = False
    ''' <summary>
    ''' Settings table decrypted from the custom settings file when the form is created.
    ''' SaveSelectedOption builds an empty one with GetSettingsTable when this is Nothing.
    ''' </summary>
    Dim tList As DataTable = globals.DecryptDataTable(globals.Custom)

    ''' <summary>
    ''' Posts the lines in asInvoiceList to MYOB as one document, marks the order as exported in the
    ''' source database, and writes one report row per line. It returns True on success, or when the
    ''' user chooses to continue after an error. It returns False when MYOB cannot be reached, when
    ''' posting is stopped, or in service mode after any exception; ImportITQuoter then ends the
    ''' whole run.
    ''' </summary>
    Private Function commitITData(ByVal rv As DataRowView, ByVal importType As Integer) As Boolean
        ' A new MYOB instance is made for each order. The Finally block closes its connection on
        ' every path through the Try.
        Dim objMyob As Myob = Myob.GetMyobInstance(globals.gMyobType)
        ' open myob connection
        If Not objMyob.CanConnect(True) Then
            Return False
        End If
        Try

            ' The loop body runs at most once. AddInvoice gets the whole list, and the Exit For at
            ' the end leaves after the first entry, so obj is the order's first line.
            For Each obj As intoInvoice In asInvoiceList
                ' A False result from AddInvoice skips the source update and the report rows; the
                ' method still returns True after the Try, so the caller goes on to the next
                ' order.
                If Not objMyob.AddInvoice(asInvoiceList, importType) Then
                    Exit For
                End If
                ' update order in IT Quoter table
                globals.UpdateITQuoterSQLServer(obj.ItQouterUpdateQuery)
                ' one report row per posted line, as FormAutotask's commitData writes them
                For Each inv As intoInvoice In asInvoiceList
                    WriteReportRow(inv, importType)
                Next
                ' Stops the outer loop after one pass, so the document is posted only once.
                Exit For
            Next
        Catch exp As Global.System.Data.Odbc.OdbcException
            If objTrans IsNot Nothing Then
                objTrans.Rollback()
            End If
            globals.WriteLog(exp.ToString())
            If globals.IsServiceProcess = False Then
                ' Any answer other than No, meaning Yes, keeps the lists and continues the import.
                If MsgBox("Error: " & GetADONETError(exp) & ". Do you want to continue the import?", MsgBoxStyle.YesNo, "garroTia") <> vbNo Then
                    ' Exit Try jumps past End Try after the Finally block has closed the
                    ' connection, so the method reaches Return True and the caller goes on to the
                    ' next selected order.
                    Exit Try
                Else
                    'Clear list and stop processing

                    asInvoiceList.Clear()
                    asMiscallaneous.Clear()
                    asTimebilling.Clear()
                    asService.Clear()
                    asProfessional.Clear()
                    asItems.Clear()
                End If
            Else
                ' In service mode there is no prompt: the lists are emptied and the run stops at
                ' this order.
                asInvoiceList.Clear()
                asMiscallaneous.Clear()
                asTimebilling.Clear()
                asService.Clear()
                asProfessional.Clear()
                asItems.Clear()
            End If
            Return False
        Catch exp As Exception
            globals.WriteLog(exp.ToString())
            If globals.IsServiceProcess = False Then
                If MsgBox("Error: " & exp.Message & ". Do you want to continue the import?", MsgBoxStyle.YesNo, "garroTia") <> vbNo Then
                    Exit Try
                Else
                    'Clear list and stop processing

                    asInvoiceList.Clear()
                    asMiscallaneous.Clear()
                    asTimebilling.Clear()
                    asService.Clear()
                    asProfessional.Clear()
                    asItems.Clear()
                End If
            Else
                asInvoiceList.Clear()
                asMiscallaneous.Clear()
                asTimebilling.Clear()
                asService.Clear()
                asProfessional.Clear()
                asItems.Clear()
            End If
            Return False
        Finally
            ' Runs on success, on Return False and on Exit Try alike, so each call leaves MYOB
            ' disconnected.
            closeMyobConnection()
        End Try
        ' Reached after a normal pass, including one where AddInvoice returned False, and after
        ' the user chose to continue from an error.
        Return True
    End Function

    ''' <summary>
    ''' Writes a posted line to the ITQuoter report file of its layout; a purchase fills the sale
    ''' columns with its purchase date, number and status.
    ''' </summary>
    Private Sub WriteReportRow(ByVal inv As intoInvoice, ByVal importType As Integer)
        ' importType 0 is a sale, so sale date, customer number and sale status fill the document
        ' columns. Any other value uses the purchase date, number and status in the same columns,
        ' so one report layout serves both directions.
        Dim docDate As String = IIf(importType = 0, inv.SaleDate, inv.PurchaseDate).ToShortDateString()
        Dim docNumber As String = IIf(importType = 0, inv.CustomersNumber, inv.PurchaseNumber)
        Dim status As String = IIf(importType = 0, inv.SaleStatus, inv.PurchaseStatus)
        ' The line's InvoiceType picks the layout's parameter builder and report writer; a type
        ' not listed here writes no report row.
        Select Case inv.InvoiceType
            Case InvoiceType.Miscellaneous
                ' AccountNumber is passed twice because the builder takes the account both as the
                ' row key and as the account column.
                reportParams = GetMiscellaneousParams(reportName, inv.AccountNumber, inv.strLayoutType, inv.CoLastName, docDate, docNumber, inv.Description, inv.AccountNumber, inv.ExTaxAmount, inv.IncTaxAmount, inv.Memo, inv.TaxCode, inv.SalespersonLastName, inv.SalespersonFirstName, inv.GSTAmount, status, inv.InvoiceNumber)
                ' Miscellaneous, Time Billing and Service rows get the line's Category appended
                ' after the builder's parameters. Item and Professional rows do not.
                GenerateMiscellaneousReport("ITQuoter", reportParams.Concat({inv.Category}).ToArray())
            Case InvoiceType.Item
                ' Fixed "0" values fill the non-GST and tax-adjustment columns of the Item layout,
                ' in both the line and the freight positions.
                reportParams = GetItemParams(reportName, inv.ItemNumber, inv.strLayoutType, inv.CoLastName, inv.AddressLine1, inv.AddressLine2, inv.AddressLine3, inv.AddressLine4, inv.InvoiceNumber, docDate, docNumber, inv.ItemNumber, inv.DeliveryStatus, inv.Quantity, inv.Description, inv.exTaxPrice, inv.exTaxPrice, inv.IncTaxPrice, inv.Discount, inv.ExTaxTotal, inv.IncTaxTotal, inv.Comment, inv.Memo, inv.SalespersonLastName, inv.SalespersonFirstName, inv.TaxCode, "0", inv.GSTAmount, "0", inv.FreightExTaxAmount, inv.FreightIncTaxAmount, inv.FreightTaxCode, "0", inv.FreightGSTAmount, "0", status, inv.ShippingDate.ToShortDateString())
                GenerateItemReport("ITQuoter", reportParams)
            Case InvoiceType.Professional
                ' The Professional layout also carries the line's detail date as a short date
                ' string.
                reportParams = GetProfessionalParams(reportName, inv.AccountNumber, inv.strLayoutType, inv.CoLastName, docDate, docNumber, inv.DeliveryStatus, inv.Description, inv.AccountNumber, inv.ExTaxAmount, inv.IncTaxAmount, inv.Comment, inv.Memo, inv.TaxCode, inv.SalespersonLastName, inv.SalespersonFirstName, inv.GSTAmount, status, inv.DetailDate.ToShortDateString(), inv.InvoiceNumber)
                GenerateProfessionalReport("ITQuoter", reportParams)
            Case InvoiceType.TimeBilling
                ' The Time Billing layout uses the activity id as its key, the note as its text,
                ' and hours and rate in place of quantity and price.
                reportParams = GetTimeBillingParams(reportName, inv.ActivityID, inv.strLayoutType, inv.CoLastName, docDate, inv.Note, docNumber, inv.DeliveryStatus, inv.HoursUnits, inv.Rate, inv.ActivityID, inv.ExTaxAmount, inv.IncTaxAmount, inv.Comment, inv.Memo, inv.TaxCode, inv.SalespersonLastName, inv.SalespersonFirstName, inv.GSTAmount, status, inv.DetailDate.ToShortDateString(), inv.InvoiceNumber)
                GenerateTimeBillingReport("ITQuoter", reportParams.Concat({inv.Category}).ToArray())
            Case InvoiceType.Service
                ' The Service layout carries the four address lines and the freight columns, with
                ' the same "0" placeholders as the Item layout.
                reportParams = GetServiceParams(reportName, inv.AccountNumber, inv.strLayoutType, inv.CoLastName, inv.AddressLine1, inv.AddressLine2, inv.AddressLine3, inv.AddressLine4, docDate, docNumber, inv.AccountNumber, inv.DeliveryStatus, inv.Description, inv.ExTaxAmount, inv.IncTaxAmount, inv.Comment, inv.Memo, inv.SalespersonLastName, inv.SalespersonFirstName, inv.TaxCode, "0", inv.GSTAmount, "0", inv.FreightExTaxAmount, inv.FreightIncTaxAmount, inv.FreightTaxCode, "0", inv.FreightGSTAmount, "0", status, inv.ShippingDate.ToShortDateString(), inv.InvoiceNumber)
                GenerateServiceReport("ITQuoter", reportParams.Concat({inv.Category}).ToArray())
        End Select
    End Sub

    ''' <summary>
    ''' Holds an insert statement, the date it belongs to and the message to report on success; the
    ''' two comparers below sort such entries by that date.
    ''' </summary>
    Public Class InvoiceItemData
        Public strInsert As String
        Public iDate As DateTime
        Public successString As String

        Public Sub New(ByVal sIns As String, ByVal curDate As DateTime, ByVal curSuccess As String)
            strInsert = sIns
            iDate = curDate
            successString = curSuccess
        End Sub
    End Class
    ''' <summary>
    ''' Orders InvoiceItemData entries oldest first by iDate.
    ''' </summary>
    Public Class InvoiceItemComparerAscending
        Implements IComparer(Of InvoiceItemData)
        Public Function Compare(ByVal x As InvoiceItemData, ByVal y As InvoiceItemData) As Integer Implements IComparer(Of InvoiceItemData).Compare
            Return x.iDate.CompareTo(y.iDate)
        End Function
    End Class

    ''' <summary>
    ''' Orders InvoiceItemData entries newest first by swapping the operands of the date comparison.
    ''' </summary>
    Public Class InvoiceItemComparerDescending
        Implements IComparer(Of InvoiceItemData)
        Public Function Compare(ByVal x As InvoiceItemData, ByVal y As InvoiceItemData) As Integer Implements IComparer(Of InvoiceItemData).Compare
            Return y.iDate.CompareTo(x.iDate)
        End Function
    End Class

    ''' <summary>
    ''' Prepares the form. It loads MYOB and import settings, defaults the import type to Sales, and
    ''' then restores the type and import-as choices last saved in the custom settings file.
    ''' </summary>
    Public Sub FormITQuoter_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load


        ' The test button and the service-mode check box appear only when a debugger is attached.
        btnTest.Visible = Debugger.IsAttached
        IsDropdownValueChanged = False
        loadMyobSettings()
        loadConfiguration()

        ' Sales is set first so that a settings file without a usable saved type still leaves a
        ' valid choice.
        cboImportType.Text = "Sales"
        If Debugger.IsAttached Then
            CheckBox1.Visible = True

        Else
            CheckBox1.Visible = False
        End If

        ' Settings columns are read by position: index 2 is ImportTypeLastSelected and index 3 is
        ' ImportAsLastSelected, following the column order in GetSettingsTable.
        If System.IO.File.Exists(globals.Custom) Then
            Dim ImportTypeLastSelected As String
            Dim ImportAsLastSelected As String
            Dim dtSettings As DataTable = globals.DecryptDataTable(globals.Custom)

            ImportTypeLastSelected = dtSettings.Rows(0).ItemArray(2).ToString
            ImportAsLastSelected = dtSettings.Rows(0).ItemArray(3).ToString
            ' FindStringExact returns -1 for a name that is not in the list, which leaves the box
            ' with no selection.
            cboImportType.SelectedIndex = cboImportType.FindStringExact(ImportTypeLastSelected)
            cboImportAs.SelectedIndex = cboImportAs.FindStringExact(ImportAsLastSelected)

        End If

    End Sub

    ''' <summary>
    ''' Resolves the supplier of one purchase order against MYOB. It fetches the supplier's email
    ''' from the source database, takes the delivery address from the order row, and checks the name
    ''' against the loaded MYOB names and then the supplier mapping file. If the supplier is still
    ''' unknown, it opens the new-supplier form. It returns False when the user cancels or the row
    ''' cannot be read; it also exits without a value when the email query fails, which the caller
    ''' treats as False.
    ''' </summary>
    Private Function ITHeaderPurchase(ByVal drv As DataRowView, ByVal drvConfig As DataRowView, ByVal objMyob As Myob) As Boolean
        Dim intAnswer As Integer = 0
        Dim blnInMYOB As Boolean = False
        Dim nextcust As Integer = 0
        ' Shared address globals are cleared first so that values from the previous order cannot
        ' leak into this one when a lookup fails part way.
        gstrTerritoryName = ""
        gstrAddr1 = ""
        gstrAddr2 = ""
        gstrCity = ""
        gstrPhone = ""
        gstrState = ""
        gstrPostCode = ""
        gstrCountry = ""
        gstrEmail = ""
        Dim custDt As New DataTable()
        Dim msg As String
        Dim frmCust As frmNewSupplier
        Try

            ' The supplier id goes in as a SQL parameter, while the connection string is built
            ' from the decrypted config row.
            Dim Command As String = "exec dbo.proc_FetchITQuoterSupplier @p_SupplierId = @supplierId"
            Dim da As New SqlClient.SqlDataAdapter(Command, "Data Source=" & drvConfig("Server").ToString & ";" &
                              "Initial Catalog=" & drvConfig("Database").ToString & ";" &
                              "User ID=" & drvConfig("Username").ToString & ";" &
                              "Password=" & drvConfig("Password").ToString)
            da.SelectCommand.Parameters.AddWithValue("@supplierId", drv(objITQouterVersion.supplierid))
            da.Fill(custDt)
            da.Dispose()

            ' Only the first returned row is used; an empty result throws here and is reported
            ' through the catch below.
            gstrEmail = custDt.Rows(0)("email").ToString.Trim

        Catch exp As Exception

            If globals.IsServiceProcess = False Then
                MsgBox("Unable to open IT Quoter Connection - Validation " & exp.Message, MsgBoxStyle.Critical, "intoITQuoter")
            Else
                globals.WriteLog("Unable to open IT Quoter Connection - Validation " & exp.ToString)
            End If
            ' Exit Function returns the default False, so the caller skips this order.
            Exit Function

        End Try

        ' Reloads the MYOB supplier list for each order and publishes its count and contents
        ' through the shared globals used by the name check below.
        Dim items As List(Of Supplier) = objMyob.GetSuppliers

        gintMax = items.Count
        SuppliersList = items

        Try
            ' The supplier name comes from the order row itself, not from the source query above.
            mstrCustName = drv(objITQouterVersion.suppliername).ToString

            ' Names are compared case-insensitively by upper-casing both sides; the first match
            ' ends the scan.
            For nextcust = 0 To gintMax - 1
                If UCase(mstrCustName) = garrNames(nextcust).ToUpper Then
                    blnInMYOB = True
                    Exit For
                End If
            Next

            gstrContactLastName = ""
            gstrContactFirstName = ""
            ' The purchase's delivery details become the supplier address; the second address line
            ' is left empty.
            gstrAddr1 = drv("delivery_address").ToString.Trim
            gstrAddr2 = ""
            gstrCity = drv("delivery_city").ToString.Trim
            gstrPhone = drv("delivery_phone").ToString.Trim
            gstrState = drv("delivery_state").ToString.Trim
            gstrCountry = drv("delivery_country").ToString.Trim
            gstrPostCode = drv("delivery_pcode").ToString.Trim

        Catch exp As Exception

            If globals.IsServiceProcess = False Then
                MsgBox("Unable to open IT Quoter Connection - Validation " & exp.Message, MsgBoxStyle.Critical, "intoITQuoter")
            Else
                globals.WriteLog("Unable to open IT Quoter Connection - Validation " & exp.ToString)
            End If

            Return False
        End Try

        ' When the name is not found in MYOB, the mapping file can link this source name to an
        ' existing MYOB supplier.
        If blnInMYOB = False Then
            If System.IO.File.Exists(globals.SupplierMappingList) Then

                Dim xmlDs As New DataSet("SupplierMap")
                Dim xmlTr As New XmlTextReader(globals.SupplierMappingList)
                xmlTr.XmlResolver = Nothing

                xmlDs.ReadXml(xmlTr)
                xmlTr.Close()

                ' Single quotes in the name are doubled because DataTable.Select takes a filter
                ' expression with quoted string literals; for example O'Brien becomes O''Brien.
                ' Only the first matching mapping row is used.
                Dim results = xmlDs.Tables(0).Select("SupplierSource='" & mstrCustName.Replace("'", "''") & "'")
                If results.Length > 0 Then
                    Dim cust As Supplier = objMyob.GetSupplier(Convert.ToString(results(0)("SupplierMYOB")))
                    If cust IsNot Nothing Then
                        mstrCustName = cust.SupplierName
                        gstrAddr1 = cust.StreetLine1
                        gstrAddr2 = cust.StreetLine2 + " " + cust.StreetLine3 + " " + cust.StreetLine4
                        gstrCity = cust.City
                        gstrPhone = cust.Phone1
                        gstrState = cust.State
                        gstrCountry = cust.Country
                        gstrPostCode = cust.PostCode
                        gblnIndividual = cust.IsIndividual
                        gstrEmail = cust.Email

                        blnInMYOB = True
                    End If
                End If
            End If
        End If

        ' Still unknown: Yes creates a new supplier, No maps the name to an existing one, and
        ' Cancel skips the order.
        If blnInMYOB = False Then
            msg = "The supplier " & mstrCustName & " does not exist in MYOB." & Environment.NewLine & "To create new supplier press YES" & _
                  Environment.NewLine & "To map with an existing supplier press NO" & Environment.NewLine & "To skip import press CANCEL"

            ' In service mode there is no one to answer, so the answer is always Yes and a new
            ' supplier is added.
            If globals.IsServiceProcess = False Then
                intAnswer = MsgBox(msg, MsgBoxStyle.YesNoCancel, "garroTia")
            Else
                globals.WriteLog("The supplier " & mstrCustName & " does not exist in MYOB." & Environment.NewLine & "Adding new supplier")
                intAnswer = MsgBoxResult.Yes
            End If
            gstrCustomer = mstrCustName
            If intAnswer = MsgBoxResult.Cancel Then
                Return False
            ElseIf intAnswer = MsgBoxResult.Yes Then
                frmCust = New frmNewSupplier(objMyob, True)
                gstrCustomer = mstrCustName
                gblnImport = True
            Else
                frmCust = New frmNewSupplier(objMyob, False)
                mstrCustName = gstrCustomer
            End If

            ' Reset before the form runs; ImportITQuoter stops this order if custValid is still
            ' False afterwards.
            custValid = False

            If globals.IsServiceProcess = False Then
                frmCust.ShowDialog()
            Else
                ' Without a window, the form's load and save handlers are called directly, which
                ' adds the supplier without showing anything.
                frmCust.frmNewSupplier_Load(Nothing, Nothing)
                frmCust.cmdSave_Click(Nothing, Nothing)
            End If

            If Not IsNothing(frmCust) Then
                frmCust.Dispose()
            End If
            ' Whatever name the form left in gstrCustomer becomes the supplier name written on the
            ' lines.
            mstrCustName = gstrCustomer
        Else
            ' A supplier found by name or through the mapping file counts as valid without the
            ' form.
            custValid = True
        End If

        ' True means the order may go on; the caller still checks custValid before reading its
        ' details.
        Return True
    End Function
    ''' <summary>
    ''' Resolves the customer of one sales order against MYOB. It reads the account and contact
    ''' details from the source database by the row's ACCOUNTID and CONTACTID, and checks the
    ''' account name against the loaded MYOB names and then the customer mapping file. If the
    ''' customer is still unknown, it opens the new-customer form. The return values and custValid
    ''' follow the same rules as ITHeaderPurchase.
    ''' </summary>
    Private Function ITHeader(ByVal drv As DataRowView, ByVal drvConfig As DataRowView, ByVal objMyob As Myob) As Boolean
        Dim intAnswer As Integer = 0
        Dim blnInMYOB As Boolean = False
        Dim nextcust As Integer = 0
        gstrTerritoryName = ""
        gstrAddr1 = ""
        gstrAddr2 = ""
        gstrCity = ""
        gstrPhone = ""
        gstrState = ""
        gstrPostCode = ""
        gstrCountry = ""
        gstrEmail = ""
        Dim custDt As New DataTable()
        Dim msg As String
        Dim frmCust As frmNewCustomers
        Try
            ' Both ids go in as SQL parameters to the details procedure; the connection string
            ' comes from the decrypted config row.
            Dim Command As String = "exec dbo.proc_AccountContactDetails @p_accountid = @accountId, @p_contactid = @contactId"
            Dim da As New SqlClient.SqlDataAdapter(Command, "Data Source=" & drvConfig("Server").ToString & ";" &
                              "Initial Catalog=" & drvConfig("Database").ToString & ";" &
                              "User ID=" & drvConfig("Username").ToString & ";" &
                              "Password=" & drvConfig("Password").ToString)
            da.SelectCommand.Parameters.AddWithValue("@accountId", drv("ACCOUNTID"))
            da.SelectCommand.Parameters.AddWithValue("@contactId", drv("CONTACTID"))
            da.Fill(custDt)
            da.Dispose()

        Catch exp As Exception

            If globals.IsServiceProcess = False Then
                MsgBox("Unable to open IT Quoter Connection - Validation " & exp.Message, MsgBoxStyle.Critical, "intoITQuoter")
            Else
                globals.WriteLog("Unable to open IT Quoter Connection - Validation " & exp.ToString)
            End If
            ' A failed query ends the function with the default False, so the caller skips this
            ' order.
            Exit Function

        End Try

        Dim items As List(Of Customer) = objMyob.GetCustomers

        gintMax = items.Count
        CustomersList = items

        ' Only the first row of the result is read; an empty result throws, and nothing in this
        ' method catches that.
        mstrCustName = custDt.Rows(0).Item("accountname").ToString.Trim

        ' Case-insensitive match against the first gintMax loaded MYOB names; the first match
        ' wins.
        For nextcust = 0 To gintMax - 1
            If UCase(mstrCustName) = garrNames(nextcust).ToUpper Then
                blnInMYOB = True
                Exit For
            End If
        Next

        gstrContactLastName = custDt.Rows(0).Item("lastname").ToString.Trim
        gstrContactFirstName = custDt.Rows(0).Item("firstname").ToString.Trim
        gstrAddr1 = custDt.Rows(0).Item("address").ToString.Trim
        gstrAddr2 = ""
        gstrCity = custDt.Rows(0).Item("city").ToString.Trim
        ' A non-empty extension is appended with no separator, for example phone "9555 1234" and
        ' extension "12" give "9555 1234Ext: 12". An empty extension adds nothing.
        gstrPhone = custDt.Rows(0).Item("phone").ToString.Trim + IIf(custDt.Rows(0).Item("phoneext").ToString.Trim = String.Empty, String.Empty, ("Ext: " + custDt.Rows(0).Item("phoneext").ToString.Trim)).ToString()
        gstrState = custDt.Rows(0).Item("state").ToString.Trim
        gstrCountry = custDt.Rows(0).Item("country").ToString.Trim
        gstrPostCode = custDt.Rows(0).Item("postcode").ToString.Trim
        gstrEmail = custDt.Rows(0).Item("email").ToString.Trim

        ' For an ODBC connection, a customer already in MYOB has single quotes doubled in every
        ' field, for example O'Neil becomes O''Neil, before the values go on to MYOB.
        If gMyobType = Global.garroTia.MyobType.MyobOdbc And blnInMYOB = True Then
            mstrCustName = mstrCustName.Replace("'", "''")
            gstrContactLastName = gstrContactLastName.Replace("'", "''")
            gstrContactFirstName = gstrContactFirstName.Replace("'", "''")
            gstrAddr1 = gstrAddr1.Replace("'", "''")
            gstrCity = gstrCity.Replace("'", "''")
            gstrPhone = gstrPhone.Replace("'", "''")
            gstrState = gstrState.Replace("'", "''")
            gstrCountry = gstrCountry.Replace("'", "''")
            gstrPostCode = gstrPostCode.Replace("'", "''")
            gstrEmail = gstrEmail.Replace("'", "''")
        End If

        If blnInMYOB = False Then
            If System.IO.File.Exists(globals.CustomerMappingList) Then

                Dim xmlDs As New DataSet("CustomerMap")
                Dim xmlTr As New XmlTextReader(globals.CustomerMappingList)
                xmlTr.XmlResolver = Nothing

                xmlDs.ReadXml(xmlTr)
                xmlTr.Close()

                ' Mapping file lookup on the source account name, with quotes doubled for the
                ' filter expression; only the first match is used.
                Dim results = xmlDs.Tables(0).Select("CustomerSource='" & mstrCustName.Replace("'", "''") & "'")
                If results.Length > 0 Then
                    Dim cust As Customer = objMyob.GetCustomer(Convert.ToString(results(0)("CustomerMYOB")))
                    If cust IsNot Nothing Then
                        mstrCustName = cust.CustomerName
                        gstrAddr1 = cust.StreetLine1
                        gstrAddr2 = cust.StreetLine2 + " " + cust.StreetLine3 + " " + cust.StreetLine4
                        gstrCity = cust.City
                        gstrPhone = cust.Phone1
                        gstrState = cust.State
                        gstrCountry = cust.Country
                        gstrPostCode = cust.PostCode
                        gblnIndividual = cust.IsIndividual
                        gstrEmail = cust.Email

                        blnInMYOB = True
                    End If
                End If
            End If
        End If

        ' Same create, map or skip choice as for suppliers, with Yes chosen automatically in
        ' service mode.
        If blnInMYOB = False Then
            msg = "The customer " & mstrCustName & " does not exist in MYOB." & Environment.NewLine & "To create new customer press YES" & _
                  Environment.NewLine & "To map with an existing customer press NO" & Environment.NewLine & "To skip import press CANCEL"

            If globals.IsServiceProcess = False Then
                intAnswer = MsgBox(msg, MsgBoxStyle.YesNoCancel, "garroTia")
            Else
                globals.WriteLog("The customer " & mstrCustName & " does not exist in MYOB." & Environment.NewLine & "Adding new customer")
                intAnswer = MsgBoxResult.Yes
            End If
            gstrCustomer = mstrCustName

            If intAnswer = MsgBoxResult.Cancel Then
                Return False
            ElseIf intAnswer = MsgBoxResult.Yes Then
                frmCust = New frmNewCustomers(objMyob, True)
                gstrCustomer = mstrCustName
                gblnImport = True
            Else
                frmCust = New frmNewCustomers(objMyob, False)
                mstrCustName = gstrCustomer
            End If

            ' Cleared before the form so that only a completed form can let the order continue.
            custValid = False

            If globals.IsServiceProcess = False Then
                frmCust.ShowDialog()
            Else
                frmCust.frmNewCustomers_Load(Nothing, Nothing)
                frmCust.cmdSave_Click(Nothing, Nothing)
            End If

            If Not IsNothing(frmCust) Then
                frmCust.Dispose()

            End If

            ' The form's result in gstrCustomer becomes the customer name for every line of this
            ' order.
            mstrCustName = gstrCustomer
        Else
            custValid = True

        End If

        Return True
    End Function

    ''' <summary>
    ''' Closes the MYOB connection and clears the main status text, which exists only when a window
    ''' is shown, before XML_Write runs.
    ''' </summary>
    Private Sub FormITQuoter_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        globals.CloseMyobConnection()

        If globals.IsServiceProcess = False Then
            FormMain.MainStatus.Text = ""
        End If
        XML_Write()

    End Sub
    ''' <summary>
    ''' Normalises every column of one row in place. DBNull becomes an empty string for text
    ''' columns, 0 for numeric type names, and Nothing for other reference types. Non-null text has
    ''' single quotes doubled, and tabs, carriage returns and double quotes turned into spaces, so
    ''' "5" x 2'" becomes "5  x 2''" with the inch mark replaced by a space.
    ''' </summary>
    Private Sub HandleDoubleQuotes(ByVal dv As DataRowView)
        Dim ncol As Integer = 0
        ' The upper bound is evaluated once, so the column count comes from one copy of the view's
        ' table.
        For ncol = 0 To dv.DataView.ToTable.Columns.Count - 1
            Try
                If dv.Item(ncol) Is Global.System.DBNull.Value Then
                    Select Case dv.Row.Table.Columns(ncol).DataType.Name.ToLower
                        Case "string"
                            dv.Item(ncol) = ""
                        ' Matched on the lower-cased .NET type name, so Int32, Int64, Decimal and
                        ' Double columns get 0; a Single column is not in the list and is left as
                        ' DBNull.
                        Case "integer", "int", "int16", "int32", "int64", "decimal", "float", "double", "tinyint", "small", "currency", "money"

                            dv.Item(ncol) = 0
                        Case Else
                            ' Value-type columns not listed above keep their DBNull.
                            If dv.Row.Table.Columns(ncol).DataType.IsClass = True Then
                                dv.Item(ncol) = Nothing
                            End If

                    End Select
                Else
                    ' Only System.String columns are rewritten; numbers and dates keep their
                    ' values.
                    If dv.Row.Table.Columns(ncol).DataType Is GetType(System.String) Then
                        dv.Item(ncol) = dv.Item(ncol).ToString.Replace("'", "''").Replace(vbTab, " ").Replace(vbCr, " ").Replace(Chr(34), " ")
                    End If
                End If
            Catch exp As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Picks the document date for a line from the config row. The SaleDate column applies when
    ''' importType is 0, and PurchaseDate otherwise. "Created Date" and "Closed Date" take the
    ''' order's timestamps; any other setting gives today's short date.
    ''' </summary>
    Public Function SelectDate(ByVal importType As Integer, ByVal curDv As DataRowView, ByVal dvConfig As DataRowView) As String
        Dim dtType As String = IIf(importType = 0, "SaleDate", "PurchaseDate").ToString()

        If dvConfig(dtType).ToString() = "Created Date" Then
            Return Convert.ToString(curDv(objITQouterVersion.createddatetime))
        ElseIf dvConfig(dtType).ToString() = "Closed Date" Then

            Return Convert.ToString(curDv(objITQouterVersion.closeddatetime))
        Else

            ' Returned as a short date string so that the caller's Date.TryParse reads it in the
            ' same culture.
            Return Today.ToShortDateString
        End If
    End Function


    ''' <summary>
    ''' Same choice as SelectDate, except that a blank closed date falls back to the created date.
    ''' For example, an order that has not been closed yet, with "Closed Date" configured, still
    ''' gets its creation date, so CDate in ImportITQuoter has a value to parse.
    ''' </summary>
    Public Function SelectSaleDate(ByVal importType As Integer, ByVal curDv As DataRowView, ByVal dvConfig As DataRowView) As String
        Dim dtType As String = IIf(importType = 0, "SaleDate", "PurchaseDate").ToString()

        If dvConfig(dtType).ToString() = "Created Date" Then
            Return Convert.ToString(curDv(objITQouterVersion.createddatetime))
        ElseIf dvConfig(dtType).ToString() = "Closed Date" Then
            ' The result is assigned to the function name and returned at End Function, so the
            ' fallback below can replace it.
            SelectSaleDate = Convert.ToString(curDv(objITQouterVersion.closeddatetime))

            If String.IsNullOrWhiteSpace(SelectSaleDate) Then
                SelectSaleDate = Convert.ToString(curDv(objITQouterVersion.createddatetime))
            End If
        Else

            Return Today.ToShortDateString
        End If
    End Function

    ''' <summary>
    ''' Passes the upper-cased import type, so the name built for the report reads "ITQuoter SALES -
    ''' ..." or "ITQuoter PURCHASES - ...".
    ''' </summary>
    Private Sub cmdITImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdITImport.Click
        BtnImportClickEvent(cboImportType.Text.ToUpper)
    End Sub

    ''' <summary>
    ''' Runs one import and then reloads the grid so that exported orders drop out or show their new
    ''' state. It is public, so it can start an import without the button.
    ''' </summary>
    Public Sub BtnImportClickEvent(Optional ByVal strImportType As String = "Sales")
        ' The report name holds the type and the current date and time, so each run writes a
        ' distinct name.
        reportName = "ITQuoter " & strImportType & " - " & Now.ToShortDateString & " - " & Now.ToLongTimeString
        ' A case-insensitive "SALES" gives importType 0; any other text, including the default
        ' "Sales" in upper case, gives 0 only when it says sales, and purchases give 1.
        ImportITQuoter(IIf(strImportType.ToUpper = "SALES", 0, 1))
        ' The refresh runs even when the import stopped early, so the grid always reflects the
        ' source database after a run.
        BtnRefreshClickEvent()
        globals.CloseMyobConnection()
    End Sub

    ''' <summary>
    ''' Stores the user's last import type and import-as choice in the encrypted settings file, but
    ''' only after the user has clicked the import-as box.
    ''' </summary>
    Public Sub SaveSelectedOption(ByVal ImportType As String, ByVal ImportAs As String)
        If IsDropdownValueChanged Then
            If tList Is Nothing Then
                tList = GetSettingsTable()
            End If

            ' For Sales, ImportAsSale takes ImportAs when it is Invoice, Order or Bill, and keeps
            ' its old value otherwise; for Purchases it is left unchanged. For example, ("Sales",
            ' "Order") sets ImportAsSale to "Order" and leaves ImportAsPurchase as it was.
            tList.Rows(0).Item("ImportAsSale") = IIf(ImportType = "Sales", IIf(ImportAs = "Invoice", "Invoice", IIf(ImportAs = "Order", "Order", IIf(ImportAs = "Bill", "Bill", tList.Rows(0).Item("ImportAsSale")))), tList.Rows(0).Item("ImportAsSale"))
            tList.Rows(0).Item("ImportAsPurchase") = IIf(ImportType = "Purchases", IIf(ImportAs = "Invoice", "Invoice", IIf(ImportAs = "Order", "Order", IIf(ImportAs = "Bill", "Bill", tList.Rows(0).Item("ImportAsPurchase")))), tList.Rows(0).Item("ImportAsPurchase"))
            ' Both last-selected columns are written for either type; FormITQuoter_Load reads them
            ' back by position.
            tList.Rows(0).Item("ImportTypeLastSelected") = ImportType
            tList.Rows(0).Item("ImportAsLastSelected") = ImportAs
            tList.AcceptChanges()
            ' The whole table is written back encrypted; only row 0 is ever used.
            globals.EncryptDataTable(tList, globals.Custom)
        End If
    End Sub

    ''' <summary>
    ''' Builds the default settings table with one row of four empty columns. The column order
    ''' matters because the load and type-change handlers read the columns by index 0 to 3.
    ''' </summary>
    Public Function GetSettingsTable() As DataTable
        Dim tbl As New DataTable("Custom")
        tbl.Columns.Add("ImportAsSale")
        tbl.Columns.Add("ImportAsPurchase")
        tbl.Columns.Add("ImportTypeLastSelected")
        tbl.Columns.Add("ImportAsLastSelected")
        tbl.AcceptChanges()

        ' Exactly one row is added; every reader of this table uses Rows(0).
        tbl.Rows.Add(tbl.NewRow)
        tbl.Rows(0).Item("ImportAsSale") = ""
        tbl.Rows(0).Item("ImportAsPurchase") = ""
        tbl.Rows(0).Item("ImportTypeLastSelected") = ""
        tbl.Rows(0).Item("ImportAsLastSelected") = ""
        tbl.AcceptChanges()
        Return tbl

    End Function
    ''' <summary>
    ''' Imports the checked orders of the grid into MYOB as sales (importType 0) or purchases
    ''' (importType 1). For each selected order it resolves the customer or supplier, loads the
    ''' detail lines, maps each line to a layout and code, computes its tax and totals, and builds
    ''' one intoInvoice per line. It then hands the order to commitITData and stops the run when
    ''' commitITData returns False. Config and allocation files must exist, and BtnRefreshClickEvent
    ''' must have set objITQouterVersion and ITQuoteTbl.
    ''' </summary>
    Private Sub ImportITQuoter(ByVal importType As Integer)

        Dim itDs As DataSet
        Dim mapDs As DataSet


        Dim itemPO As String
        Dim itemCoLname As String
        Dim itemNotes As String
        Dim strNumberSource As String
        Dim itemFreight As Decimal
        Dim itemTaxCode As String
        Dim itemSuppDate As String

        Dim strDescription As String
        Dim itemDelStatus As String
        Dim decExTax As Decimal
        Dim decIncTax As Decimal
        Dim decQuantity As Decimal
        Dim decTax As Decimal
        Dim decTotalEx As Decimal
        Dim decTotalInc As Decimal
        Dim strItemCode As String
        Dim i As Integer
        Dim strContactName As String
        Dim strSalespersonLastName As String
        Dim strContactFirstName As String
        Dim strOrderId As String
        Dim strSalespersonFirstName As String
        Dim strSupDocRef As String
        Dim strOrderRef As String
        Dim strCostODN As String
        Dim strCostDescription As String
        Dim decCostFITotal As Decimal
        Dim strLayout As String
        Dim mapRow As Integer
        Dim isMapped As Boolean
        Dim blnInvoicePut As Boolean

        Dim objMyob As garroTia.Myob
        Dim dateParam As DateTime
        Dim shippingDate As Nullable(Of DateTime)

        ' An empty grid or a grid with no checked row ends the import before any file is read or
        ' any connection is opened.
        If GrdViewList.Rows.Count <= 0 Then
            If globals.IsServiceProcess = False Then
                MsgBox("Cannot Import. There is nothing to import from IT Quoter", MsgBoxStyle.OkOnly, "IT Quoter")
            Else
                globals.WriteLog("Cannot Import. There is nothing to import from IT Quoter")
            End If
            Exit Sub
        Else
            Dim hasSelectedItems As Boolean = False
            For i = 0 To GrdViewList.Rows.Count - 1
                If CBool(GrdViewList.Rows(i).Cells(0).Value) Then
                    hasSelectedItems = True
                    Exit For
                End If
            Next
            If hasSelectedItems = False Then
                If globals.IsServiceProcess = False Then
                    MsgBox("Cannot Import. There is nothing selected to import from IT Quoter", MsgBoxStyle.OkOnly, "IT Quoter")
                Else
                    globals.WriteLog("Cannot Import. There is nothing selected to import from IT Quoter")
                End If
                Exit Sub
            End If
        End If

        ' Clears every working field so that this run starts from empty values.
        mstrBillingAddr1 = ""
        mstrBillingAddr2 = ""
        mstrBillingCity = ""
        mstrBillingRegion = ""
        mstrBillingCountry = ""
        mstrBillingPostalCode = ""
        mstrHourlyBillingRate = ""
        mstrExtendedPrice = ""
        mstrTerritoryName = ""
        mstrCustName = ""
        mstrInvoiceDate = ""
        mstrInvoiceNumber = ""
        mstrBillableHours = ""
        mstrItemName = ""
        mstrTicket = ""
        mstrResourceName = ""
        mstrContact = ""
        mstrItemDate = ""
        mstrQuantity = ""
        mstrContractType = ""
        mstrTypeOfTransaction = ""
        mstrGrossAmount = ""
        mstrATCode = ""
        mstrRoleName = ""
        mstrDelStat = ""

        mblnEndBatch = False
        mblnEndInvoiceItem = False
        mblnWarning = False
        mlngInvoiceNumber = 0

        mstrSummaryNotes = ""
        mstrTicketNumber = ""
        mstrTicketTitle = ""
        mstrCostDescription = ""

        Dim useMappingList As Boolean = False
        Dim isTableMapping As Boolean = False

        Dim strDefaultExpenseAccount As String = String.Empty
        Dim strDefaultIncomeAccount As String = String.Empty

        Try

            ' Both the config file and the sales allocation file must exist, for sales and
            ' purchases alike; otherwise nothing is imported.
            If Not System.IO.File.Exists(globals.ITConfigFileName) Or Not System.IO.File.Exists(globals.ITAllocationFileName) Then
                If globals.IsServiceProcess = False Then
                    MsgBox("Cannot Import. You need to set-up the configuration of the IT Quoter first", MsgBoxStyle.OkOnly, "It Quoter")
                Else
                    globals.WriteLog("Cannot Import. You need to set-up the configuration of the IT Quoter first")
                End If

                Exit Sub
            Else
                ' The config is decrypted into a copy so that the DataSet owns its own table.
                CheckAndEncryptFile(globals.ITConfigFileName)
                itDs = New DataSet

                itDs.Tables.Add(DecryptDataTable(globals.ITConfigFileName).Copy)
                itDs.AcceptChanges()

                If itDs.Tables.Count > 0 AndAlso itDs.Tables(0).Rows.Count > 0 Then
                    ' MappingType chooses how lines get their MYOB code: "glmapping" takes the
                    ' product code as an Item and creates it in MYOB when missing; "tablemapping"
                    ' looks the GL code up in the allocation table. The comparison ignores case,
                    ' and any other value enables neither.
                    useMappingList = Convert.ToString(itDs.Tables(0).Rows(0).Item("MappingType")).Equals("glmapping", StringComparison.OrdinalIgnoreCase)
                    isTableMapping = Convert.ToString(itDs.Tables(0).Rows(0).Item("MappingType")).Equals("tablemapping", StringComparison.OrdinalIgnoreCase)
                    strDefaultExpenseAccount = Convert.ToString(itDs.Tables(0).Rows(0).Item("DefaultExpenseAccount"))
                    strDefaultIncomeAccount = Convert.ToString(itDs.Tables(0).Rows(0).Item("DefaultIncomeAccount"))
                End If

                ' Sales use the sales allocation file and purchases the purchase allocation file;
                ' the file is checked, encrypted if needed, and decrypted into mapDs.
                CheckAndEncryptFile(IIf(importType = 0, globals.ITAllocationFileName, globals.ITAllocationPurchaseFileName).ToString)
                mapDs = New DataSet
                mapDs.Tables.Add(DecryptDataTable(IIf(importType = 0, globals.ITAllocationFileName, globals.ITAllocationPurchaseFileName).ToString).Copy)
                mapDs.AcceptChanges()

                ' Names the allocation column that marks a mapping as excluded for this direction.
                Dim isExcludedField As String = IIf(importType = 0, "IsExcludedSale", "IsExcludedPurchase").ToString
                objMyob = Myob.GetMyobInstance(gMyobType)
                ' open myob connection
                If Not objMyob.CanConnect(True) Then
                    cmdITImport.Enabled = True
                    Exit Sub
                End If

                ' Loads the full MYOB customer or supplier list once for the run; the header
                ' lookups reload it per order.
                If importType = 0 Then
                    Dim items As List(Of Customer) = objMyob.GetCustomers

                    gintMax = items.Count
                    CustomersList = items
                Else
                    Dim items As List(Of Supplier) = objMyob.GetSuppliers

                    gintMax = items.Count
                    SuppliersList = items
                End If

                ' The check boxes are read into a list before the loop, so changes made in the
                ' grid while DoEvents runs below do not change which orders are imported. Rows
                ' whose check cell was never set count as unchecked.
                Dim rowSelected As List(Of Boolean) = New List(Of Boolean)
                For nExp As Integer = 0 To GrdViewList.Rows.Count - 1
                    If IsNothing(GrdViewList.Rows(nExp).Cells(0).Value) Then
                        rowSelected.Add(False)
                    Else
                        rowSelected.Add(CBool(GrdViewList.Rows(nExp).Cells(0).Value))
                    End If
                Next

                ' Walks the master table by index; rowSelected(x) only lines up with it while the
                ' grid rows stay in table order.
                For x As Integer = 0 To ITQuoteTbl.Rows.Count - 1
                    strDescription = ""
                    itemCoLname = ""
                    itemPO = ""
                    strSalespersonLastName = ""
                    strSalespersonFirstName = ""
                    strContactName = ""
                    strContactFirstName = ""
                    strSupDocRef = ""
                    strItemCode = ""
                    strLayout = ""
                    itemTaxCode = ""
                    itemDelStatus = ""
                    strCostDescription = ""
                    itemNotes = ""
                    strCostODN = ""
                    decQuantity = 0
                    decTotalEx = 0
                    decTax = 0
                    decCostFITotal = 0
                    itemFreight = 0
                    decTotalInc = 0
                    strOrderId = ""
                    ' Unchecked orders still reach the Clear at the end of the loop body but build
                    ' nothing.
                    If rowSelected(x) Then
                        ' Cleans the order row first, so later reads see empty strings and zeros
                        ' in place of DBNull, and quotes doubled.
                        HandleDoubleQuotes(ITQuoteTbl.DefaultView.Item(x))
                        ITQuoteTbl.AcceptChanges()
                        If importType = 0 Then
                            ' A False header result, from a cancel or a failed lookup, skips the
                            ' order without stopping the run.
                            If ITHeader(ITQuoteTbl.DefaultView.Item(x), itDs.Tables(0).DefaultView.Item(0), objMyob) = False Then
                                Continue For
                            End If
                        Else
                            If ITHeaderPurchase(ITQuoteTbl.DefaultView.Item(x), itDs.Tables(0).DefaultView.Item(0), objMyob) = False Then
                                Continue For
                            End If
                        End If
                        ITQuoteTbl.AcceptChanges()

                        ' Reached when the new-contact form did not confirm a customer or
                        ' supplier; this order is skipped and the rest go on.
                        If custValid = False Then

                            If globals.IsServiceProcess = False Then
                                MsgBox("Cannot continue the import. You have not mapped or add a customer to MYOB", MsgBoxStyle.OkOnly, "IT Quoter")
                            Else
                                globals.WriteLog("Cannot continue the import. You have not mapped or add a customer to MYOB")
                            End If

                            Continue For

                        End If

                        Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter()

                        If importType = 0 Then
                            ' The detail procedure name comes from the version object, and the
                            ' order id is passed as the @orderId parameter.
                            Dim spDetailsCmd As String = "exec " & objITQouterVersion.SalesDetailSPName & " @orderId"
                            da = New SqlClient.SqlDataAdapter(spDetailsCmd,
                                                     "Data Source=" & itDs.Tables(0).Rows(0).Item("Server").ToString & ";" &
                                                     "Initial Catalog=" & itDs.Tables(0).Rows(0).Item("Database").ToString & ";" &
                                                     "User ID=" & itDs.Tables(0).Rows(0).Item("Username").ToString & ";" &
                                                     "Password=" & itDs.Tables(0).Rows(0).Item("Password").ToString)
                            da.SelectCommand.Parameters.AddWithValue("@orderId", ITQuoteTbl.Rows(x)(objITQouterVersion.custorderid))
                        Else
                            Dim spSupDetailsCmd As String = "exec " & objITQouterVersion.PurchaseDetailSPName & " @orderId"
                            da = New SqlClient.SqlDataAdapter(spSupDetailsCmd,
                                                     "Data Source=" & itDs.Tables(0).Rows(0).Item("Server").ToString & ";" &
                                                     "Initial Catalog=" & itDs.Tables(0).Rows(0).Item("Database").ToString & ";" &
                                                     "User ID=" & itDs.Tables(0).Rows(0).Item("Username").ToString & ";" &
                                                     "Password=" & itDs.Tables(0).Rows(0).Item("Password").ToString)
                            da.SelectCommand.Parameters.AddWithValue("@orderId", ITQuoteTbl.Rows(x)(objITQouterVersion.suporderid))
                        End If


                        Dim dt As New DataTable

                        ' Fills the order's detail lines; each row becomes at most one invoice
                        ' line below.
                        da.Fill(dt)
                        da.Dispose()

                        If Not globals.IsServiceProcess Then
                            FormMain.MainStatus.Text = "Importing = " + mstrCustName
                            ' Each order adds 100 divided by the order count to the progress bar
                            ' and is capped at 100. For example, with 4 orders the steps are 25,
                            ' 50, 75, and then the fourth step hits the cap of 100.
                            If CInt(FormMain.ToolStripProgressBar1.Value + (100 / ITQuoteTbl.Rows.Count)) < 100 Then
                                FormMain.ToolStripProgressBar1.Value = FormMain.ToolStripProgressBar1.Value + (100 / ITQuoteTbl.Rows.Count)
                            Else
                                FormMain.ToolStripProgressBar1.Value = 100
                            End If

                        End If
                        ' Repaints and pumps messages so that the status text and progress bar
                        ' update during the import.
                        Refresh()
                        System.Windows.Forms.Application.DoEvents()
                        ' The configured Comments value becomes the Comment field of every line.
                        itemPO = itDs.Tables(0).Rows(0).Item("Comments").ToString
                        ' shippingDate is set only when the chosen date parses; it is declared
                        ' outside the loop and is not cleared per order.
                        If Date.TryParse(SelectDate(importType, ITQuoteTbl.DefaultView.Item(x), itDs.Tables(0).DefaultView.Item(0)), dateParam) Then
                            shippingDate = dateParam
                        End If
                        If importType = 0 Then
                            strSalespersonLastName = ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.lastname).ToString()
                            strSalespersonFirstName = ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.firstname).ToString()
                        End If
                        itemCoLname = mstrCustName
                        strContactName = gstrContactLastName
                        strContactFirstName = gstrContactFirstName

                        If importType = 0 Then
                            ' This value is replaced for each line by the GST computation further
                            ' down.
                            decTax = Math.Round(CDec(ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.sale_tax_rate)), 2)
                        Else
                            decTax = Math.Round(CDec(ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.purchase_tax_rate)), 2)
                        End If
                        ' CDate reads the selected date and ToString("d") turns it back into the
                        ' short date written on every line of the order.
                        itemSuppDate = CDate(SelectSaleDate(importType, ITQuoteTbl.DefaultView.Item(x), itDs.Tables(0).DefaultView.Item(0))).ToString("d")
                        ' The order's freight is rounded to cents; its tax is added to the first
                        ' line only.
                        itemFreight = Math.Round(CDec(ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.freightcharge)), 2)


                        ' For sales, the number source setting decides the document number and the
                        ' memo text. With order id 1234 the reference is "CO-1234".
                        If importType = 0 Then
                            strOrderId = ITQuoteTbl.Rows(x).Item(objITQouterVersion.custorderid).ToString
                            strOrderRef = "CO-" + strOrderId
                            strSupDocRef = ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.customerporef).ToString()
                            itemNotes = ""
                            strNumberSource = itDs.Tables(0).Rows(0).Item("invoiceType").ToString()
                            Select Case strNumberSource
                                Case "Quote ID"

                                    mstrInvoiceNumber = ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.quoteid).ToString()
                                    strCostDescription = "Invoice ID: " & strOrderRef

                                Case "Customer Order ID"

                                    ' "Customer Order ID" strips the dash, so order 1234 gets
                                    ' document number "CO1234", and the memo names the quote.
                                    mstrInvoiceNumber = strOrderRef.Replace("-", "")
                                    strCostDescription = "Quote ID: " & ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.quoteid).ToString()
                                Case Else

                                    ' Any other source leaves the number empty, so MYOB gets no
                                    ' number from the import, and the memo names both the quote
                                    ' and the order.
                                    mstrInvoiceNumber = ""
                                    strCostDescription = "Quote ID: " & ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.quoteid).ToString()
                                    strCostDescription = strCostDescription + ", Customer Order #: " & strOrderRef


                            End Select


                        Else

                            ' A missing supplier reference becomes an empty SuppliersNumber on the
                            ' purchase lines.
                            If ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.supplierrefid) Is Global.System.DBNull.Value Then
                                strCostODN = ""
                            Else
                                strCostODN = Convert.ToString(ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.supplierrefid))
                            End If

                            ' The purchase number is the supplier order id with its dashes
                            ' removed.
                            strSupDocRef = ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.suporderid).ToString.Replace("-", "")
                            strNumberSource = itDs.Tables(0).Rows(0).Item("purchaseType").ToString()

                            ' Only the "Supplier Order ID" source puts a document number on
                            ' purchases; otherwise it stays empty and the memo names the supplier
                            ' id.
                            If strNumberSource = "Supplier Order ID" Then
                                mstrInvoiceNumber = ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.suporderid).ToString()
                                strCostDescription = "Supplier Order ID: " & mstrInvoiceNumber
                            Else
                                mstrInvoiceNumber = ""
                                strCostDescription = "Supplier ID: " & ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.supplierid).ToString()
                            End If

                            strOrderId = ITQuoteTbl.DefaultView.Item(x).Item(objITQouterVersion.suporderid).ToString()
                        End If

                        ' Each detail row may be skipped by Continue For. When nothing is skipped,
                        ' one intoInvoice is added, except for purchase lines mapped to Time
                        ' Billing, which have no purchase case.
                        For c = 0 To dt.Rows.Count - 1

                            isMapped = False

                            ' GL mapping always uses the Item layout, keyed by the row's product
                            ' code; rows with a blank code are dropped.
                            If useMappingList Then
                                strLayout = "Item"
                                strItemCode = dt.Rows(c).Item(objITQouterVersion.productcode).ToString
                                If String.IsNullOrWhiteSpace(strItemCode) Then
                                    Continue For
                                End If

                                ' A product missing from MYOB is created with the default and
                                ' per-line income and expense accounts.
                                Dim myobItem As garroTia.BusinessObjects.Item = objMyob.GetItem(strItemCode)
                                If myobItem Is Nothing Then
                                    Dim productName As String = dt.Rows(c).Item(objITQouterVersion.productname).ToString
                                    ' Names longer than 30 characters are cut to 30, so a
                                    ' 42-character product name keeps only its first 30
                                    ' characters.
                                    Dim nameLength As Integer = Len(productName)
                                    Dim maxLength As Integer = IIf(nameLength < 30, nameLength, 30)
                                    myobItem = New garroTia.BusinessObjects.Item With {
                                        .ItemCode = strItemCode,
                                        .ItemName = productName.Substring(0, maxLength),
                                        .DefaultExpenseAccountCode = strDefaultExpenseAccount,
                                        .DefaultIncomeAccountCode = strDefaultIncomeAccount,
                                        .ExpenseAccountCode = dt.Rows(c).Item(objITQouterVersion.glcode_costofsales).ToString,
                                        .IncomeAccountCode = dt.Rows(c).Item(objITQouterVersion.glcode_income).ToString}
                                    Dim addResult As String = objMyob.AddItem(myobItem)
                                    ' AddItem must answer "TRUE" or "success", ignoring case; any
                                    ' other answer logs the code and drops this line.
                                    If Not (addResult.Equals("TRUE", StringComparison.OrdinalIgnoreCase) OrElse addResult.Equals("success", StringComparison.OrdinalIgnoreCase)) Then
                                        globals.WriteLog(String.Format("Unable to create product '{0}' in MYOB", strItemCode))
                                        Continue For
                                    End If
                                End If
                            End If

                            ' Table mapping looks for the allocation row that matches this line's
                            ' GL code.
                            If isTableMapping Then
                                mapRow = -1
                                For m As Integer = 0 To mapDs.Tables(0).Rows.Count - 1
                                    ' And binds tighter than Or, so a row matches when its GLCode
                                    ' is "Text" and its code equals the line's GL description, or
                                    ' when it is "Integer" and its code equals the cost-of-sales
                                    ' GL code. Both comparisons ignore case, and the first match
                                    ' ends the search.
                                    If mapDs.Tables(0).Rows(m).Item("GLCode").ToString = "Text" And mapDs.Tables(0).Rows(m).Item("ItQuoterCode").ToString.ToUpper = dt.Rows(c).Item(objITQouterVersion.glcode_description).ToString.ToUpper Or mapDs.Tables(0).Rows(m).Item("GLCode").ToString = "Integer" And mapDs.Tables(0).Rows(m).Item("ItQuoterCode").ToString.ToUpper = dt.Rows(c).Item(objITQouterVersion.glcode_costofsales).ToString.ToUpper Then
                                        mapRow = m
                                        isMapped = True
                                        Exit For
                                    End If
                                    ' Rows flagged Default are remembered as the loop passes them.
                                    ' Without a match, the last default row seen is used, and
                                    ' isMapped stays False.
                                    If Not IsDBNull(mapDs.Tables(0).Rows(m).Item("Default")) AndAlso Convert.ToBoolean(mapDs.Tables(0).Rows(m).Item("Default")) Then
                                        mapRow = m
                                    End If
                                Next

                                ' With neither a match nor a default, the line is logged and
                                ' dropped.
                                If mapRow < 0 Then
                                    globals.WriteLog(String.Format("No mapping row and no default row for '{0}'", dt.Rows(c).Item(objITQouterVersion.glcode_description)))
                                    Continue For
                                End If

                                ' The exclusion flag is honoured only for a real match; a line
                                ' that falls back to the default row is never excluded.
                                If isMapped And mapDs.Tables(0).Rows(mapRow).Item(isExcludedField).ToString.ToUpper = "TRUE" Then
                                    Continue For
                                End If

                                ' The mapping row's layout picks the case below. Item codes are
                                ' kept as written, while account codes lose their dashes, so
                                ' "4-1000" becomes "41000".
                                strLayout = mapDs.Tables(0).Rows(mapRow).Item("LayOut").ToString
                                If strLayout.ToUpper = "ITEM" Then
                                    strItemCode = mapDs.Tables(0).Rows(mapRow).Item("Mapping").ToString
                                Else
                                    strItemCode = mapDs.Tables(0).Rows(mapRow).Item("Mapping").ToString.Replace("-", "")
                                End If
                            End If

                            ' The delivery setting is read from the mapping row at mapRow.
                            itemDelStatus = globals.GetDeliveryStatus(mapDs.Tables(0).Rows(mapRow).Item("Delivery").ToString)

                            ' Cleans the detail row before its text and numbers are read.
                            HandleDoubleQuotes(dt.DefaultView.Item(c))
                            dt.AcceptChanges()

                            ' The description is cut to 255 characters.
                            strDescription = Strings.Left(dt.Rows(c).Item(objITQouterVersion.productname).ToString, 255)

                            strDescription = strDescription.Replace(vbTab, " ")
                            strDescription = strDescription.Replace(vbCr, " ")
                            strDescription = strDescription.Replace(Chr(34), " ")
                            ' Quotes were already doubled by HandleDoubleQuotes, so this removes
                            ' both of them: "O'Neil cable" becomes "O''Neil cable" and then "ONeil
                            ' cable".
                            strDescription = strDescription.Replace("'", "")
                            strDescription = Trim(strDescription)

                            ' For ODBC, the description is wrapped in single quotes, so "ONeil
                            ' cable" becomes "'ONeil cable'".
                            If globals.gMyobType = Global.garroTia.MyobType.MyobOdbc Then
                                strDescription = "'" + strDescription + "'"
                            End If

                            ' Quantity is rounded to two decimals before any total is computed.
                            decQuantity = Math.Round(CDec(dt.Rows(c).Item(objITQouterVersion.qty)), 2)

                            ' Sales take the sell prices and purchases the buy prices, both
                            ' rounded to cents; the inc-tax price string is also kept in
                            ' mstrHourlyBillingRate.
                            If importType = 0 Then


                                mstrHourlyBillingRate = dt.Rows(c).Item(objITQouterVersion.sellinc).ToString()
                                decExTax = Math.Round(CDec(dt.Rows(c).Item(objITQouterVersion.sellex)), 2)
                                decIncTax = Math.Round(CDec(dt.Rows(c).Item(objITQouterVersion.sellinc)), 2)

                            Else


                                mstrHourlyBillingRate = dt.Rows(c).Item(objITQouterVersion.buyinc).ToString()
                                decExTax = Math.Round(CDec(dt.Rows(c).Item(objITQouterVersion.buyex)), 2)
                                decIncTax = Math.Round(CDec(dt.Rows(c).Item(objITQouterVersion.buyinc)), 2)


                            End If

                            ' "AUS" uses code GST at 10 percent and anything else uses S15 at 15
                            ' percent, applied to both the line and the freight. With price 20.00,
                            ' quantity 3 and freight 15.00 under "AUS", line tax is 6.00 and
                            ' freight tax is 1.50.
                            If gstrCountryDB = "AUS" Then
                                itemTaxCode = "GST"
                                decCostFITotal = Math.Round((itemFreight * 10) / 100, 2)
                                decTax = Math.Round((decExTax * decQuantity * 10) / 100, 2)

                                ' Freight tax goes only on the first detail row, c = 0, so the
                                ' first line's tax in that example becomes 7.50.
                                If c = 0 Then
                                    decTax = decTax + decCostFITotal
                                End If

                            Else
                                itemTaxCode = "S15"
                                decCostFITotal = Math.Round((itemFreight * 15) / 100, 2)
                                decTax = Math.Round((decExTax * decQuantity * 15) / 100, 2)

                                If c = 0 Then
                                    decTax = decTax + decCostFITotal
                                End If

                            End If

                            ' A zero or negative quantity sets the unit price to 0 after the tax
                            ' has been computed, so the line's ex-tax total becomes 0.
                            If decQuantity <= 0 Then
                                decExTax = 0
                            End If

                            ' Totals: ex-tax is price times quantity and inc-tax adds the line
                            ' tax. In the 20.00 x 3 example the first line gets 60.00 ex-tax and
                            ' 67.50 inc-tax; a later line with the same values gets 66.00.
                            decTotalEx = decExTax * decQuantity
                            decTotalInc = (decExTax * decQuantity) + decTax
                            ' The number is put on the document only when the number source
                            ' produced one.
                            blnInvoicePut = Not (mstrInvoiceNumber = "")


                            If importType = 0 Then

                                ' For sales, the layout name must match one of these five cases
                                ' exactly; any other name adds no line.
                                Select Case strLayout
                                    Case "Miscellaneous"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.InvoiceType = InvoiceType.Miscellaneous
                                        item.strLayoutType = strLayout
                                        item.Category = ""
                                        item.CoLastName = itemCoLname

                                        item.SaleDate = itemSuppDate
                                        item.CustomersNumber = strSupDocRef
                                        item.Description = strDescription

                                        item.AccountNumber = strItemCode

                                        item.ExTaxAmount = Convert.ToDouble(decTotalEx)
                                        item.IncTaxAmount = Convert.ToDouble(decTotalInc)
                                        item.Memo = strCostDescription
                                        item.TaxCode = itemTaxCode
                                        item.FreightTaxCode = itemTaxCode
                                        item.SalespersonLastName = strSalespersonLastName
                                        item.SalespersonFirstName = strSalespersonFirstName
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        ' Sale status is "O" when import-as is Order and "I"
                                        ' otherwise.
                                        item.SaleStatus = IIf(cboImportAs.Text.ToUpper = "ORDER", "O", "I").ToString()

                                        ' The update statement for the source order is built from
                                        ' its id, today's date as month abbreviation, day and
                                        ' year, the memo and the order owner; commitITData runs
                                        ' the first line's copy.
                                        item.ItQouterUpdateQuery = objITQouterVersion.SalesUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"


                                        item.mstrSummaryNotesExt = Nothing
                                        item.InvoiceNumber = mstrInvoiceNumber
                                        ' A shipping date is set only when the date parsed.
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If

                                        item.bPutInvoiceNumber = blnInvoicePut
                                        ' iDate is the sale date at the current time of day.
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)


                                    ' Item lines carry unit prices, quantity and freight along
                                    ' with their totals.
                                    Case "Item"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.CountryDB = gstrCountryDB

                                        item.InvoiceType = InvoiceType.Item
                                        item.strLayoutType = strLayout
                                        item.CoLastName = itemCoLname
                                        ' itemNotes is always empty here, so the first address
                                        ' line is blank.
                                        item.AddressLine1 = itemNotes
                                        item.AddressLine2 = ""
                                        item.AddressLine3 = ""
                                        item.AddressLine4 = ""
                                        item.SaleDate = itemSuppDate
                                        item.CustomersNumber = strSupDocRef

                                        item.ItemNumber = strItemCode
                                        item.DeliveryStatus = globals.GetDeliveryStatus(itemDelStatus)
                                        item.Quantity = Convert.ToDouble(decQuantity)
                                        item.Description = strDescription

                                        item.exTaxPrice = Convert.ToDouble(decExTax)
                                        item.IncTaxPrice = Convert.ToDouble(decIncTax)
                                        item.Discount = 0
                                        item.ExTaxTotal = Convert.ToDouble(decTotalEx)
                                        item.IncTaxTotal = Convert.ToDouble(decTotalInc)
                                        item.Comment = itemPO
                                        item.Memo = strCostDescription
                                        item.SalespersonLastName = strSalespersonLastName
                                        item.SalespersonFirstName = strSalespersonFirstName
                                        item.TaxCode = itemTaxCode
                                        item.NonGSTLCTAmount = 0
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        item.SaleStatus = IIf(cboImportAs.Text.ToUpper = "ORDER", "O", "I").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.SalesUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"


                                        item.mstrSummaryNotesExt = Nothing
                                        item.InvoiceNumber = mstrInvoiceNumber
                                        item.LCTAmount = 0
                                        ' Freight amounts are passed as text from the order row,
                                        ' with "0" when the column is DBNull; the freight tax
                                        ' amount itself is 0 because that tax is already in the
                                        ' first line's GSTAmount.
                                        item.FreightExTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge).ToString()).ToString()
                                        item.FreightIncTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc).ToString()).ToString()
                                        item.FreightTaxCode = itemTaxCode
                                        item.FreightNonGSTLCTAmount = 0

                                        item.FreightGSTAmount = 0
                                        item.FreightLCTAmount = 0
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If

                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)


                                    ' Professional lines post an amount to an account and carry
                                    ' the shipping date also as the detail date.
                                    Case "Professional"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.CountryDB = gstrCountryDB
                                        item.strLayoutType = strLayout
                                        item.InvoiceType = InvoiceType.Professional
                                        item.SaleDate = itemSuppDate

                                        item.CustomersNumber = strSupDocRef
                                        item.CoLastName = itemCoLname

                                        item.DeliveryStatus = globals.GetDeliveryStatus(itemDelStatus)
                                        item.Description = strDescription
                                        item.AccountNumber = strItemCode
                                        item.ExTaxAmount = Convert.ToDouble(decTotalEx)
                                        item.IncTaxAmount = Convert.ToDouble(decTotalInc)
                                        item.Comment = itemPO
                                        item.Memo = strCostDescription
                                        item.TaxCode = itemTaxCode
                                        item.FreightTaxCode = itemTaxCode
                                        item.SalespersonLastName = strSalespersonLastName
                                        item.SalespersonFirstName = strSalespersonFirstName
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        item.SaleStatus = IIf(cboImportAs.Text.ToUpper = "ORDER", "O", "I").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.SalesUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"


                                        item.mstrSummaryNotesExt = Nothing
                                        item.InvoiceNumber = mstrInvoiceNumber
                                        If shippingDate.HasValue Then
                                            item.DetailDate = shippingDate
                                        End If
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If
                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)


                                    Case "Service"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.CountryDB = gstrCountryDB
                                        item.strLayoutType = strLayout
                                        item.InvoiceType = InvoiceType.Service
                                        item.Category = ""

                                        item.CoLastName = itemCoLname
                                        item.AddressLine1 = itemNotes
                                        item.AddressLine2 = ""
                                        item.AddressLine3 = ""
                                        item.AddressLine4 = ""

                                        item.SaleDate = itemSuppDate
                                        item.CustomersNumber = strSupDocRef
                                        item.AccountNumber = strItemCode
                                        item.DeliveryStatus = globals.GetDeliveryStatus(itemDelStatus)
                                        item.Description = strDescription
                                        item.ExTaxAmount = Convert.ToDouble(decTotalEx)
                                        item.IncTaxAmount = Convert.ToDouble(decTotalInc)
                                        item.Comment = itemPO
                                        item.Memo = strCostDescription
                                        item.SalespersonLastName = strSalespersonLastName
                                        item.SalespersonFirstName = strSalespersonFirstName

                                        item.TaxCode = itemTaxCode
                                        item.NonGSTLCTAmount = 0
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        item.SaleStatus = IIf(cboImportAs.Text.ToUpper = "ORDER", "O", "I").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.SalesUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"
                                        item.mstrSummaryNotesExt = Nothing

                                        item.InvoiceNumber = mstrInvoiceNumber
                                        item.LCTAmount = 0
                                        item.FreightExTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge).ToString()).ToString()
                                        item.FreightIncTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc).ToString()).ToString()
                                        item.FreightTaxCode = itemTaxCode
                                        item.FreightNonGSTLCTAmount = 0

                                        item.FreightGSTAmount = 0
                                        item.FreightLCTAmount = 0
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If
                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)

                                    ' Time Billing lines use the activity id as the code and the
                                    ' description as the note.
                                    Case "Time Billing"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.CountryDB = gstrCountryDB
                                        item.strLayoutType = strLayout
                                        item.InvoiceType = InvoiceType.TimeBilling
                                        item.Category = ""

                                        item.CoLastName = itemCoLname

                                        item.SaleDate = itemSuppDate

                                        item.Note = strDescription
                                        item.CustomersNumber = strSupDocRef
                                        item.DeliveryStatus = globals.GetDeliveryStatus(itemDelStatus)

                                        ' Quantity becomes the hours and the ex-tax unit price the
                                        ' rate, so 3 units at 20.00 post as 3 hours at "20.00".
                                        item.HoursUnits = Convert.ToDouble(decQuantity)
                                        item.Rate = decExTax.ToString()
                                        item.ActivityID = strItemCode
                                        item.ExTaxAmount = Convert.ToDouble(decTotalEx)

                                        item.IncTaxAmount = Convert.ToDouble(decTotalInc)

                                        item.Comment = itemPO
                                        item.Memo = strCostDescription

                                        item.TaxCode = itemTaxCode
                                        item.FreightTaxCode = itemTaxCode
                                        item.SalespersonLastName = strSalespersonLastName
                                        item.SalespersonFirstName = strSalespersonFirstName
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        item.SaleStatus = IIf(cboImportAs.Text.ToUpper = "ORDER", "O", "I").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.SalesUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"

                                        item.mstrSummaryNotesExt = Nothing
                                        item.InvoiceNumber = mstrInvoiceNumber
                                        If shippingDate.HasValue Then
                                            item.DetailDate = shippingDate
                                        End If
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If
                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)


                                End Select

                            Else


                                ' Purchases support four layouts; a line mapped to Time Billing is
                                ' skipped.
                                Select Case strLayout

                                    Case "Miscellaneous"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.InvoiceType = InvoiceType.Miscellaneous
                                        item.strLayoutType = strLayout
                                        item.Category = ""
                                        item.CoLastName = itemCoLname

                                        ' Purchase lines fill the purchase date and number where
                                        ' sales fill the sale fields, which WriteReportRow reads
                                        ' back when importType is 1.
                                        item.PurchaseDate = itemSuppDate
                                        item.PurchaseNumber = strSupDocRef
                                        item.Description = strDescription

                                        item.AccountNumber = strItemCode

                                        item.ExTaxAmount = Convert.ToDouble(decTotalEx)
                                        item.IncTaxAmount = Convert.ToDouble(decTotalInc)
                                        item.Memo = strCostDescription
                                        item.TaxCode = itemTaxCode
                                        item.FreightTaxCode = itemTaxCode
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        ' Purchase status is "B" when import-as is Bill and "O"
                                        ' otherwise.
                                        item.PurchaseStatus = IIf(Me.cboImportAs.Text.ToUpper = "BILL", "B", "O").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.PurchaseUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"
                                        item.mstrSummaryNotesExt = Nothing

                                        ' The supplier's own reference from the order row becomes
                                        ' SuppliersNumber.
                                        item.SuppliersNumber = strCostODN
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If

                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)

                                    ' Purchase Item lines mirror the sales Item lines, with
                                    ' import-duty amounts at 0 in place of the sales
                                    ' tax-adjustment amounts.
                                    Case "Item"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.CountryDB = gstrCountryDB

                                        item.InvoiceType = InvoiceType.Item
                                        item.strLayoutType = strLayout
                                        item.CoLastName = itemCoLname
                                        item.AddressLine1 = itemNotes
                                        item.AddressLine2 = ""
                                        item.AddressLine3 = ""
                                        item.AddressLine4 = ""
                                        item.PurchaseDate = itemSuppDate
                                        item.PurchaseNumber = strSupDocRef

                                        item.ItemNumber = strItemCode
                                        item.DeliveryStatus = globals.GetDeliveryStatus(itemDelStatus)
                                        item.Quantity = Convert.ToDouble(decQuantity)
                                        item.Description = strDescription

                                        item.exTaxPrice = Convert.ToDouble(decExTax)
                                        item.IncTaxPrice = Convert.ToDouble(decIncTax)

                                        item.Discount = 0
                                        item.ExTaxTotal = Convert.ToDouble(decTotalEx)
                                        item.IncTaxTotal = Convert.ToDouble(decTotalInc)
                                        item.Comment = itemPO
                                        item.Memo = strCostDescription
                                        item.TaxCode = itemTaxCode
                                        item.NonGSTImportAmount = 0
                                        item.GSTAmount = Convert.ToDouble(decTax)

                                        item.PurchaseStatus = IIf(Me.cboImportAs.Text.ToUpper = "BILL", "B", "O").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.PurchaseUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"

                                        item.mstrSummaryNotesExt = Nothing
                                        item.SuppliersNumber = strCostODN

                                        item.ImportDutyAmount = 0
                                        item.FreightExTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge).ToString()).ToString()
                                        item.FreightIncTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc).ToString()).ToString()
                                        item.FreightTaxCode = itemTaxCode
                                        item.FreightNonGSTImportAmount = 0
                                        item.FreightGSTAmount = 0
                                        item.FreightImportDutyAmount = 0
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If

                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)


                                    Case "Professional"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.CountryDB = gstrCountryDB
                                        item.strLayoutType = strLayout
                                        item.InvoiceType = InvoiceType.Professional
                                        item.PurchaseDate = itemSuppDate

                                        item.PurchaseNumber = strSupDocRef

                                        item.CoLastName = itemCoLname

                                        item.DeliveryStatus = globals.GetDeliveryStatus(itemDelStatus)
                                        item.Description = strDescription
                                        item.AccountNumber = strItemCode
                                        item.ExTaxAmount = Convert.ToDouble(decTotalEx)
                                        item.IncTaxAmount = Convert.ToDouble(decTotalInc)
                                        item.Comment = itemPO
                                        item.Memo = strCostDescription
                                        item.TaxCode = itemTaxCode
                                        item.FreightTaxCode = itemTaxCode
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        item.PurchaseStatus = IIf(Me.cboImportAs.Text.ToUpper = "BILL", "B", "O").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.PurchaseUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"


                                        item.mstrSummaryNotesExt = Nothing
                                        item.SuppliersNumber = strCostODN
                                        If shippingDate.HasValue Then
                                            item.DetailDate = shippingDate
                                        End If
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If

                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)

                                    Case "Service"

                                        Dim item As intoInvoice = New intoInvoice()
                                        item.CountryDB = gstrCountryDB
                                        item.strLayoutType = strLayout
                                        item.InvoiceType = InvoiceType.Service
                                        item.Category = ""

                                        item.CoLastName = itemCoLname
                                        item.AddressLine1 = itemNotes
                                        item.AddressLine2 = ""
                                        item.AddressLine3 = ""
                                        item.AddressLine4 = ""

                                        item.PurchaseDate = itemSuppDate
                                        item.PurchaseNumber = strSupDocRef
                                        item.AccountNumber = strItemCode
                                        item.DeliveryStatus = globals.GetDeliveryStatus(itemDelStatus)
                                        item.Description = strDescription
                                        item.ExTaxAmount = Convert.ToDouble(decTotalEx)
                                        item.IncTaxAmount = Convert.ToDouble(decTotalInc)
                                        item.Comment = itemPO
                                        item.Memo = strCostDescription

                                        item.TaxCode = itemTaxCode
                                        item.NonGSTImportAmount = 0
                                        item.GSTAmount = Convert.ToDouble(decTax)
                                        item.PurchaseStatus = IIf(Me.cboImportAs.Text.ToUpper = "BILL", "B", "O").ToString()

                                        item.ItQouterUpdateQuery = objITQouterVersion.PurchaseUpdateSPName + " @p_orderid='" + strOrderId + "', @p_processeddatetime='" + Now.ToString("MMM dd, yyyy") + "', @p_exportdesc ='" + strCostDescription + "', @p_exportchangedetails='Imported to MYOB', @p_userid='" + ITQuoteTbl.DefaultView.Item(x).Item("orderowneruserid").ToString() + "'"


                                        item.mstrSummaryNotesExt = Nothing

                                        item.SuppliersNumber = strCostODN
                                        item.ImportDutyAmount = 0
                                        item.FreightExTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightcharge).ToString()).ToString()
                                        item.FreightIncTaxAmount = IIf(IsDBNull(ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc)), "0", ITQuoteTbl.Rows(x).Item(objITQouterVersion.freightchargeinc).ToString()).ToString()
                                        item.FreightTaxCode = itemTaxCode
                                        item.FreightNonGSTImportAmount = 0
                                        item.FreightGSTAmount = 0
                                        item.FreightImportDutyAmount = 0
                                        If shippingDate.HasValue Then
                                            item.ShippingDate = shippingDate
                                        End If

                                        item.bPutInvoiceNumber = blnInvoicePut
                                        item.iDate = CDate(itemSuppDate) + Date.Now.TimeOfDay
                                        item.MapTo = gstrMapTo
                                        asInvoiceList.Add(item)

                                End Select


                            End If

                        Next
                        ' One commit per order. A False result ends the whole run, so the
                        ' remaining selected orders are not imported.
                        If Not commitITData(itDs.Tables(0).DefaultView.Item(0), importType) Then
                            Exit For
                        End If

                        ' Clears the posted lines so that the next order starts with an empty
                        ' list.
                        asInvoiceList.Clear()
                    End If
                    ' Also runs for unchecked orders and for orders skipped by Continue For, so no
                    ' stray lines reach the next commit.
                    asInvoiceList.Clear()

                Next

                ' Released only after a full pass; an exception skips this and leaves disposal to
                ' the garbage collector.
                itDs.Dispose()
                mapDs.Dispose()
            End If

        Catch exp As Exception
            ' Any other failure ends the run, with a message box when a window is shown and a log
            ' entry in every mode.
            If globals.IsServiceProcess = False Then
                MsgBox("Error in IT Quoter - " & exp.Message, MsgBoxStyle.Critical, "intoITQuoter")
            End If
            globals.WriteLog(exp.ToString)

        Finally
            ' Closes MYOB whether the run finished, stopped or failed.
            closeMyobConnection()

        End Try


        ' The status text and progress bar are reset only when a window is shown.
        If globals.IsServiceProcess = False Then
            FormMain.MainStatus.Text = "Invoice Import Complete"

        End If

        If globals.IsServiceProcess = False Then
            FormMain.ToolStripProgressBar1.Value = 0
        End If

        ' All line lists are emptied after every run, so the next import starts clean.
        asInvoiceList.Clear()

        asMiscallaneous.Clear()

        asTimebilling.Clear()

        asService.Clear()

        asProfessional.Clear()

        asItems.Clear()
        closeMyobConnection()

    End Sub


    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        BtnRefreshClickEvent()
    End Sub

    ''' <summary>
    ''' Reloads the master list of orders from the source database for the chosen import type and
    ''' rebinds it to the grid. Only the key columns stay visible, with readable headers. It also
    ''' sets objITQouterVersion from the config's Version, which the import and the header lookups
    ''' need.
    ''' </summary>
    Public Sub BtnRefreshClickEvent()

        ' Without a config file the grid is left as it is.
        If File.Exists(globals.ITConfigFileName) = False Then Return

        ' Unticking "all" runs its handler, which clears every check box before the new data is
        ' bound.
        chkAll.Checked = False

        globals.CheckAndEncryptFile(globals.ITConfigFileName)

        Dim itDs As New DataSet

        itDs.Tables.Add(DecryptDataTable(globals.ITConfigFileName).Copy)

        itDs.AcceptChanges()

        ' The version string chooses the set of procedure and column names used by every other
        ' query on this form.
        Dim version As String = itDs.Tables(0).Rows(0).Item("Version").ToString
        objITQouterVersion = ITQouterVersion.GetITQouterVersionInstance(version)

        ' Sales and purchases use different master procedures, and the connection comes from the
        ' config row.
        Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(IIf(cboImportType.Text.ToUpper = "SALES", "exec " & objITQouterVersion.SalesMasterSPName, "exec " & objITQouterVersion.PurchaseMasterSPName).ToString(), "Data Source=" & itDs.Tables(0).Rows(0).Item("Server").ToString & ";" &
            "Initial Catalog=" & itDs.Tables(0).Rows(0).Item("Database").ToString & ";" &
            "User ID=" & itDs.Tables(0).Rows(0).Item("Username").ToString & ";" &
            "Password=" & itDs.Tables(0).Rows(0).Item("Password").ToString)


        Dim y As Integer

        ' A new table replaces the old one, so the grid and the import loop see only fresh rows.
        ITQuoteTbl = New DataTable

        da.Fill(ITQuoteTbl)

        ' Unbinding first makes the grid rebuild its columns from the new table.
        GrdViewList.DataSource = Nothing

        GrdViewList.DataSource = ITQuoteTbl

        ' Starts at 1 because column 0 is the selection check box read by the import and by
        ' ChkAllCheckedEvent, so it stays editable and visible.
        For y = 1 To GrdViewList.Columns.Count - 1

            GrdViewList.Columns(y).ReadOnly = True
            ' Visible columns are matched by the names given by the version object; each direction
            ' keeps its own small set.
            If cboImportType.Text.ToUpper = "SALES" Then
                If GrdViewList.Columns(y).Name = objITQouterVersion.custorderid Or GrdViewList.Columns(y).Name = objITQouterVersion.customerporef Or GrdViewList.Columns(y).Name = objITQouterVersion.accountname Or GrdViewList.Columns(y).Name = objITQouterVersion.createddatetime Or GrdViewList.Columns(y).Name = objITQouterVersion.total_sellex Or GrdViewList.Columns(y).Name = objITQouterVersion.total_sellinc Or GrdViewList.Columns(y).Name = objITQouterVersion.billing_contact Then
                    GrdViewList.Columns(y).Visible = True
                Else
                    GrdViewList.Columns(y).Visible = False
                End If
            Else
                If GrdViewList.Columns(y).Name = objITQouterVersion.suporderid Or GrdViewList.Columns(y).Name = objITQouterVersion.suppliername Or GrdViewList.Columns(y).Name = objITQouterVersion.total_buyinc Or GrdViewList.Columns(y).Name = objITQouterVersion.total_buyex Or GrdViewList.Columns(y).Name = objITQouterVersion.purchase_tax_rate Or GrdViewList.Columns(y).Name = objITQouterVersion.branchname Then
                    GrdViewList.Columns(y).Visible = True
                Else
                    GrdViewList.Columns(y).Visible = False
                End If
            End If
        Next

        ' Headers are set by column name, so the master procedure must return each of these
        ' columns or the lookup fails.
        If cboImportType.Text.ToUpper = "SALES" Then
            GrdViewList.Columns(objITQouterVersion.custorderid).HeaderText = "Customer ID"
            GrdViewList.Columns(objITQouterVersion.accountname).HeaderText = "Account Name"
            GrdViewList.Columns(objITQouterVersion.createddatetime).HeaderText = "Created Date and Time"
            GrdViewList.Columns(objITQouterVersion.total_sellex).HeaderText = "Total Sell Ex"
            GrdViewList.Columns(objITQouterVersion.total_sellinc).HeaderText = "Total Sell Inc"
            GrdViewList.Columns(objITQouterVersion.billing_contact).HeaderText = "Contact"
            GrdViewList.Columns(objITQouterVersion.customerporef).HeaderText = "PO Number"
        Else
            GrdViewList.Columns(objITQouterVersion.suppliername).HeaderText = "Supplier Name"
            GrdViewList.Columns(objITQouterVersion.total_buyinc).HeaderText = "Total Buy Inc"
            GrdViewList.Columns(objITQouterVersion.total_buyex).HeaderText = "Total Buy Ex"
            GrdViewList.Columns(objITQouterVersion.purchase_tax_rate).HeaderText = "Tax Rate"
            GrdViewList.Columns(objITQouterVersion.branchname).HeaderText = "Branch Name"
            GrdViewList.Columns(objITQouterVersion.suporderid).HeaderText = "Customer PO"
        End If
        da.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the sync type, interval and last sync time from the config file. Each setting falls
    ''' back on its own, to "Manual", 15 and an empty DateTime, when missing or unreadable, and any
    ''' failure opening the file sets all three to those values.
    ''' </summary>
    Public Sub RetrieveSyncSettings()
        Try
            globals.CheckAndEncryptFile(globals.ITConfigFileName)

            Dim itDs As New DataSet
            itDs.Tables.Add(DecryptDataTable(globals.ITConfigFileName).Copy)
            itDs.AcceptChanges()

            Dim Value As String
            Try
                'load Sync Type 
                Value = itDs.Tables(0).Rows(0).Item("SyncType").ToString
                syncType = Value
            Catch exp As Exception
                syncType = "Manual"
            End Try

            Try
                'load the Sync Interval 
                Value = itDs.Tables(0).Rows(0).Item("SyncInterval").ToString
                ' A non-numeric interval throws here and falls back to 15.
                syncInterval = Convert.ToDouble(Value)
            Catch exp As Exception
                syncInterval = 15
            End Try

            Try
                'load the Sync Last DateTime
                Value = itDs.Tables(0).Rows(0).Item("SyncLastDateTime").ToString
                ' Reads back the value UpdateLastImportDateTime wrote with DateTime.ToString, so
                ' both use the current culture.
                syncLastDateTime = Convert.ToDateTime(Value)
            Catch exp As Exception
                syncLastDateTime = Nothing
            End Try

            itDs.Dispose()

        Catch ex As Exception
            syncType = "Manual"
            syncInterval = 15
            syncLastDateTime = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes the given time as the config's last sync time and saves the file encrypted again; a
    ''' failure is logged or shown and leaves the file as it was.
    ''' </summary>
    Public Sub UpdateLastImportDateTime(ByVal dt As DateTime)
        Try
            globals.CheckAndEncryptFile(globals.ITConfigFileName)

            'load the Data Tables
            Dim ds As New DataSet
            ds.Tables.Add(DecryptDataTable(globals.ITConfigFileName).Copy)
            ds.AcceptChanges()

            'Update the current import datetime
            ds.Tables(0).Rows(0).Item("SyncLastDateTime") = dt.ToString()
            ds.AcceptChanges()

            ' The whole config table is written back, so the other settings keep their current
            ' values.
            EncryptDataTable(ds.Tables(0), globals.ITConfigFileName)

            ds.Dispose()

        Catch exp As Exception
            If globals.IsServiceProcess Then
                globals.WriteLog("Unable to Update ITQouter Last Import DateTime")
            Else
                MsgBox("Unable to Update ITQouter Last Import DateTime")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid for the new import type and rebuilds the import-as choices, then restores
    ''' the choice saved for that type.
    ''' </summary>
    Private Sub cboImportType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboImportType.SelectedIndexChanged
        ' Cleared first so that the import-as changes made below in code are not saved as if the
        ' user had chosen them.
        IsDropdownValueChanged = False
        ' The grid is refreshed before the choices change; changing the import-as selection below
        ' refreshes it again.
        cmdRefresh_Click(sender, e)
        cboImportAs.Items.Clear()

        ' Sales offer Invoice or Order and default to Invoice; purchases offer Bill or Order and
        ' default to Bill.
        If cboImportType.Text.ToUpper = "SALES" Then
            cboImportAs.Items.Add("Invoice")
            cboImportAs.Items.Add("Order")
            cboImportAs.Text = "Invoice"
        Else
            cboImportAs.Items.Add("Bill")
            cboImportAs.Items.Add("Order")
            cboImportAs.Text = "Bill"
        End If

        ' Settings column 0 holds the saved sales choice and column 1 the purchase choice; an
        ' empty value keeps the default set above.
        If System.IO.File.Exists(globals.Custom) Then
            Dim dtSettings As DataTable = globals.DecryptDataTable(globals.Custom)
            If cboImportType.Text.ToUpper = "SALES" Then
                Dim fSaleImportAs As String = dtSettings.Rows(0).ItemArray(0).ToString
                If Not String.IsNullOrEmpty(fSaleImportAs) Then
                    cboImportAs.SelectedIndex = cboImportAs.FindStringExact(fSaleImportAs)
                End If
            Else
                Dim fPurchaseImportAs As String = dtSettings.Rows(0).ItemArray(1).ToString
                If Not String.IsNullOrEmpty(fPurchaseImportAs) Then
                    cboImportAs.SelectedIndex = cboImportAs.FindStringExact(fPurchaseImportAs)
                End If
            End If

        End If
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        ChkAllCheckedEvent(chkAll.Checked)
    End Sub

    ''' <summary>
    ''' Sets the check cell of every grid row to the given value; the import reads those cells to
    ''' decide which orders to process.
    ''' </summary>
    Public Sub ChkAllCheckedEvent(ByVal chk As Boolean)
        For n As Integer = 0 To GrdViewList.Rows.Count - 1
            GrdViewList.Rows(n).Cells(0).Value = chk
        Next
    End Sub

    ''' <summary>
    ''' Any import-as change reloads the grid, and the choice is saved only after the user has
    ''' clicked the box.
    ''' </summary>
    Private Sub cboImportAs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboImportAs.SelectedIndexChanged
        cmdRefresh_Click(sender, e)
        If IsDropdownValueChanged Then
            SaveSelectedOption(cboImportType.Text, cboImportAs.Text)
        End If
    End Sub

    ''' <summary>
    ''' Turns service mode on or off for the whole application, so this form logs instead of showing
    ''' prompts and adds unknown customers or suppliers without asking.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        IsServiceProcess = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' Marks the next import-as change as a user choice for SaveSelectedOption; the flag stays set
    ''' until the import type changes.
    ''' </summary>
    Private Sub cboImportAs_Click(sender As Object, e As EventArgs) Handles cboImportAs.Click
        IsDropdownValueChanged = True
    End Sub

    ''' <summary>
    ''' Looks up a fixed item code in MYOB and shows its name when found; the button is visible only
    ''' under a debugger.
    ''' </summary>
    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        Dim objMyob As Myob = Myob.GetMyobInstance(globals.gMyobType)
        Dim myobItem As garroTia.BusinessObjects.Item = objMyob.GetItem("003")
        If myobItem IsNot Nothing Then
            MessageBox.Show(myobItem.ItemName)
        End If

    End Sub

End Class
