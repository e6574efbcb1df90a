' Reads an invoice batch XML export, turns each billable item into a queued MYOB sale line, and
' posts the queue through a Myob back end, adding a report row for each posted line.
' cmdImport_Click drives one forward-only XmlTextReader. Header, Invoice and InvoiceItem each
' advance that same reader and leave what they read in module fields and globals. Importit then
' turns those values into an intoInvoice on asInvoiceList. commitData sorts and posts the queue,
' writes report rows built by GenerateReportParam, and clears the queue in a Finally block. Header
' fields must be read before invoice fields, and both before items, because Importit reads all of
' them when an item ends; the stopImport flag set by the abort button is checked between steps.
Imports System.Xml
Imports System.Collections.Generic
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK.Services.Sale
Imports MYOB.AccountRight.SDK.Services.Contact
Imports System.Security
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Extensions
Imports MYOB.AccountRight.SDK.Services.Inventory
Imports MYOB.AccountRight.SDK.Services.Company
Imports System.Data.SqlClient
Imports System.Data.Odbc

''' <summary>
''' Form that runs the import. Its module-level fields hold the parse state shared by the reader
''' helpers and Importit. cmdImport is disabled while a run is in progress, and each run starts by
''' resetting that state.
''' </summary>
Public Class FormAutotask
    ''' <summary>
    ''' Item, invoice and account values captured from the XML as raw strings. Header, Invoice and
    ''' InvoiceItem fill them, and Importit parses them and clears most of them after each item.
    ''' </summary>
    Dim mstrCustPurOrdNum As String = ""
    Dim mstrBillingAddr1 As String = ""
    Dim mstrBillingAddr2 As String = ""
    Dim mstrBillingCity As String = ""
    Dim mstrBillingRegion As String = ""
    Dim mstrBillingCountry As String = ""
    Dim mstrBillingPostalCode As String = ""
    Dim mstrHourlyBillingRate As String
    Dim mstrExtendedPrice As String = ""
    Dim mstrTerritoryName As String = ""
    Dim mstrCustName As String = ""
    Dim mstrInvoiceDate As String = ""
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
    ''' <summary>
    ''' These are the lookup keys into ghstItems: Importit tries the allocation code first and the
    ''' role name second. Like mstrExtendedPrice, they are cleared only when an import starts, so an
    ''' item without these tags reuses the previous item's values.
    ''' </summary>
    Dim mstrATCode As String = ""
    Dim mstrRoleName As String = ""
    Dim mstrDelStat As String = ""
    ''' <summary>
    ''' Set when the reader reaches an invoice_batch_generic node, either in the main loop or in
    ''' Invoice. The main loop commits queued lines whenever it is True.
    ''' </summary>
    Dim mblnEndBatch As Boolean = False
    ''' <summary>
    ''' Loop condition for reading one item. InvoiceItem sets it at the item's closing tag or at a
    ''' UDF node, and cmdImport_Click clears it after the item is handled.
    ''' </summary>
    Dim mblnEndInvoiceItem As Boolean = False
    Dim mblnWarning As Boolean = False
    Dim mlngInvoiceNumber As Long = 0

    ''' <summary>
    ''' Remembers the user's answer for each source invoice number that already exists in MYOB. The
    ''' value is the number itself to keep it, or empty to import without it, so later occurrences
    ''' in the same run are not asked again.
    ''' </summary>
    Dim invoiceNumCol As New Dictionary(Of String, String)
    Dim ITQuoteTbl As New DataTable
    ''' <summary>
    ''' Batch label built once per run; it goes first in every report row.
    ''' </summary>
    Dim reportName As String = ""
    ''' <summary>
    ''' Raw total_tax_amount text of the latest item that had the tag. Importit parses it as the GST
    ''' amount, and it is never cleared between items.
    ''' </summary>
    Dim mstrtotaltextvalue As String = ""
    ''' <summary>
    ''' Rolled back in cmdImport_Click's ODBC exception handler when it is not Nothing.
    ''' </summary>
    Dim objTrans As System.Data.Odbc.OdbcTransaction = Nothing
    ''' <summary>
    ''' These per-layout lists are emptied at the end of each run.
    ''' </summary>
    Dim asService As New List(Of InvoiceItemData)
    Dim asProfessional As New List(Of InvoiceItemData)
    Dim asItems As New List(Of InvoiceItemData)
    Dim asMiscallaneous As New List(Of InvoiceItemData)
    Dim asTimebilling As New List(Of InvoiceItemData)
    ''' <summary>
    ''' Queue of lines built by Importit since the last commit. commitData sorts it, posts it and
    ''' clears it.
    ''' </summary>
    Dim asInvoiceList As New List(Of intoInvoice)
    ''' <summary>
    ''' Scratch array that GenerateReportParam overwrites and returns on every call, so each result
    ''' must be used before the next call.
    ''' </summary>
    Dim reportParams() As String
    ''' <summary>
    ''' Runs the whole import: it resets state, connects, then walks the file node by node. Read
    ''' returns start and end tags with the same Name, so each name test below fires on both. The
    ''' node that follows an account or invoice node decides whether it opens a new one or closes
    ''' the batch. commitData posts queued lines before each new invoice or account is parsed, at
    ''' the batch end, and once more after the loop.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        ' Clears any abort left from a previous run. Import stays disabled and Abort enabled until
        ' the run finishes, and every early exit below restores both buttons.
        globals.stopImport = False
        btnAbort.Enabled = True
        cmdImport.Enabled = False
        FormMain.MainStatus.Text = ""
        lblSum.Text = "0"
        Dim c_Header As List(Of Customer)
        Dim objXML As XmlDocument
        Dim objReader As XmlTextReader
        Dim objCount As Integer
        Dim intEndHeader As Integer
        Dim objMyob As Myob
        Dim strXMLName As String = ""
        objCount = 0
        intEndHeader = 0
        ' Resets every parse field so values from a previous run cannot leak into the first item.
        mstrCustPurOrdNum = ""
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
        ' A blank path stops here, before any connection is made.
        If txtXML.Text Is System.DBNull.Value Or txtXML.Text.Trim = "" Then
            MsgBox("Please enter a valid File Path", MsgBoxStyle.Critical, "garroTia")
            btnAbort.Enabled = False
            cmdImport.Enabled = True
            Exit Sub
        End If

        ' The report name is the upper-cased file name without extension plus the current date and
        ' time, e.g. "C:\In\batch.xml" gives "BATCH - <date> - <time>". A name without a dot is
        ' used whole.
        reportName = txtXML.Text.Trim.ToUpper.Substring(txtXML.Text.Trim.ToUpper.LastIndexOf("\") + 1)

        If reportName.Contains(".") Then reportName = reportName.Substring(0, reportName.LastIndexOf("."))
        reportName = reportName & " - " & Now.ToShortDateString & " - " & Now.ToLongTimeString

        ' The back end type comes from globals.gMyobType. The ODBC and API variants differ later
        ' in how Importit prepares text.
        objMyob = Myob.GetMyobInstance(globals.gMyobType)

        ' If CanConnect(True) reports failure, the run ends with the buttons restored and no XML
        ' is read.
        If Not objMyob.CanConnect(True) Then
            btnAbort.Enabled = False
            cmdImport.Enabled = True
            Exit Sub
        End If

        ' The customer list is loaded once per run, and gintMax bounds the name search in Header.
        c_Header = objMyob.GetCustomers()
        gintMax = c_Header.Count
        CustomersList = c_Header

        'Setup XML reader

        objXML = New XmlDocument
        ' Clearing XmlResolver stops the reader from fetching external resources, such as a DTD
        ' referenced by the file.
        objReader = New XmlTextReader(txtXML.Text)
        objReader.XmlResolver = Nothing

        Try
            ' Dropping whitespace nodes means each Read lands on an element, end element or text
            ' node. The helpers rely on this when they read a value right after its tag.
            objReader.WhitespaceHandling = WhitespaceHandling.None
            FormMain.ToolStripProgressBar1.Value = 0
            While objReader.Read()
                If stopImport Then Exit While
                ' The progress bar only pulses, because the file's size is not used. It climbs in
                ' steps of 10 and wraps before 100: 80, 90, then back to 10.
                If FormMain.ToolStripProgressBar1.Value + 10 >= 100 Then
                    FormMain.ToolStripProgressBar1.Value = 0
                End If
                FormMain.ToolStripProgressBar1.Value += 10
                ' objCount becomes 1 only after the first account header, so a batch tag seen
                ' before any account does not end the batch.
                If objReader.Name = "invoice_batch_generic" And objCount = 1 Then
                    'last header 
                    mblnEndBatch = True
                End If

                ' Commits the queue once the batch end has been seen. A False result means an
                ' abort or a failure, and the loop is left.
                If mblnEndBatch Then
                    intEndHeader = 1
                    If Not commitData() Then
                        Exit Try
                    End If
                End If
                ' Looks one node ahead. An account followed by anything other than the batch tag
                ' starts a new account, while an account followed directly by the batch tag is the
                ' closing pair at the end of the file.
                If objReader.Name = "account" Then
                    'new batch
                    objReader.Read()
                    If objReader.Name <> "invoice_batch_generic" Then
                        ' Lines queued for the previous account are posted before Header
                        ' overwrites the header fields.
                        If objCount = 1 Then
                            intEndHeader = 2
                            If Not commitData() Then

                                Exit Try
                            End If
                        End If

                        objCount = 1
                        mstrBillingAddr1 = ""
                        mstrBillingAddr2 = ""
                        mstrBillingCity = ""
                        mstrBillingRegion = ""
                        mstrBillingCountry = ""
                        mstrBillingPostalCode = ""
                        mstrTerritoryName = ""
                        mstrCustName = ""
                        ' Header reads up to the next invoice node and returns False when the user
                        ' cancels on an unknown customer, which stops the import. The reader is
                        ' left on that invoice node, so the invoice test below handles it in the
                        ' same pass without another Read.
                        If Not Header(objReader, objMyob) Then Exit Try

                    Else
                        mblnEndBatch = True
                    End If
                End If

                ' Posting the previous invoice's lines first keeps each invoice's lines together
                ' in one AddInvoice call.
                If objReader.Name = "invoice" Then
                    If asInvoiceList.Count > 0 Then
                        If Not commitData() Then
                            Exit Try
                        End If
                    End If

                    objReader.Read()
                    ' A UDF node right after an invoice node is skipped by reading the next eleven
                    ' nodes, and invoice parsing is bypassed.
                    If objReader.Name = "UDF" Then
                        For k = 0 To 9
                            objReader.Read()
                        Next
                        objReader.Read()
                        GoTo udfskip
                    End If

                    ' An account node right after an invoice node means there is no invoice data
                    ' to read here.
                    If objReader.Name = "account" Then
                        GoTo headerskip
                    End If
                    ' The number and purchase order are cleared so an invoice without those tags
                    ' does not inherit the previous invoice's values. Invoice returns False when
                    ' the user cancels on an existing number, and that stops the import.
                    mstrInvoiceNumber = ""
                    mstrCustPurOrdNum = ""
                    If Not Invoice(objReader, objMyob) Then Exit Try
                End If 'If objReader.Name = "invoice" Then
udfskip:
headerskip:
                ' Each item is read field by field until InvoiceItem reports its end, then
                ' Importit converts it. Contact and resource name are cleared first because
                ' Importit does not reset mstrContact.
                If objReader.Name = "invoice_item" Then
                    mstrContact = ""
                    mstrResourceName = ""

                    While Not mblnEndInvoiceItem
                        If Not InvoiceItem(objReader, objMyob) Then Exit Try
                    End While

                    mblnWarning = False
                    mblnEndInvoiceItem = False

                    ' Items with contract type 3 and transaction type labor (in any case) are read
                    ' but never queued or added to the total.
                    If Not (mstrContractType = "3" And mstrTypeOfTransaction.ToLower = "labor") Then
                        Importit() 'call Importit function after finishing the item and go to the next invoice
                    End If

                End If

            End While
            ' Final post for the last invoice. After an abort, commitData returns False at once,
            ' so the completion message is not shown.
            If Not commitData() Then
                Exit Try
            End If
            FormMain.MainStatus.Text = "Invoice Import Complete"
        Catch exADOdb As OdbcException
            ' On an ODBC failure, any open transaction is rolled back and the status shows the
            ' driver error text produced by GetADONETError.
            If objTrans IsNot Nothing Then objTrans.Rollback()
            FormMain.MainStatus.Text = "Unable to import. " & GetADONETError(exADOdb)
            Exit Try
        Catch ex As Exception
            ' Any other failure ends the run with its message in the status bar, for example a
            ' date or amount in Importit that CDate or CDec cannot convert.
            FormMain.MainStatus.Text = "Unable to import. " & ex.Message
            Exit Try
        End Try

        ' This cleanup runs after success, failure and abort alike. invoiceNumCol is emptied so
        ' the overwrite answers apply to one run only.
        asMiscallaneous.Clear()
        asTimebilling.Clear()
        asService.Clear()
        asProfessional.Clear()
        asItems.Clear()
        invoiceNumCol.Clear()
        CloseMyobConnection()

        FormMain.ToolStripProgressBar1.Value = 0
        btnAbort.Enabled = False
        cmdImport.Enabled = True

        WriteLog("import completed")
    End Sub

    ''' <summary>
    ''' Converts the current item, held in module fields and header globals, into one intoInvoice
    ''' and appends it to asInvoiceList; nothing is sent to MYOB here. It builds the description,
    ''' picks the MYOB code and layout from the mapping, derives quantity, unit price and tax, then
    ''' fills the fields the chosen layout uses. It queues nothing on abort, on a prepaid zero-price
    ''' item that is not kept, or when the layout matches none of the five names below.
    ''' </summary>
    Private Sub Importit()
        If stopImport Then Exit Sub
        Dim totalIncTax As Decimal
        Dim decQuantity As Decimal
        Dim dblamountEntered As Decimal
        Dim totalCalculatedAmount As Decimal
        Dim myobItemPrice As Decimal
        Dim myobItemPriceIncTax As Decimal
        Dim gst As Decimal
        Dim strGSTCode As String
        Dim imported As Boolean
        Dim CustNum As Integer = 0
        Dim strAddr1 As String = ""
        Dim strAddr2 As String = ""
        Dim strAddr3 As String = ""
        Dim strAddr4 As String = ""
        Dim strCo_Last_Name As String = ""
        Dim strInvoiceDate As String = ""
        Dim strCustPurOrdNum As String = ""
        Dim strShipDate As String = ""
        Dim strMemo As String = ""
        Dim strItemSortCode As String = ""
        Dim strItemNumber As String = ""
        Dim strQuantity As String = ""
        Dim strSalespersonLastName As String = ""
        Dim strSalespersonFirstName As String = ""
        Dim strActivityID As String = ""
        Dim strCategoryID As String = ""
        Dim strActivityComment As String = ""
        Dim strFirstName As String = ""
        Dim strLastName As String = ""
        Dim strNote As String = ""
        Dim intPos As Integer = 0
        Dim strWorkDate As String = ""
        Dim strHourlyBillingRate As String = ""
        Dim strBillableHours As String = ""
        Dim strEngineerFullName As String = ""
        Dim strContactFullName As String = ""
        Dim exprice As Decimal
        Dim newMyobItemPrice As Decimal
        Dim tmpOnCost As Decimal
        Dim strCustomerSource As String = ""
        Dim myobItemRef As Decimal
        Dim myobGross As Decimal
        Dim dtWorkDate As Date
        Dim dtInvoiceDate As Date
        Dim strTicketDescription As String = ""
        Dim strTicketNumber As String
        Dim strTicketTitle As String = ""
        Dim decHourlyBillingRate As Decimal
        Dim strStatus As String

        ' The first 15 characters of the territory name become the line's category.
        strCustomerSource = Microsoft.VisualBasic.Left(gstrTerritoryName, 15)
        strAddr1 = gstrAddr1


        ' For the ODBC back end, text values have each apostrophe doubled, so "St Mary's" becomes
        ' "St Mary''s". The API back end receives the text unchanged.
        If gMyobType = MyobType.MyobOdbc Then
            strAddr1 = strAddr1.Replace("'", "''")
        End If
        strAddr2 = gstrAddr2
        If gMyobType = MyobType.MyobOdbc Then
            strAddr2 = strAddr2.Replace("'", "''")
        End If
        strAddr3 = gstrCity & " " & gstrState
        If gMyobType = MyobType.MyobOdbc Then
            strAddr3 = strAddr3.Replace("'", "''")
        End If
        strAddr4 = gstrCountry & " " & gstrPostCode
        If gMyobType = MyobType.MyobOdbc Then
            strAddr4 = strAddr4.Replace("'", "''")
        End If
        strAddr2 = strAddr1 & " " & strAddr2

        If gMyobType = MyobType.MyobOdbc Then
            strAddr1 = mstrCustName.Replace("'", "''")
        End If

        strCo_Last_Name = mstrCustName

        If LogConfiguration Then WriteLog("Importing for " & strCo_Last_Name)

        If gMyobType = MyobType.MyobOdbc Then
            strCustomerSource = strCustomerSource.Replace("'", "''")
        End If

        If gMyobType = MyobType.MyobOdbc Then
            strCo_Last_Name = strCo_Last_Name.Replace("'", "''")
        End If
        ' The refreshes and DoEvents let the form repaint and process an Abort click between
        ' items.
        FormMain.MainStatus.Text = "Importing - " & mstrCustName
        FormMain.Refresh()
        Me.Refresh()
        Application.DoEvents()
        ' Only the first ten characters are parsed, so anything after them is ignored. A value
        ' CDate cannot read throws, which ends the import through the caller's Catch.
        strWorkDate = Microsoft.VisualBasic.Left(mstrItemDate, 10)
        If LogConfiguration Then WriteLog("Converting date mstrItemDate " & strWorkDate)

        dtWorkDate = CDate(strWorkDate)

        If LogConfiguration Then WriteLog("date is  " & dtWorkDate.ToString)

        strShipDate = ""

        Dim strComment As String = ""
        ' Tabs, carriage returns and double quotes become spaces and apostrophes are doubled. Any
        ' apostrophes are later removed entirely by the clean-up of the finished comment.
        strTicketNumber = mstrTicket
        strTicketNumber = strTicketNumber.Replace(vbTab, " ")
        strTicketNumber = strTicketNumber.Replace(vbCr, " ")
        strTicketNumber = strTicketNumber.Replace(Chr(34), " ")
        strTicketNumber = strTicketNumber.Replace("'", "''")
        strTicketNumber = Trim(strTicketNumber)

        ' The description is built from optional parts, each switched by a setting: ticket title,
        ' bracketed ticket number, item name, contact, engineer, work date, summary notes and cost
        ' comments. The later parts are separated by commas.
        If gblnTicketTitle And mstrTicketTitle.Length > 0 Then
            strTicketTitle = IIf(gblnLabelTicketTitle, "Ticket Title: ", "") & Trim(mstrTicketTitle)
        End If

        If gblnTicketNumber And strTicketNumber.Length > 0 Then
            strTicketDescription &= IIf(gblnLabelTicketNumber, "Ticket Number: ", "") & "[" & strTicketNumber & "]"
        End If


        ' With labels off, title "Printer offline" and number "T100" give "Printer offline
        ' [T100]".
        If strTicketTitle.Length > 0 Then
            strComment = strTicketTitle
        End If
        If strTicketDescription.Length > 0 Then
            strComment = strComment & IIf(strComment.Length > 0, " ", "") & strTicketDescription
        End If
        If Not (String.IsNullOrEmpty(mstrItemName)) Then
            ' The item name, capped at 255 characters, is put in front unless it repeats the
            ' ticket title while titles are shown. For example, "Onsite labour" turns the text
            ' above into "Onsite labour Printer offline [T100]".
            If Not (mstrTicketTitle = mstrItemName) Or gblnTicketTitle = False Then
                strComment = Microsoft.VisualBasic.Left(Trim(mstrItemName), 255) & " " & strComment
            End If
        End If

        ' Names arrive as "Last, First". They are split at the first comma and printed first name
        ' first. Without a comma both parts stay empty and only the label is added.
        If gblnShowContact And mstrContact.Length > 0 Then
            intPos = InStr(1, mstrContact, ",")
            If intPos > 0 Then
                strLastName = Microsoft.VisualBasic.Left(mstrContact, intPos - 1)
                If gMyobType = MyobType.MyobOdbc Then
                    strLastName = strLastName.Replace("'", "''")
                End If
                strFirstName = Microsoft.VisualBasic.Mid(mstrContact, intPos + 1)
                If gMyobType = MyobType.MyobOdbc Then
                    strFirstName = strFirstName.Replace("'", "''")
                End If
            End If

            If Len(strComment) > 0 Then
                strComment = strComment & ", "
            End If
            strComment = strComment & " Contact: " & Trim(strFirstName) & " " & Trim(strLastName)
        End If

        'Write out Engineer name
        If gblnShowEngineer And mstrResourceName.Length > 0 Then
            ' The engineer's name is split the same way and also fills the salesperson fields of
            ' the queued line. Those fields stay empty when the engineer option is off or the name
            ' has no comma.
            intPos = InStr(1, mstrResourceName, ",")
            If intPos >= 1 Then
                strSalespersonLastName = Microsoft.VisualBasic.Left(mstrResourceName, intPos - 1)
                If gMyobType = MyobType.MyobOdbc Then
                    strSalespersonLastName = strSalespersonLastName.Replace("'", "''")
                End If
                strSalespersonFirstName = Microsoft.VisualBasic.Mid(mstrResourceName, intPos + 1)
                If gMyobType = MyobType.MyobOdbc Then
                    strSalespersonFirstName = strSalespersonFirstName.Replace("'", "''")
                End If
            End If

            If Len(strComment) > 0 Then
                strComment = strComment & ", "
            End If

            strComment = strComment & " Engineer: " & Trim(strSalespersonFirstName) & " " & Trim(strSalespersonLastName)

        End If

        'Write out Work Date
        If gblnShowWorkDate And mstrItemDate.Length > 0 Then
            ' Here the full item date is parsed, not just its first ten characters, and printed as
            ' day-month-year.
            Dim datWorkDate As Date = CDate(mstrItemDate)
            If Len(strComment) > 0 Then
                strComment = strComment & ", "
            End If
            strComment = strComment & " Work Date: " & Trim(datWorkDate.ToString("dd-MM-yyyy"))
        End If

        If gblnSummaryNotes And mstrSummaryNotes.Length > 0 Then
            If Len(strComment) > 0 Then
                strComment = strComment & ", "
            End If
            ' Line breaks and tabs become spaces and both quote characters are dropped before the
            ' notes are appended; cost comments below get the same treatment.
            mstrSummaryNotes = mstrSummaryNotes.Trim.Replace(vbCr, " ").Replace(vbTab, " ").Replace(Chr(10), " ").Replace("'", "").Replace(Chr(34), "")
            strComment = strComment.Trim & " Summary Notes: " & Trim(mstrSummaryNotes)
        End If

        ''Adding new option for Cost description
        If gblnCostDescription Then
            If Not String.IsNullOrEmpty(mstrCostDescription) Then
                If Len(strComment) > 0 Then
                    strComment = strComment & ", "
                End If
                mstrCostDescription = mstrCostDescription.Trim.Replace(vbCr, " ").Replace(vbTab, " ").Replace(Chr(10), " ").Replace("'", "").Replace(Chr(34), "")
                strComment = strComment.Trim & " Cost Comments: " & Trim(mstrCostDescription)
            End If
        End If
        ' This clean-up covers the whole text: line breaks and tabs become spaces, double quotes
        ' become spaces, and every apostrophe is removed, so no quote from any part survives.
        strComment = strComment.Replace(vbTab, " ")
        strComment = strComment.Replace(vbCr, " ").Replace(Chr(10), " ").Replace(vbCrLf, " ")
        strComment = strComment.Replace(Chr(34), " ")
        strComment = strComment.Replace("'", "")
        strComment = Trim(strComment)


        'If strComment length is > 253 create new lines out of the next 253 characters  
        Dim text As String = strComment
        Dim strarrLongComment() As String

        ' Text over 253 characters is split at spaces into chunks of at most 253 characters. The
        ' first chunk stays the line's description, and the rest go into strarrLongComment, which
        ' commitData turns into extra report rows. For example, a 400-character comment of short
        ' words gives two chunks: about 253 characters, then the remainder.
        If text.Length() > 253 Then
            Dim words = New List(Of String)()
            words.AddRange(text.Split(New Char() {" "c}))
            Dim parts = New List(Of String)()
            Dim sb = ""
            For Each word In words
                ' Empty entries from repeated spaces are skipped. Each word is added with a
                ' leading space, so the first chunk starts with a space, and a word longer than
                ' 253 characters is not broken.
                If String.IsNullOrEmpty(word) Then
                Else

                    If Len(sb & " " & word) <= 253 Then
                        sb = sb & " " & word
                    Else
                        parts.Add(sb)
                        sb = word
                    End If
                End If

            Next
            If Not String.IsNullOrEmpty(sb) Then
                parts.Add(sb)
            End If
            ' Apostrophes are stripped again and, for ODBC, each chunk is wrapped in single
            ' quotes. The first chunk loses those quotes when it becomes strComment, which is
            ' quoted once below.
            For j As Integer = 0 To parts.Count() - 1
                parts.Item(j) = parts.Item(j).Replace("'", "")
                If gMyobType = MyobType.MyobOdbc Then
                    parts.Item(j) = "'" & parts.Item(j) & "'"
                End If

            Next
            strComment = parts.Item(0).Replace("'", "")
            parts.RemoveAt(0)
            strarrLongComment = parts.ToArray()
        End If
        ' For ODBC, the description is wrapped in single quotes whether or not it was split.
        If gMyobType = MyobType.MyobOdbc Then
            strComment = "'" & strComment & "'"
        End If

        ' Nothing assigned to a Decimal is zero, so every amount starts at zero for each item.
        decQuantity = Nothing
        myobItemPrice = Nothing
        exprice = Nothing
        totalIncTax = Nothing
        gst = Nothing
        strCustPurOrdNum = IIf(gstrMapTo.ToUpper = "Purchase Order Number".ToUpper, mstrInvoiceNumber, "").ToString
        strItemNumber = ""
        Dim strDelStat = ""
        Dim strLayoutType = ""
        Dim bExtendedPrice As Boolean = False
        Dim bDefault = False
        Dim i = 0
        ' Repeats until a code is found. The allocation code mapping is tried first, then the role
        ' name mapping, then the default. A ghstItems entry counts only when its strWorkType
        ' matches the key kind, and each entry must be a MyobLayoutAndCode for the DirectCast to
        ' succeed.
        While strItemNumber.Trim = ""
            'Find the MyobCode
            If ghstItems.ContainsKey(mstrATCode) Then
                Dim typeCode = DirectCast(ghstItems(mstrATCode), MyobLayoutAndCode)
                If typeCode.strWorkType = "Allocation Code Name" Then

                    strLayoutType = typeCode.strLayout
                    If strLayoutType.ToUpper() = "ITEM" Then
                        strItemNumber = typeCode.strCode
                    Else
                        ' For every layout except Item, hyphens are removed from the code, so
                        ' "4-1100" becomes "41100". Item codes are kept as written.
                        strItemNumber = typeCode.strCode.Replace("-", "")
                    End If

                    strDelStat = typeCode.strDelStat
                    bExtendedPrice = typeCode.isExtendedPrice
                    bDefault = typeCode.isDefault


                End If
            End If
            If ghstItems.ContainsKey(mstrRoleName) And strItemNumber = "" Then
                Dim typeCode2 = DirectCast(ghstItems(mstrRoleName), MyobLayoutAndCode)
                If typeCode2.strWorkType = "Role Name" Then


                    strLayoutType = typeCode2.strLayout
                    If strLayoutType.ToUpper() = "ITEM" Then
                        strItemNumber = typeCode2.strCode
                    Else
                        strItemNumber = typeCode2.strCode.Replace("-", "")
                    End If


                    strDelStat = typeCode2.strDelStat
                    bExtendedPrice = typeCode2.isExtendedPrice
                    bDefault = typeCode2.isDefault

                End If
            End If

            ' If No translation in mapping then use Default Allocation code. 
            If strItemNumber = "" Then
                ' When gblnDirectDeaultAlloc is set, the default mapping is used without asking.
                If gblnDirectDeaultAlloc Then
                    strLayoutType = gstrLayoutType

                    If strLayoutType.ToUpper() = "ITEM" Then
                        strItemNumber = gstrDefault
                    Else
                        strItemNumber = gstrDefault.Replace("-", "")
                    End If

                    strDelStat = gstrDelStat
                Else
                    Dim msg = String.Concat("Allocation Settings not found in mapping XML: ", vbCr, " - Allocation Code Name: ", mstrATCode, vbCr, " - Role Name: ", mstrRoleName, vbCr, "The Default Allocation Code mapping is: ", vbCr, " - MYOB Code: ", gstrDefault, vbCr, " - Layout: ", gstrLayoutType, vbCr, " - Delivery Status: ", gstrDelStat, vbCr, "Press Yes to modify  an Allocation Settings that will map the xml or No to use the Default Allocation mapping")
                    ' No takes the default mapping. Yes opens the settings dialog with its control
                    ' box hidden, so it must be closed from inside the dialog, and the loop then
                    ' retries the lookup.
                    If MsgBox(msg, MsgBoxStyle.YesNo, "Autotask") = MsgBoxResult.No Then
                        strLayoutType = gstrLayoutType

                        If strLayoutType.ToUpper() = "ITEM" Then
                            strItemNumber = gstrDefault
                        Else
                            strItemNumber = gstrDefault.Replace("-", "")
                        End If

                        strDelStat = gstrDelStat
                    Else
                        ' Dont use the default Allocation code 
                        FormConfigAutotask.ControlBox = False
                        FormConfigAutotask.ShowDialog()
                    End If
                End If
            End If

        End While 'While strItemNumber.Trim = ""

        ' When the mapping marks the code as extended price, the item becomes one unit at the
        ' extended price: hours and quantity are 1, and rate and gross equal the price, so hours
        ' and quantities in the file no longer matter. A missing price counts as 0.
        If bExtendedPrice Then
            If String.IsNullOrEmpty(mstrExtendedPrice) Then
                mstrExtendedPrice = "0"
            End If
            mstrBillableHours = "1"
            mstrQuantity = "1"
            mstrHourlyBillingRate = mstrExtendedPrice
            mstrGrossAmount = mstrExtendedPrice
            myobItemPrice = Convert.ToDecimal(mstrExtendedPrice)

        End If

        ' Quantity is billable hours rounded to two places. It falls back to the quantity tag when
        ' hours are zero or missing, so hours "0" and quantity "3" give 3; a quantity that does
        ' not parse leaves zero.
        If String.IsNullOrEmpty(mstrBillableHours) Then mstrBillableHours = "0"
        decQuantity = Math.Round(CDec(mstrBillableHours), 2)

        If decQuantity = 0 Then
            Decimal.TryParse(mstrQuantity, decQuantity)
        End If
        Decimal.TryParse(mstrHourlyBillingRate, decHourlyBillingRate)
        Decimal.TryParse(mstrExtendedPrice, exprice)
        ' Contract type 4 with a zero extended price is dropped unless gblnSavePrepaidNull is set.
        ' In that case it is kept with zero quantity and zero gross.
        If mstrContractType = "4" Then
            If exprice = 0 Then
                If gblnSavePrepaidNull = False Then
                    Exit Sub
                Else
                    decQuantity = Nothing
                    mstrGrossAmount = "0"
                End If
            End If
        End If
        ' Gross must parse as a number, or CDec throws and ends the import. Total tax that is
        ' blank or unparsable counts as 0 GST.
        myobGross = Math.Round(CDec(mstrGrossAmount), 2)
        If String.IsNullOrEmpty(mstrtotaltextvalue) Or String.IsNullOrWhiteSpace(mstrtotaltextvalue) Then
            gst = Nothing
        Else
            Try
                gst = Math.Round(CDec(mstrtotaltextvalue), 2)

            Catch
                gst = Nothing
            End Try
        End If

        ' Gross 150 and GST 15 give 165 including tax, and with quantity 1.5 the unit price is
        ' 100. A quantity of 0 with positive gross becomes 1, so the whole gross is the unit
        ' price. A gross of 0 or below gives a unit price of 0.
        totalIncTax = Math.Round(myobGross + gst, 2)
        If myobGross > 0 And decQuantity > 0 Then
            myobItemPrice = Math.Round(myobGross / decQuantity, 2)

        ElseIf myobGross > 0 And decQuantity = 0 Then
            decQuantity = 1
            myobItemPrice = Math.Round(myobGross / decQuantity, 2)
        Else
            myobItemPrice = Nothing
        End If

        ' The tax-inclusive unit price adds 10% for the AUS database and 15% otherwise, so 100
        ' becomes 110 or 115. This is separate from the GST figure read from the file.
        If gstrCountryDB = "AUS" Then
            tmpOnCost = Math.Round(myobItemPrice * 10 / 100, 2)
        Else
            tmpOnCost = Math.Round(myobItemPrice * 15 / 100, 2)
        End If

        myobItemPriceIncTax = Math.Round(myobItemPrice + tmpOnCost, 2)

        'labour on contract type 3 is not added to the imported total
        If Not (mstrContractType = "3" And mstrTypeOfTransaction.ToLower = "labor") Then
            ' lblSum accumulates the ex-tax gross of every queued item over the whole run and is
            ' reset to 0 when an import starts.
            lblSum.Text = (Convert.ToDecimal(lblSum.Text) + myobGross).ToString
        End If

        ' The first ten characters of the invoice date are parsed as the sale date, and the
        ' invoice number is cut to eight characters and trimmed.
        strInvoiceDate = Microsoft.VisualBasic.Left(mstrInvoiceDate, 10)
        mstrInvoiceNumber = Microsoft.VisualBasic.Left(mstrInvoiceNumber, 8).Trim
        If LogConfiguration Then WriteLog("Converting date strInvoiceDate " & strInvoiceDate)

        dtInvoiceDate = CDate(strInvoiceDate)

        If LogConfiguration Then WriteLog("date is  " & dtInvoiceDate.ToString)


        ' The tax code is GST for the AUS database and S15 for any other, and it is used for both
        ' the line and freight.
        If gstrCountryDB = "AUS" Then
            strGSTCode = "GST"
        Else
            strGSTCode = "S15"
        End If

        ' A blank delivery status from the mapping becomes P.
        strDelStat = IIf(strDelStat.Trim = "", "P", strDelStat.Trim).ToString
        strStatus = ""


        ' This is captured before the map-to step below, so the flag reflects whether the file had
        ' a number even when that number is not sent as the invoice number.
        Dim isPutInvoiceNumber As Boolean = ((gblnImportInvoiceNumber = True) And (Not mstrInvoiceNumber = ""))


        ' gstrMapTo decides where the source number goes. With Journal Memo it appears in the memo
        ' text, with Invoice Number it stays as the invoice number, and otherwise both are blank.
        If mstrInvoiceNumber = "" Then
            strStatus = "Invoice id : not found in invoice!"

        Else
            strStatus = "Invoice id : " & mstrInvoiceNumber
        End If
        strStatus = IIf(gstrMapTo.ToUpper = "Journal Memo".ToUpper, strStatus, "").ToString()
        mstrInvoiceNumber = IIf(gstrMapTo.ToUpper = "Invoice Number".ToUpper, mstrInvoiceNumber, "").ToString()
        ' CustomersNumber and PurchaseNumber both carry the purchase_order_number value read by
        ' Invoice.
        strCustPurOrdNum = mstrCustPurOrdNum

        If strLayoutType = "Miscellaneous" Then 'miscellaneous
            Dim miscInv As New intoInvoice
            miscInv.InvoiceType = InvoiceType.Miscellaneous
            miscInv.strLayoutType = strLayoutType
            miscInv.Category = strCustomerSource
            miscInv.CoLastName = strCo_Last_Name
            miscInv.SaleDate = dtInvoiceDate
            miscInv.CustomersNumber = strCustPurOrdNum
            miscInv.PurchaseNumber = mstrCustPurOrdNum
            miscInv.Description = strComment
            miscInv.AccountNumber = strItemNumber
            miscInv.ExTaxAmount = myobGross
            miscInv.IncTaxAmount = totalIncTax
            miscInv.Memo = strStatus
            miscInv.TaxCode = strGSTCode
            miscInv.FreightTaxCode = strGSTCode
            miscInv.SalespersonLastName = strSalespersonLastName
            miscInv.SalespersonFirstName = strSalespersonFirstName
            miscInv.GSTAmount = gst
            miscInv.SaleStatus = "I"
            miscInv.InvoiceNumber = mstrInvoiceNumber
            miscInv.mstrSummaryNotesExt = strarrLongComment
            miscInv.bPutInvoiceNumber = isPutInvoiceNumber
            miscInv.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
            miscInv.MapTo = gstrMapTo
            asInvoiceList.Add(miscInv)

        ElseIf strLayoutType = "Item" Then
            ' Item lines carry quantity, ex-tax and inc-tax unit prices and the address. Freight
            ' and LCT amounts are fixed at zero, and the work date is the shipping date.
            Dim itemInv As New intoInvoice
            i = 0
            itemInv.CountryDB = gstrCountryDB
            itemInv.InvoiceType = InvoiceType.Item
            itemInv.strLayoutType = strLayoutType
            itemInv.CoLastName = strCo_Last_Name
            itemInv.AddressLine1 = strAddr1
            itemInv.AddressLine2 = strAddr2
            itemInv.AddressLine3 = strAddr3
            itemInv.AddressLine4 = strAddr4
            itemInv.SaleDate = dtInvoiceDate
            itemInv.CustomersNumber = strCustPurOrdNum
            itemInv.PurchaseNumber = mstrCustPurOrdNum
            itemInv.ItemNumber = strItemNumber
            itemInv.DeliveryStatus = GetDeliveryStatus(strDelStat)
            itemInv.Quantity = decQuantity
            itemInv.Description = strComment
            itemInv.exTaxPrice = myobItemPrice
            itemInv.IncTaxPrice = myobItemPriceIncTax
            itemInv.Discount = 0
            itemInv.ExTaxTotal = myobGross
            itemInv.IncTaxTotal = totalIncTax
            itemInv.Comment = strActivityComment
            itemInv.Memo = strStatus
            itemInv.SalespersonLastName = strSalespersonLastName
            itemInv.SalespersonFirstName = strSalespersonFirstName
            itemInv.TaxCode = strGSTCode
            itemInv.NonGSTLCTAmount = 0
            itemInv.GSTAmount = gst
            itemInv.SaleStatus = "I"
            itemInv.InvoiceNumber = mstrInvoiceNumber
            itemInv.LCTAmount = 0
            itemInv.FreightExTaxAmount = 0
            itemInv.FreightIncTaxAmount = 0
            itemInv.FreightTaxCode = strGSTCode
            itemInv.FreightNonGSTLCTAmount = 0
            itemInv.FreightGSTAmount = 0
            itemInv.FreightLCTAmount = 0
            itemInv.ShippingDate = dtWorkDate
            itemInv.mstrSummaryNotesExt = strarrLongComment
            itemInv.bPutInvoiceNumber = isPutInvoiceNumber
            itemInv.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
            itemInv.MapTo = gstrMapTo
            asInvoiceList.Add(itemInv)
        ElseIf strLayoutType = "Professional" Then 'professional
            i = 0
            Dim proInvoice As New intoInvoice
            proInvoice.CountryDB = gstrCountryDB
            proInvoice.strLayoutType = strLayoutType

            proInvoice.InvoiceType = InvoiceType.Professional
            proInvoice.SaleDate = dtInvoiceDate
            proInvoice.CustomersNumber = strCustPurOrdNum
            proInvoice.PurchaseNumber = mstrCustPurOrdNum
            proInvoice.CoLastName = strCo_Last_Name
            proInvoice.DeliveryStatus = GetDeliveryStatus(strDelStat)
            proInvoice.Description = strComment
            proInvoice.AccountNumber = strItemNumber
            proInvoice.ExTaxAmount = myobGross
            proInvoice.IncTaxAmount = totalIncTax
            proInvoice.Comment = strActivityComment
            proInvoice.Memo = strStatus
            proInvoice.TaxCode = strGSTCode
            proInvoice.FreightTaxCode = strGSTCode
            proInvoice.SalespersonLastName = strSalespersonLastName
            proInvoice.SalespersonFirstName = strSalespersonFirstName
            proInvoice.GSTAmount = gst
            proInvoice.SaleStatus = "I"
            proInvoice.InvoiceNumber = mstrInvoiceNumber
            proInvoice.DetailDate = dtWorkDate
            proInvoice.mstrSummaryNotesExt = strarrLongComment
            proInvoice.bPutInvoiceNumber = isPutInvoiceNumber
            proInvoice.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
            proInvoice.MapTo = gstrMapTo
            asInvoiceList.Add(proInvoice)
        ElseIf strLayoutType = "Time Billing" Then 'service
            i = 0
            Dim timeInvoice As New intoInvoice
            timeInvoice.CountryDB = gstrCountryDB
            timeInvoice.strLayoutType = strLayoutType
            timeInvoice.InvoiceType = InvoiceType.TimeBilling
            timeInvoice.Category = strCustomerSource
            timeInvoice.CoLastName = strCo_Last_Name
            timeInvoice.SaleDate = dtInvoiceDate
            timeInvoice.Note = strComment
            timeInvoice.CustomersNumber = strCustPurOrdNum
            timeInvoice.PurchaseNumber = mstrCustPurOrdNum
            timeInvoice.DeliveryStatus = GetDeliveryStatus(strDelStat)
            timeInvoice.HoursUnits = decQuantity

            timeInvoice.Rate = mstrHourlyBillingRate
            timeInvoice.ActivityID = strItemNumber
            timeInvoice.ExTaxAmount = myobGross
            timeInvoice.IncTaxAmount = totalIncTax
            timeInvoice.Comment = strActivityComment
            timeInvoice.Memo = strStatus
            timeInvoice.TaxCode = strGSTCode
            timeInvoice.FreightTaxCode = strGSTCode
            timeInvoice.SalespersonLastName = strSalespersonLastName
            timeInvoice.SalespersonFirstName = strSalespersonFirstName
            timeInvoice.GSTAmount = gst
            timeInvoice.SaleStatus = "I"
            timeInvoice.InvoiceNumber = mstrInvoiceNumber
            timeInvoice.DetailDate = dtWorkDate
            timeInvoice.mstrSummaryNotesExt = strarrLongComment
            timeInvoice.bPutInvoiceNumber = isPutInvoiceNumber
            timeInvoice.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
            timeInvoice.MapTo = gstrMapTo
            asInvoiceList.Add(timeInvoice)
        ElseIf strLayoutType = "Service" Then
            i = 0
            Dim serviceIn As New intoInvoice
            serviceIn.CountryDB = gstrCountryDB
            serviceIn.strLayoutType = strLayoutType
            serviceIn.InvoiceType = InvoiceType.Service
            serviceIn.Category = strCustomerSource
            serviceIn.CoLastName = strCo_Last_Name
            serviceIn.AddressLine1 = strAddr1
            serviceIn.AddressLine2 = strAddr2
            serviceIn.AddressLine3 = strAddr3
            serviceIn.AddressLine4 = strAddr4
            serviceIn.SaleDate = dtInvoiceDate
            serviceIn.CustomersNumber = strCustPurOrdNum
            serviceIn.PurchaseNumber = mstrCustPurOrdNum
            serviceIn.AccountNumber = strItemNumber
            serviceIn.DeliveryStatus = GetDeliveryStatus(strDelStat)
            serviceIn.Description = strComment
            serviceIn.ExTaxAmount = myobGross
            serviceIn.IncTaxAmount = totalIncTax
            serviceIn.Comment = strActivityComment
            serviceIn.Memo = strStatus
            serviceIn.SalespersonLastName = strSalespersonLastName
            serviceIn.SalespersonFirstName = strSalespersonFirstName
            serviceIn.TaxCode = strGSTCode
            serviceIn.NonGSTLCTAmount = 0
            serviceIn.GSTAmount = gst
            serviceIn.SaleStatus = "I"
            serviceIn.InvoiceNumber = mstrInvoiceNumber
            serviceIn.LCTAmount = 0
            serviceIn.FreightExTaxAmount = 0
            serviceIn.FreightIncTaxAmount = 0
            serviceIn.FreightTaxCode = strGSTCode
            serviceIn.FreightNonGSTLCTAmount = 0
            serviceIn.FreightGSTAmount = 0
            serviceIn.FreightLCTAmount = 0
            serviceIn.ShippingDate = dtWorkDate
            serviceIn.mstrSummaryNotesExt = strarrLongComment
            serviceIn.bPutInvoiceNumber = isPutInvoiceNumber
            serviceIn.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
            serviceIn.MapTo = gstrMapTo
            asInvoiceList.Add(serviceIn)
        End If
        ' Item fields are cleared so the next item starts empty. Account and invoice values stay
        ' for the invoice's remaining items. mstrATCode, mstrRoleName, mstrExtendedPrice and
        ' mstrtotaltextvalue also stay, and are replaced only when a later item has those tags.
        strCustomerSource = ""
        strAddr1 = ""
        strAddr2 = ""
        strAddr3 = ""
        strAddr4 = ""
        strCo_Last_Name = ""
        strInvoiceDate = ""
        decQuantity = Nothing
        strComment = ""
        strItemNumber = ""
        strQuantity = ""
        strSalespersonLastName = ""
        strSalespersonFirstName = ""
        strActivityID = ""
        strCategoryID = ""
        strActivityComment = ""
        strFirstName = ""
        strLastName = ""
        strNote = ""
        intPos = 0
        strWorkDate = ""
        strBillableHours = ""
        strEngineerFullName = ""
        strContactFullName = ""
        strHourlyBillingRate = Nothing
        mstrHourlyBillingRate = ""
        mstrBillableHours = ""
        mstrItemName = ""
        mstrResourceName = ""
        mstrItemDate = ""
        mstrGrossAmount = ""
        mstrContractType = ""
        mstrTypeOfTransaction = ""
        mstrQuantity = ""
        mstrTicket = ""
        mstrSummaryNotes = ""
        mstrTicketNumber = ""
        mstrTicketTitle = ""
        strDelStat = ""
        mstrCostDescription = ""

    End Sub

    ''' <summary>
    ''' Posts the queued lines through a new Myob instance and, when AddInvoice succeeds, writes a
    ''' report row for each. It returns False only on abort or an exception, which makes
    ''' cmdImport_Click stop. A rejected AddInvoice still returns True, so the import goes on with
    ''' the next invoice.
    ''' </summary>
    Private Function commitData() As Boolean

        Dim objMyob As Myob

        If stopImport Then
            Return False
        End If

        objMyob = Myob.GetMyobInstance(globals.gMyobType)

        Try
            If stopImport Then
                Return False
            End If
            ' Lines are ordered by the InvoiceDateOrder selection before posting.
            SortList(asInvoiceList, InvoiceDateOrder.Text)

            ' An empty queue (a new account or the batch end before any line) posts nothing.
            If asInvoiceList.Count = 0 OrElse Not objMyob.AddInvoice(asInvoiceList, 0) Then Return True
            ' Each line gets one report row, plus one row per continuation chunk in
            ' mstrSummaryNotesExt, built by GenerateReportParam with subType True and the chunk
            ' index.
            For Each inv As intoInvoice In asInvoiceList
                Select Case inv.InvoiceType
                    Case InvoiceType.Miscellaneous
                        GenerateMiscellaneousReport("Autotask", GenerateReportParam(inv, False, 0))
                        If inv.mstrSummaryNotesExt IsNot Nothing Then

                            For i = 0 To inv.mstrSummaryNotesExt.Length - 1
                                GenerateMiscellaneousReport("Autotask", GenerateReportParam(inv, True, i))
                            Next
                        End If
                    Case InvoiceType.Item
                        GenerateItemReport("Autotask", GenerateReportParam(inv, False, 0))
                        If inv.mstrSummaryNotesExt IsNot Nothing Then

                            For i = 0 To inv.mstrSummaryNotesExt.Length - 1
                                GenerateItemReport("Autotask", GenerateReportParam(inv, True, i))
                            Next
                        End If
                    Case InvoiceType.Professional
                        GenerateProfessionalReport("Autotask", GenerateReportParam(inv, False, 0))
                        If inv.mstrSummaryNotesExt IsNot Nothing Then

                            For i = 0 To inv.mstrSummaryNotesExt.Length - 1
                                GenerateProfessionalReport("Autotask", GenerateReportParam(inv, True, i))
                            Next
                        End If
                    Case InvoiceType.TimeBilling
                        GenerateTimeBillingReport("Autotask", GenerateReportParam(inv, False, 0))
                        If inv.mstrSummaryNotesExt IsNot Nothing Then

                            For i = 0 To inv.mstrSummaryNotesExt.Length - 1
                                GenerateTimeBillingReport("Autotask", GenerateReportParam(inv, True, i))
                            Next
                        End If
                    Case InvoiceType.Service
                        GenerateServiceReport("Autotask", GenerateReportParam(inv, False, 0))
                        If inv.mstrSummaryNotesExt IsNot Nothing Then

                            For i = 0 To inv.mstrSummaryNotesExt.Length - 1
                                GenerateServiceReport("Autotask", GenerateReportParam(inv, True, i))
                            Next
                        End If
                End Select
            Next
        Catch ex As Exception
            FormMain.MainStatus.Text = "Unable to import. " & ex.Message
            Return False
        Finally
            ' The queue is emptied even after an exception, so a later call never posts a failed
            ' batch again.
            asInvoiceList.Clear()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Flattens one queued line into the string array for the report generator that matches its
    ''' layout, with reportName first. With subType False the row carries the description and
    ''' amounts. With subType True it carries continuation chunk i in place of the description and
    ''' "0" for the amounts.
    ''' </summary>
    Private Function GenerateReportParam(invoice As intoInvoice, subType As Boolean, Optional i As Integer = 0) As String()
        Select Case invoice.InvoiceType
            Case InvoiceType.Miscellaneous
                If subType = False Then
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.SaleDate.ToShortDateString(), invoice.CustomersNumber, invoice.Description _
                                   , invoice.AccountNumber, invoice.ExTaxAmount.ToString(), invoice.IncTaxAmount.ToString(), invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName _
                                   , invoice.SalespersonFirstName, invoice.GSTAmount.ToString(), "I", invoice.InvoiceNumber, invoice.Category}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.SaleDate.ToShortDateString(), invoice.CustomersNumber _
                                   , invoice.mstrSummaryNotesExt(i), "0", "0", invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString(), "I" _
                                   , invoice.InvoiceNumber, invoice.Category}
                End If

            Case InvoiceType.Item
                If subType = False Then
                    reportParams = {reportName, invoice.AccountNumber _
                                   , invoice.strLayoutType, invoice.CoLastName, invoice.AddressLine1, invoice.AddressLine2, invoice.AddressLine3, invoice.AddressLine4, invoice.InvoiceNumber, invoice.SaleDate.ToShortDateString() _
                                   , invoice.CustomersNumber, invoice.AccountNumber, "P", invoice.Quantity.ToString(), invoice.Description _
                                   , IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString()).ToString, IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString()).ToString, invoice.IncTaxPrice.ToString, "0" _
                                   , invoice.ExTaxTotal.ToString, invoice.IncTaxTotal.ToString, invoice.Comment, invoice.Memo _
                                   , invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString _
                                   , "0", "0", "0", invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString()}
                Else

                    reportParams = {reportName, invoice.AccountNumber _
                                   , invoice.strLayoutType, invoice.CoLastName, invoice.AddressLine1, invoice.AddressLine2, invoice.AddressLine3, invoice.AddressLine4, invoice.InvoiceNumber, invoice.SaleDate.ToShortDateString() _
                                   , invoice.CustomersNumber, invoice.AccountNumber, "P", "0", invoice.mstrSummaryNotesExt(i), IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString()).ToString, IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString()).ToString, "0" _
                                   , "0", "0", "0", invoice.Comment, invoice.Memo _
                                   , invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString _
                                   , "0", "0", "0", invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString()}
                End If

            Case InvoiceType.Professional
                If subType = False Then
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.SaleDate.ToShortDateString(), invoice.CustomersNumber, "P" _
                                   , invoice.Description, invoice.AccountNumber, invoice.ExTaxAmount.ToString(), invoice.IncTaxAmount.ToString(), invoice.Comment, invoice.Memo _
                                   , invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString(), "I", invoice.DetailDate.ToShortDateString(), invoice.InvoiceNumber}

                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.SaleDate.ToShortDateString(), invoice.CustomersNumber, "P" _
                                   , invoice.mstrSummaryNotesExt(i), invoice.AccountNumber, "0", "0", invoice.Comment, invoice.Memo _
                                   , invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString(), "I", invoice.DetailDate.ToShortDateString(), invoice.InvoiceNumber}
                End If

            Case InvoiceType.TimeBilling

                If subType = False Then
                    ' Time billing lines carry Note, ExTaxAmount, IncTaxAmount and DetailDate.
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.SaleDate.ToShortDateString(), invoice.Note _
                                   , invoice.CustomersNumber, "P", invoice.HoursUnits.ToString, invoice.Rate, invoice.ActivityID, invoice.ExTaxAmount.ToString() _
                                   , invoice.IncTaxAmount.ToString, invoice.Comment, invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName _
                                   , invoice.GSTAmount.ToString, "I", invoice.DetailDate.ToShortDateString(), invoice.InvoiceNumber, invoice.Category}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.SaleDate.ToShortDateString(), invoice.mstrSummaryNotesExt(i) _
                                   , invoice.CustomersNumber, "P", "0", "0", invoice.ActivityID, "0", "0", invoice.Comment, invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName _
                                   , invoice.GSTAmount.ToString, "I", invoice.ShippingDate.ToShortDateString(), invoice.InvoiceNumber, invoice.Category}
                End If


            Case InvoiceType.Service
                If subType = False Then
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.AddressLine1, invoice.AddressLine2 _
                                   , invoice.AddressLine3, invoice.AddressLine4, invoice.SaleDate.ToShortDateString(), invoice.CustomersNumber _
                                   , invoice.AccountNumber, "P", invoice.Description, invoice.ExTaxAmount.ToString, invoice.IncTaxAmount.ToString, invoice.Comment _
                                   , invoice.Memo, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString _
                                   , "0", "0", "0", invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString(), invoice.InvoiceNumber, invoice.Category}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, invoice.AddressLine1, invoice.AddressLine2 _
                                   , invoice.AddressLine3, invoice.AddressLine4, invoice.SaleDate.ToShortDateString(), invoice.CustomersNumber _
                                   , invoice.AccountNumber, "P", invoice.mstrSummaryNotesExt(i), "0", "0", invoice.Comment _
                                   , invoice.Memo, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString _
                                   , "0", "0", "0", invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString(), invoice.InvoiceNumber, invoice.Category}
                End If


        End Select
        Return reportParams
    End Function

    ''' <summary>
    ''' Sets the default sort order before anything can commit, loads the MYOB and import settings,
    ''' and puts the last XML path back in the box.
    ''' </summary>
    Private Sub FormAutotask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InvoiceDateOrder.Text = "Ascending"
        LoadMyobSettings()
        LoadConfiguration()
        txtXML.Text = gstrXmlIn

    End Sub

    ''' <summary>
    ''' Starts the dialog in the folder of the current path, so "D:\Exports\run.xml" opens in
    ''' "D:\Exports\". With an empty box or no backslash it opens at C:\. The chosen file also goes
    ''' into gstrXmlIn, which Load puts back in the box next time.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim pos As Integer
        Dim strDefaultLocation As String = "C:\"
        If txtXML.Text.Length > 0 Then
            pos = InStrRev(txtXML.Text, "\")
            If pos > 0 Then
                strDefaultLocation = Mid(txtXML.Text, 1, pos)
            End If
        End If

        dlgBrowse.FileName = ""
        dlgBrowse.InitialDirectory = strDefaultLocation
        dlgBrowse.Filter = "XML files (*.xml)|*.xml"

        If dlgBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtXML.Text = dlgBrowse.FileName
            gstrXmlIn = dlgBrowse.FileName
        End If
    End Sub

    ''' <summary>
    ''' Reads one account's fields up to the next invoice node, storing the customer address and tax
    ''' group in globals and the billing address in module fields. It then resolves the customer in
    ''' order: a case-insensitive match in garrNames, then the customer mapping file, then the
    ''' user's choice to create, map or cancel. It returns False when the user cancels, and the
    ''' caller then stops the import.
    ''' </summary>
    Private Function Header(ByVal Input As XmlTextReader, ByVal objMyob As Myob) As Boolean
        Dim blnValidCustomer As Boolean = False
        Dim intAnswer As Integer = 0

        'clear variables
        gstrTerritoryName = ""
        ' Globals are cleared so an account missing a tag does not keep the previous account's
        ' value. The caller clears the billing fields instead.
        gstrAddr1 = ""
        gstrAddr2 = ""
        gstrCity = ""
        gstrPhone = ""
        gstrState = ""
        gstrPostCode = ""
        gstrCountry = ""

        While Input.Read()
            ' Every value is read the same way: on the tag, step one node, and if that node is
            ' text, ReadString returns it and it is trimmed. An empty element leaves the cleared
            ' value.
            If Input.Name = "territory_name" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrTerritoryName = Input.ReadString.Trim
                End If
            End If

            If Input.Name = "cust_name" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    mstrCustName = Input.ReadString().Trim
                    'check if this customer already exist
                    For i As Integer = 0 To gintMax - 1
                        ' Compares upper-cased names over the first gintMax entries of garrNames,
                        ' so "city plumbing" matches "City Plumbing". garrNames must hold at least
                        ' gintMax entries.
                        If Microsoft.VisualBasic.UCase(mstrCustName) = garrNames(i).ToUpper Then
                            blnValidCustomer = True
                            Exit For
                        End If
                    Next
                End If
            End If

            If Input.Name = "addr1" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrAddr1 = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "addr2" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrAddr2 = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "phone" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrPhone = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "city" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrCity = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "account_region" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrState = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "country" Then
                Input.Read()
                gstrCountry = ""
                If Input.NodeType = XmlNodeType.Text Then
                    gstrCountry = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "postal_code" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrPostCode = Input.ReadString().Trim
                End If
            End If

            'Billing Address
            If Input.Name = "billing_addr1" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    mstrBillingAddr1 = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "billing_addr2" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    mstrBillingAddr2 = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "billing_city" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    mstrBillingCity = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "billing_region" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    mstrBillingRegion = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "billing_postal_code" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    mstrBillingPostalCode = Input.ReadString().Trim
                End If
            End If

            If Input.Name = "billing_country" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    mstrBillingCountry = Input.ReadString().Trim
                End If
            End If

            'start with GST code
            If Input.Name = "tax_group_name" Then
                Input.Read()
                If Input.NodeType = XmlNodeType.Text Then
                    gstrGSTcode = Input.ReadString().Trim
                End If
            End If

            ' The loop stops on the invoice node and leaves the reader there for the caller.
            If Input.Name = "invoice" Then
                Exit While
            End If
        End While

        'if this customer is not in the customer list, check the customer mapping list
        If Not blnValidCustomer Then
            ' The mapping file is loaded as a DataSet, and its first table is searched for a
            ' CustomerSource equal to the name. Apostrophes are doubled because the name sits
            ' inside a quoted filter expression.
            If IO.File.Exists(CustomerMappingList) Then
                Dim objDataset As New DataSet("CustomerMap")
                Dim xmlreadFile As New XmlTextReader(CustomerMappingList)
                xmlreadFile.XmlResolver = Nothing

                objDataset.ReadXml(xmlreadFile)
                xmlreadFile.Close()
                Dim dataRow As DataRow() = objDataset.Tables(0).Select("CustomerSource='" & (mstrCustName.Replace("'", "''")) & "'")

                If dataRow.Length > 0 Then
                    Dim oCust As Customer = objMyob.GetCustomer(Convert.ToString(dataRow(0).Item("CustomerMYOB")))

                    If oCust IsNot Nothing Then
                        'customer may not exist or there is MYOB error.
                        mstrCustName = oCust.CustomerName

                        gstrAddr1 = oCust.StreetLine1
                        gstrAddr2 = oCust.StreetLine2 & " " & oCust.StreetLine3 & " " & oCust.StreetLine4
                        gstrCity = oCust.City
                        gstrPhone = oCust.Phone1
                        gstrState = oCust.State
                        gstrCountry = oCust.Country
                        gstrPostCode = oCust.PostCode
                        gblnIndividual = oCust.IsIndividual
                        blnValidCustomer = True
                    End If

                End If

            End If
        End If


        If Not blnValidCustomer Then
            'if the customer not exist, then open the dialog customer.
            Dim varAnswer As String = "The customer " & mstrCustName & " does not exist in MYOB." & Environment.NewLine & "To create new customer press YES" & Environment.NewLine & "To map with an existing customer press NO" & Environment.NewLine & "To skip import press CANCEL"
            ' Yes opens the new-customer form in create mode with gblnImport set, No opens it in
            ' mapping mode, and Cancel stops the import.
            intAnswer = MsgBox(varAnswer, MsgBoxStyle.YesNoCancel, "garroTia")
            gstrCustomer = mstrCustName
            If intAnswer = MsgBoxResult.Cancel Then
                'cancel import
                Return False
            Else
                Dim frmNew As frmNewCustomers
                If intAnswer = MsgBoxResult.Yes Then
                    frmNew = New frmNewCustomers(objMyob, True)
                    gstrCustomer = mstrCustName
                    gblnImport = True
                Else
                    frmNew = New frmNewCustomers(objMyob, False)
                End If

                frmNew.ShowDialog()
                ' Mapping leaves the chosen MYOB card in gstrCustomer once the dialog closes.
                If intAnswer = MsgBoxResult.No Then mstrCustName = gstrCustomer

            End If
        Else 'customer is valid
            custValid = True
        End If

        ' custValid is a shared flag that this method sets only for a known customer. After the
        ' dialog path, the result is whatever the flag holds at that point.
        Return custValid

    End Function


    ''' <summary>
    ''' Reads the fields of one invoice item into module fields, matching tag names and taking each
    ''' value through readOneXMLData. It stops at the item's closing tag or a UDF node with
    ''' mblnEndInvoiceItem set, which ends the caller's loop. Stopping at an invoice node leaves the
    ''' flag clear, so the caller calls again and reading continues. A tag missing from the item
    ''' leaves its field as it was.
    ''' </summary>
    Private Function InvoiceItem(ByVal Input As XmlTextReader, ByVal objMyob As Myob) As Boolean
        While Input.Read()
            If Input.Name = "item_name" Then mstrItemName = readOneXMLData(Input)
            If Input.Name = "item_date" Then mstrItemDate = readOneXMLData(Input)
            If Input.Name = "allocation_code_name" Then mstrATCode = readOneXMLData(Input)
            If Input.Name = "task_or_ticket_number" Then
                mstrTicketNumber = readOneXMLData(Input) 'assume task number is equivalent to ticket number
                mstrTicket = mstrTicketNumber

            End If
            If Input.Name = "task_or_ticket_title" Then
                mstrTicketTitle = readOneXMLData(Input)

            End If
            If Input.Name = "role_name" Then mstrRoleName = readOneXMLData(Input)
            If Input.Name = "ticket_contact" Then mstrContact = readOneXMLData(Input)
            If Input.Name = "resource_name" Then mstrResourceName = readOneXMLData(Input)
            If Input.Name = "billable_hours" Then mstrBillableHours = readOneXMLData(Input)
            If Input.Name = "time_entry_summary_notes" Then mstrSummaryNotes = readOneXMLData(Input)
            If Input.Name = "quantity" Then mstrQuantity = readOneXMLData(Input)
            If Input.Name = "hourly_billing_rate" Then mstrHourlyBillingRate = readOneXMLData(Input)
            If Input.Name = "extended_price" Then mstrExtendedPrice = readOneXMLData(Input)
            If Input.Name = "gross_amount" Then mstrGrossAmount = readOneXMLData(Input)
            If Input.Name = "contract_type" Then mstrContractType = readOneXMLData(Input)
            If Input.Name = "type_of_transaction" Then mstrTypeOfTransaction = readOneXMLData(Input)
            If Input.Name = "cost_description" Then mstrCostDescription = readOneXMLData(Input)
            If Input.Name = "total_tax_amount" Then mstrtotaltextvalue = readOneXMLData(Input)
            If Input.Name = "invoice" Then
                Exit While
            ElseIf Input.Name = "invoice_item" Then
                mblnEndInvoiceItem = True
                Exit While
            ElseIf Input.Name = "UDF" Then
                mblnEndInvoiceItem = True
                Exit While
            End If
        End While
        Return True
    End Function

    ''' <summary>
    ''' Reads invoice-level fields, starting at the node the caller left the reader on. It steps one
    ''' node at a time until an invoice_transferred_flag or batch tag, and returns False only when
    ''' the user cancels on an invoice number that already exists in MYOB.
    ''' </summary>
    Private Function Invoice(ByVal input As XmlTextReader, ByVal objMyob As Myob) As Boolean

        'deal with the item
        While True
            If input.Name = "invoice_date" Then
                input.Read()
                If input.NodeType = XmlNodeType.Text Then mstrInvoiceDate = input.ReadString().Trim
            End If

            ' read the invoice id or invoice_number
            If input.Name = "invoice_number" And gstrInvoiceNbTag = "invoice_number" Then
                mstrInvoiceNumber = readOneXMLData(input)
                mstrInvoiceNumber.Trim()

            End If
            ' Only the tag named by gstrInvoiceNbTag supplies the number; the other tag is
            ' ignored.
            If input.Name = "invoice_id" And gstrInvoiceNbTag = "invoice_id" Then
                mstrInvoiceNumber = readOneXMLData(input)
                mstrInvoiceNumber.Trim()

            End If
            ' Each existing number is asked about once per run, and the answer is stored in
            ' invoiceNumCol. Yes keeps the number and No blanks it. Later invoices with the same
            ' number take the stored value without asking.
            If input.Name = "invoice_id" Or input.Name = "invoice_number" Then
                If Not (String.IsNullOrEmpty(mstrInvoiceNumber)) Then
                    If objMyob.IsExistingInvoice(mstrInvoiceNumber) And Not invoiceNumCol.ContainsKey(mstrInvoiceNumber) Then
                        Dim msg As String = "Invoice Number " & mstrInvoiceNumber & " already exists in MYOB." & Environment.NewLine & "To overwrite it, press YES" & Environment.NewLine & "To create new invoice, press NO" & Environment.NewLine & "To skip import press CANCEL"
                        Dim result = MsgBox("The Invoice Number " & mstrInvoiceNumber & " already exists. Do you want to overwrite it?", MsgBoxStyle.YesNoCancel, "AutoTask")
                        If (result = MsgBoxResult.Cancel) Then
                            Return False
                        ElseIf result = MsgBoxResult.No Then
                            invoiceNumCol.Add(mstrInvoiceNumber, "")
                            mstrInvoiceNumber = ""
                        Else
                            invoiceNumCol.Add(mstrInvoiceNumber, mstrInvoiceNumber)
                        End If
                    ElseIf invoiceNumCol.ContainsKey(mstrInvoiceNumber) Then
                        '' Invoice is already verified. 
                        mstrInvoiceNumber = invoiceNumCol(mstrInvoiceNumber)
                    End If
                End If
            End If
            ' An invoice_id tag clears the end-of-item flag before this invoice's items are read.
            If input.Name = "invoice_id" Then
                mblnEndInvoiceItem = False
            End If

            If input.Name = "purchase_order_number" Then
                ''Purchase Order Number is custom field
                mstrCustPurOrdNum = readOneXMLData(input)

            End If

            ' Reaching the batch tag here also sets mblnEndBatch, so the main loop commits.
            If input.Name = "invoice_batch_generic" Then
                mblnEndBatch = True
                Exit While
            End If

            If input.Name = "invoice_transferred_flag" Then
                Exit While
            End If

            ' Read comes last because the first checks must see the node the caller left the
            ' reader on.
            input.Read()
        End While

        Return True
    End Function

    ''' <summary>
    ''' Clears the abort flag so the next opening starts fresh, calls XML_Write and closes the MYOB
    ''' connection.
    ''' </summary>
    Private Sub FormAutotask_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormMain.MainStatus.Text = ""
        stopImport = False
        XML_Write()
        CloseMyobConnection()
    End Sub

    ''' <summary>
    ''' Rewrites each column of the row as text, with apostrophes doubled and tabs, carriage returns
    ''' and double quotes turned into spaces. A column that rejects the new value keeps its old one,
    ''' because the exception is swallowed.
    ''' </summary>
    Private Sub HandleDoubleQuotes(ByVal dv As DataRowView)
        For i As Integer = 0 To dv.DataView.ToTable.Columns.Count - 1
            Try
                dv(i) = (dv(i).ToString.Replace("'", "''").Replace(vbTab, " ").Replace(vbCr, " ").Replace(Chr(34), " "))
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' importType 0 reads the SaleDate setting and any other value reads PurchaseDate. Created Date
    ''' and Closed Date return the row's createddatetime or closeddatetime column as text, and any
    ''' other setting returns today's short date.
    ''' </summary>
    Public Function SelectDate(ByVal importType As Integer, ByVal curDv As DataRowView, ByVal dvConfig As DataRowView) As String

        Dim strFieldName As String = IIf(importType = 0, "SaleDate", "PurchaseDate").ToString

        If dvConfig(strFieldName).ToString = "Created Date" Then
            Return curDv.Item("createddatetime").ToString
        ElseIf dvConfig(strFieldName).ToString = "Closed Date" Then
            Return curDv.Item("closeddatetime").ToString
        Else
            Return Today.ToShortDateString
        End If

    End Function

    Private Sub btnAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        'When an abort is scheduled, stopImport is set to True.
        'Any Myob (MyobOdbc or MyobApi) method, or Custom "User Defined Functions" should test for stopImport, and promptly exit.
        'Once an abort is scheduled, the Abort button is disabled until the abort and cleanup is complete.

        If MsgBox("Are you sure want to abort the import process?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The main read loop, Importit and commitData all check this flag. The current step
            ' finishes before the run stops, and cmdImport_Click's cleanup still runs.
            stopImport = True
            FormMain.MainStatus.Text &= " - Import process has been aborted"
        End If
    End Sub

    ''' <summary>
    ''' Left empty because commitData reads InvoiceDateOrder.Text each time it sorts, so a new
    ''' choice applies from the next commit.
    ''' </summary>
    Private Sub InvoiceDateOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles InvoiceDateOrder.SelectedIndexChanged

    End Sub
End Class
