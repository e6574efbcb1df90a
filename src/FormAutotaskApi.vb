' Imports Autotask invoices for a chosen date range and posts them to MYOB as sales of five
' layouts, with a report row for each posted record. The Import button calls AtImportApi, which
' resets the per-run fields, checks MYOB and loads its customers, then GetInvoices queries
' Autotask and hands each invoice to GetInvoiceDetail. For each invoice, Header resolves the
' customer, Invoice picks the number, and each billing line goes through InvoiceItem and then
' Importit, which queues one record in asInvoiceList; commitData then posts the queue once for
' that invoice. The mstr fields carry the current line from InvoiceItem to Importit. stopImport,
' set by Abort, is checked between steps, and the radio buttons and pickers set startDate and
' endDate.
Imports System.Xml
Imports System.IO
Imports garroTia.net.autotask.webservices6

Public Class FormAutotaskApi
    ''' <summary>
    ''' Bounds of the import range, kept as dates at midnight. The radio button and picker handlers
    ''' set them, and the Import button passes them to AtImportApi.
    ''' </summary>
    Private startDate As DateTime = DateTime.Now.Date
    Private endDate As DateTime = DateTime.Now.Date

#Region "Declaration"
    ''' <summary>
    ''' Per-line values kept as strings. Invoice and InvoiceItem fill them, and Importit converts
    ''' them. Importit clears most of them once a record is queued, so the next billing line starts
    ''' from empty text.
    ''' </summary>
    Private mstrCustPurOrdNum As String = ""
    Private mstrBillingAddr1 As String = ""
    Private mstrBillingAddr2 As String = ""
    Private mstrBillingCity As String = ""
    Private mstrBillingRegion As String = ""
    Private mstrBillingCountry As String = ""
    Private mstrBillingPostalCode As String = ""
    ''' <summary>
    ''' Unlike the others it starts as Nothing. AtImportApi sets it to an empty string before any
    ''' line is read.
    ''' </summary>
    Private mstrHourlyBillingRate As String
    Private mstrExtendedPrice As String = ""
    Private mstrTerritoryName As String = ""
    Private mstrCustName As String = ""
    Private mstrInvoiceDate As String = ""
    Private mstrInvoiceNumber As String = ""
    Private mstrBillableHours As String = ""
    Private mstrItemName As String = ""
    Private mstrTicket As String = ""
    Private mstrContact As String = ""
    Private mstrResourceName As String = ""
    Private mstrItemDate As String = ""
    Private mstrQuantity As String = ""
    Private mstrGrossAmount As String = ""
    Private mstrContractType As String = ""
    Private mstrTypeOfTransaction As String = ""
    Private mstrSummaryNotes As String = ""
    Private mstrTicketNumber As String = ""
    Private mstrTicketTitle As String = ""
    Private mstrCostDescription As String = ""
    Private mstrATCode As String = ""
    Private mstrRoleName As String = ""
    Private mstrDelStat As String = ""
    Private mblnEndBatch As Boolean = False
    Private mblnEndInvoiceItem As Boolean = False
    Private mblnWarning As Boolean = False
    Private mlngInvoiceNumber As Long = 0
    ''' <summary>
    ''' Holds each invoice number that already exists in MYOB, mapped to the number to use: the same
    ''' number, or an empty string. Invoice fills it and GetInvoices clears it, so a decision lasts
    ''' for one run.
    ''' </summary>
    Private invoiceNumCol As New Dictionary(Of String, String)
    Dim ITQuoteTbl As New DataTable
    ''' <summary>
    ''' Set once per run in AtImportApi and placed first in every report parameter array, so all
    ''' report rows of a run share it.
    ''' </summary>
    Private reportName As String = ""
    Private mstrtotaltextvalue As String = ""
    ''' <summary>
    ''' ProcessList commits through this transaction after all its statements have run, or rolls
    ''' back on abort.
    ''' </summary>
    Private objTrans As System.Data.Odbc.OdbcTransaction = Nothing
#End Region

    ''' <summary>
    ''' Today is selected first, then the saved import duration, if any, replaces it.
    ''' </summary>
    Private Sub FormAutotaskApi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SortList reads this text in commitData and ProcessList to order the queued records
        ' before they are posted.
        InvoiceDateOrder.Text = "Ascending"
        LoadMyobSettings()
        LoadConfiguration()
        rbToday.Checked = True
        SetImportDuration(gstrAutoTaskApiImportDuration)
    End Sub

    ''' <summary>
    ''' Maps the saved keyword to a radio button. Checking the button fires its CheckedChanged
    ''' handler, and that handler sets startDate and endDate; for example, "lastweek" leads to
    ''' GetLastWeekStartDate and GetLastWeekEndDate. An empty value returns at once, and "today"
    ''' does nothing, so Load's earlier choice of Today stands. Any unknown keyword falls to Case
    ''' Else, which also selects Today.
    ''' </summary>
    Private Sub SetImportDuration(ByVal importDuration As String)
        If String.IsNullOrEmpty(importDuration) Then Return
        Select Case importDuration
            Case "thisweek"
                rbThisWeek.Checked = True
            Case "lastweek"
                rbLastWeek.Checked = True
            Case "thismonth"
                rbThisMonth.Checked = True
            Case "lastmonth"
                rbLastMonth.Checked = True
            Case "yesterday"
                rbYesterday.Checked = True
            Case "today"
            Case Else
                rbToday.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Closing by the window frame runs the same cleanup as the public Close overload.
    ''' </summary>
    Private Sub FormAutotaskApi_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    ''' <summary>
    ''' MyBase.Close raises FormClosing, so on this path CloseForm runs twice: once here and once
    ''' from the FormClosing handler.
    ''' </summary>
    Public Overloads Sub Close()
        CloseForm()
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' Resets stopImport so that an abort left over from the last run does not stop the next import
    ''' at its first check. It also clears the main status text and closes the MYOB connection.
    ''' </summary>
    Private Sub CloseForm()
        FormMain.MainStatus.Text = ""
        stopImport = False
        CloseMyobConnection()
    End Sub

    Private Sub cmdImport_Click(sender As System.Object, e As System.EventArgs) Handles cmdImport.Click
        ' The import runs on the UI thread. Refresh and DoEvents let the window repaint before the
        ' long call begins.
        WriteLog(New String("="c, 100))
        WriteLog("AutoTask Web API Import started")
        FormMain.Refresh()
        Me.Refresh()
        Application.DoEvents()
        AtImportApi(startDate, endDate)
        FormMain.ToolStripProgressBar1.Value = 0
        If Not stopImport Then
            FormMain.MainStatus.Text = "Process completed"
        End If
    End Sub

    ''' <summary>
    ''' Runs one whole import and can be called without the button. When isService is True it goes
    ''' into IsServiceProcess, and Header, Invoice and Importit then log or take a default instead
    ''' of showing message boxes. It returns False when MYOB cannot connect or when an exception
    ''' escapes GetInvoices. Otherwise it returns True, even when a Cancel reply or an abort ended
    ''' the invoice loop early, because those paths only return False inside GetInvoices and throw
    ''' nothing.
    ''' </summary>
    Public Function AtImportApi(ByVal sDate As DateTime, ByVal eDate As DateTime, Optional ByVal isService As Boolean = False) As Boolean
        IsServiceProcess = isService
        ' Importit adds each line's ex-tax total to this label through Convert.ToDecimal, so the
        ' text must start as a number.
        lblSum.Text = "0"
        cmdImport.Enabled = False
        cmdAbort.Enabled = True
        Dim strImportDate As String = ""
        Dim intInvStart As Integer = 0
        Dim intInvEnd As Integer = 0
        ' Clears every per-line field so that nothing from an earlier run reaches the first line
        ' of this one.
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

        ' Built from the current short date and long time, so each run's report rows carry their
        ' own name.
        Me.reportName = "AutoTaskApiImport_ - " & Now.ToShortDateString & " - " & Now.ToLongTimeString

        Dim objMyob As Myob = Myob.GetMyobInstance(gMyobType)
        If (Not objMyob.CanConnect(True)) Then
            Return False
        End If
        Dim strAccount As String = ""

        WriteLog("Autotask Web API Import - Getting customers from myob")
        ' The customer count goes into gintMax, which Header uses as the upper bound when it scans
        ' garrNames for an exact name.
        Dim al As List(Of Customer) = objMyob.GetCustomers
        gintMax = al.Count()
        CustomersList = al
        Try
            FormMain.ToolStripProgressBar1.Value = 0
            GetInvoices(sDate, eDate)
            Return True
        Catch ex As Exception
            If Not IsServiceProcess Then
                MsgBox("Error in Filling Array " & ex.Message, MsgBoxStyle.Critical, "garroTia")
            End If
            Return False
        Finally
            ' The Finally block runs on every exit from the Try, including the Return True. It
            ' resets stopImport, puts the buttons back to idle and closes MYOB.
            stopImport = False
            cmdImport.Enabled = True
            cmdAbort.Enabled = False
            CloseMyobConnection()
        End Try
    End Function

    ''' <summary>
    ''' Asks Autotask for invoices whose InvoiceDateTime is at or after the start and at or before
    ''' the end. It then processes them in turn until one fails, and finally clears the per-run
    ''' collections. Both bounds are written month first, then day, then four-digit year, through a
    ''' custom format string.
    ''' </summary>
    Private Sub GetInvoices(ByVal sDate As DateTime, ByVal eDate As DateTime)
        Dim invoices As New List(Of Invoice)
        ' If the connection test fails, invoices stays the empty list created above. The loop then
        ' has nothing to do, but the cleanup at the end still runs.
        Dim client As New AutotaskApi(gstrAutoTaskApiUserName, gstrAutoTaskApiPassword)
        If stopImport Then Return
        If client.CanConnect(True) Then
            If stopImport Then Return
            Dim qFields As New List(Of AtQueryField)
            Dim queryStartDateField As New AtQueryField()
            queryStartDateField.Field = "InvoiceDateTime"
            Dim expStartDate As New AtQueryFieldExpression()
            expStartDate.Operation = AtExpOperations.GreaterThanorEquals
            expStartDate.Value = sDate.ToString("MM/dd/yyyy")
            queryStartDateField.FieldExpressions.Add(expStartDate)
            qFields.Add(queryStartDateField)

            Dim queryEndDateField As New AtQueryField()
            queryEndDateField.Field = "InvoiceDateTime"
            Dim expEndDate As New AtQueryFieldExpression()
            expEndDate.Operation = AtExpOperations.LessThanOrEquals
            expEndDate.Value = eDate.ToString("MM/dd/yyyy")
            queryEndDateField.FieldExpressions.Add(expEndDate)
            qFields.Add(queryEndDateField)

            WriteLog("Getting list of invoices")
            ' GetItems may return Nothing, which the check below treats as "no invoices".
            invoices = client.GetItems(Of Invoice)(qFields, True)
        End If
        If invoices IsNot Nothing Then
            If stopImport Then Return
            ' The bar moves in steps of 10 and wraps before it reaches 100. At 90, 90 + 10 >= 100,
            ' so it is reset to 0 and then set to 10; it cycles through 10 to 90.
            If FormMain.ToolStripProgressBar1.Value + 10 >= 100 Then FormMain.ToolStripProgressBar1.Value = 0
            FormMain.ToolStripProgressBar1.Value = FormMain.ToolStripProgressBar1.Value + 10
            WriteLog("Found " & invoices.Count & " invoices to process")
            For Each inv As Invoice In invoices
                ' The first False ends the loop, and every later invoice is skipped. That happens
                ' on Cancel in Header or Invoice, on abort, or on any exception caught in
                ' GetInvoiceDetail.
                If Not GetInvoiceDetail(inv, client) Then Exit For
            Next
        End If
        ' Reached only when no abort return happened above. Clearing invoiceNumCol here means the
        ' next run asks again about numbers that already exist.
        asMiscallaneous.Clear()
        asTimebilling.Clear()
        asService.Clear()
        asProfessional.Clear()
        asItems.Clear()
        invoiceNumCol.Clear()
        CloseMyobConnection()
    End Sub

    ''' <summary>
    ''' Handles one invoice in a fixed order. Header sets the customer name, address and country
    ''' globals that Importit reads. Invoice sets the invoice date, number and order number. Then
    ''' each billing line is loaded by InvoiceItem and turned into a record by Importit, and
    ''' commitData posts the invoice's records together. It returns False to stop the whole run.
    ''' </summary>
    Private Function GetInvoiceDetail(ByVal inv As Invoice, ByRef client As AutotaskApi) As Boolean
        FormMain.Refresh()
        Me.Refresh()
        Application.DoEvents()
        If FormMain.ToolStripProgressBar1.Value + 10 >= 100 Then FormMain.ToolStripProgressBar1.Value = 0
        FormMain.ToolStripProgressBar1.Value = FormMain.ToolStripProgressBar1.Value + 10
        WriteLog(New String("-"c, 100))
        WriteLog("Getting customer information")
        Try
            Dim account As Account = client.GetItemById(Of Account)(inv.AccountID, True)
            ' When the account lookup returns Nothing, Header is skipped, so the customer and
            ' address values from the previous invoice stay in place for this one.
            If account IsNot Nothing Then
                FormMain.MainStatus.Text = "Processing customer - " & account.AccountName
                WriteLog("Processing customer - " & account.AccountName)
                FormMain.Refresh()
                Me.Refresh()
                Application.DoEvents()
                If Not Header(account) Then
                    Return False
                End If
            End If
            mstrInvoiceNumber = ""
            mstrCustPurOrdNum = ""
            If Not Invoice(inv) Then
                Return False
            End If
            If stopImport Then Return False
            WriteLog("Gettting line items for invoice id: " & inv.id)
            ' Line items are found by matching their InvoiceID to this invoice's id.
            Dim lineItems As List(Of BillingItem) = client.GetItemsByReferenceId(Of BillingItem)(inv.id, "InvoiceID", True)
            If lineItems IsNot Nothing Then
                WriteLog("Found " & lineItems.Count & " lines items for invoice id: " & inv.id)
                For Each item As BillingItem In lineItems
                    WriteLog(New String("*"c, 100))
                    ' InvoiceItem returns False only on abort. The loop then goes on, but Importit
                    ' also returns at once when stopImport is set.
                    If InvoiceItem(item, client) Then
                        Importit()
                    End If
                Next
                ' Posted once per invoice, after all its lines are queued; the result is not
                ' checked here. When the line query returns Nothing, commitData is not called.
                commitData()
            End If
            Return True
        Catch ex As Exception
            WriteLog(ex.ToString())
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Turns the current line's fields into one queued intoInvoice. It builds the description text,
    ''' resolves the MYOB code and layout through ghstItems, and works out amounts with a 10% rate
    ''' when gstrCountryDB is "AUS" and 15% otherwise. It then fills the record for the chosen
    ''' layout and appends it to asInvoiceList. The record is posted later by commitData.
    ''' </summary>
    Private Sub Importit()
        If stopImport Then Return
        Dim strInvoiceDate As String = ""
        Dim intCusInvNum As Int32
        Dim strUniqueRef As String = ""
        Dim dblIncTaxAmount As Decimal
        Dim dblGSTAmount As Decimal
        Dim dblHourlyBillingRate As Decimal
        Dim dblHoursBillable As Decimal
        Dim dblTotalAmount As Decimal
        Dim dblExTaxPrice As Decimal
        Dim dblIncTaxPrice As Decimal
        Dim dblGSTTaxPrice As Decimal
        Dim dtInvoiceDate As Date
        Dim dtItemDate As Date
        Dim strGSTCode As String
        Dim intCommaPos As Integer = 0
        Dim bolDefault As Boolean
        Dim bolIsExtendedPrice As Boolean
        Dim ml As intoInvoice
        Dim strAddr1 As String
        Dim strAddr2 As String
        Dim strAddr3 As String
        Dim strAddr4 As String
        Dim strCoLastName As String = ""
        Dim strDelStat As String
        Dim strComment As String = ""
        Dim strMemo As String = ""
        Dim strSPLastName As String = ""
        Dim strSPFirstName As String = ""
        Dim str As String = ""
        Dim strInvoiceMemo As String
        Dim stsLayout As String = ""
        Dim strContactLastName As String = ""
        Dim strContactFirstName As String = ""
        Dim strCategory As String = ""
        Dim strInvoiceNum As String = ""
        Dim strTicket As String = ""
        Dim strTransType As String = ""
        Dim strItemDate As String = ""
        Dim Desc As String = ""
        Dim strDetailDesc As String = ""
        Dim strSummaryNotesHeader As String = ""
        Dim descList As String() = Nothing
        ' The category is the first 15 characters of gstrTerritoryName; a shorter value is kept
        ' whole.
        strCategory = Microsoft.VisualBasic.Left(gstrTerritoryName, 15)
        strAddr1 = gstrAddr1
        ' Single quotes are doubled in every address part, in the category and in the customer
        ' name before they go into the record.
        strAddr1 = strAddr1.Replace("'", "''")
        strAddr2 = gstrAddr2
        strAddr2 = strAddr2.Replace("'", "''")
        ' The third address line joins city and state, and the fourth joins country and post code,
        ' each with one space between.
        strAddr3 = gstrCity & " " & gstrState
        strAddr3 = strAddr3.Replace("'", "''")
        strAddr4 = gstrCountry & " " & gstrPostCode
        strAddr4 = strAddr4.Replace("'", "''")
        strCoLastName = mstrCustName
        If LogConfiguration Then
            WriteLog("Importing for " & strCoLastName)
        End If
        strCategory = strCategory.Replace("'", "''")
        strCoLastName = strCoLastName.Replace("'", "''")
        FormMain.MainStatus.Text = "Importing" & " - " & mstrCustName
        FormMain.Refresh()
        Me.Refresh()
        Application.DoEvents()
        ' Write Sales Journal Line Item detail record
        strItemDate = Microsoft.VisualBasic.Left(mstrItemDate, 10)
        If LogConfiguration Then
            WriteLog("Converting date mstrItemDate " & strItemDate)
        End If
        ' Only the first 10 characters of the item date are converted, using the current culture.
        ' Text that is not a date throws InvalidCastException, which GetInvoiceDetail catches,
        ' ending the run.
        dtItemDate = CType(strItemDate, Date)
        If LogConfiguration Then
            WriteLog("date is  " & dtItemDate.ToString)
        End If

        strComment = ""
        ' The description is built from its parts unless the cost-description option is on and a
        ' cost description exists; in that case the cost description is used as it stands.
        If Not gblnCostDescription Or String.IsNullOrEmpty(mstrCostDescription) Then
            strTicket = mstrTicket
            ' Tabs, carriage returns and double quotes in the ticket number become spaces, and
            ' single quotes are doubled.
            strTicket = strTicket.Replace(vbTab, " ")
            strTicket = strTicket.Replace(vbCr, " ")
            strTicket = strTicket.Replace(Chr(34), " ")
            strTicket = strTicket.Replace("'", "''")
            Dim ticketTitle As String = ""
            Dim ticketNumber As String = ""
            If gblnTicketTitle And mstrTicketTitle.Length > 0 Then
                ticketTitle = IIf(gblnLabelTicketTitle, "Ticket Title: ", "") & mstrTicketTitle
            End If

            ' The ticket number is wrapped in brackets, with an optional label in front.
            If gblnTicketNumber And strTicket.Length > 0 Then
                ticketNumber = IIf(gblnLabelTicketNumber, "Ticket Number: ", "") & "[" & strTicket & "]"
            End If
            If ticketTitle.Length > 0 Then
                Desc = ticketTitle
            End If
            If ticketNumber.Length > 0 Then
                Desc += IIf(Desc.Length > 0, " ", "") & ticketNumber
            End If
            ' The item name goes in front, cut to 255 characters, unless it equals a ticket title
            ' that is already shown. Example with labels off: item "Onsite", title "Printer" and
            ' ticket "T1" give "Printer", then "Printer [T1]", then "Onsite Printer [T1]".
            If Not String.IsNullOrEmpty(mstrItemName) AndAlso ((mstrTicketTitle <> mstrItemName) Or Not gblnTicketTitle) Then
                Desc = Microsoft.VisualBasic.Left(Trim(mstrItemName), 255) & " " & Desc
            End If

            If gblnShowContact And mstrContact.Length > 0 Then
                ' The contact arrives from InvoiceItem as "Last, First" and is split at the first
                ' comma. Without a comma both names stay empty, and only the label is appended.
                intCommaPos = InStr(1, (mstrContact), ",")
                If intCommaPos > 0 Then
                    strContactLastName = Microsoft.VisualBasic.Left(mstrContact, intCommaPos - 1)
                    strContactLastName = strContactLastName.Replace("'", "''")
                    strContactFirstName = Mid(mstrContact, intCommaPos + 1)
                    strContactFirstName = strContactFirstName.Replace("'", "''")
                End If
                If Len(Desc) > 0 Then
                    Desc = Desc & ", "
                End If
                Desc = Desc & " Contact: " & strContactFirstName & " " & strContactLastName
            End If
            ' The engineer name is split the same way. These two names also fill the salesperson
            ' fields of the record, so the salesperson stays empty unless gblnShowEngineer is on.
            If gblnShowEngineer And mstrResourceName.Length > 0 Then
                intCommaPos = InStr(1, (mstrResourceName), ",")
                If intCommaPos >= 1 Then
                    strSPLastName = Microsoft.VisualBasic.Left(mstrResourceName, intCommaPos - 1)
                    strSPLastName = strSPLastName.Replace("'", "''")
                    strSPFirstName = Mid(mstrResourceName, intCommaPos + 1)
                    strSPFirstName = strSPFirstName.Replace("'", "''")
                End If
                If Len(Desc) > 0 Then
                    Desc = Desc & ", "
                End If
                Desc = Desc & " Engineer: " & strSPFirstName & " " & strSPLastName
            End If
            If gblnShowWorkDate AndAlso mstrItemDate.Length > 0 Then
                ' Here the whole item date string is converted, not just its first 10 characters,
                ' and it is shown as day-month-year.
                Dim workDate As Date = CDate(mstrItemDate)
                If Len(Desc) > 0 Then
                    Desc = Desc & ", "
                End If
                Desc = Desc & " Work Date: " & Trim(workDate.ToString("dd-MM-yyyy"))

            End If

            If gblnSummaryNotes And mstrSummaryNotes.Length > 0 Then
                If Len(Desc) > 0 Then
                    Desc = Desc & ", "
                End If
                ' Line breaks and tabs in the summary notes become spaces, and single and double
                ' quotes are removed. Desc is trimmed before the notes are appended.
                mstrSummaryNotes = mstrSummaryNotes.Trim().Replace(vbCr, " ").Replace(vbTab, " ").Replace(vbLf, " ").Replace("'", "").Replace(Chr(34), "")
                Desc = Desc.Trim() & " Summary Notes: " & mstrSummaryNotes
            End If
        Else
            Desc = mstrCostDescription
        End If

        Desc = Desc.Replace(vbTab, " ")
        Desc = Desc.Replace(vbCr, " ")
        Desc = Desc.Replace(Chr(34), " ")
        ' This removes every single quote, including those doubled earlier in the ticket number,
        ' contact and engineer names.
        Desc = Desc.Replace("'", "")
        ' A description over 253 characters is cut into chunks at spaces, each built as " word
        ' word ..." of at most 253 characters. The first chunk stays in Desc. The others, wrapped
        ' in single quotes, go into descList, and commitData writes each of them as an extra
        ' report row with zero amounts. A single word too long to fit still becomes a chunk of its
        ' own.
        If Desc.Length > 253 Then
            Dim msgstrList As New List(Of String)
            Dim descListResult As List(Of String)
            msgstrList.AddRange(Desc.Split(" "))
            descListResult = New List(Of String)
            Dim str1 As String = ""
            Dim ctr As Integer = 0
            For Each s As String In msgstrList
                If Len(str1 & " " & s) <= 253 Then
                    str1 &= " " & s
                Else
                    If ctr = 0 Then
                        descListResult.Add(str1)
                    Else
                        descListResult.Add("'" & str1 & "'")
                    End If
                    str1 = " " & s
                    ctr += 1
                End If
            Next
            ' str1 always holds at least the last word here, so the final chunk is always added.
            If Not String.IsNullOrEmpty(str1) Then descListResult.Add("'" & str1 & "'")
            Desc = descListResult(0)
            descListResult.RemoveAt(0)
            descList = descListResult.ToArray()
        End If
        ' The finished description is always wrapped in single quotes, to match the quoted extra
        ' chunks.
        Desc = "'" & Desc & "'"

        dblIncTaxAmount = 0
        dblGSTAmount = 0
        dblHourlyBillingRate = 0
        dblHoursBillable = 0
        dblTotalAmount = 0
        strInvoiceNum = IIf(gstrMapTo.ToUpper = "Purchase Order Number".ToUpper, mstrInvoiceNumber, "").ToString

        str = ""
        stsLayout = ""
        strDelStat = ""
        bolIsExtendedPrice = False
        bolDefault = False
        intCusInvNum = 0
        ' Loops until a code is found. It tries ghstItems with the allocation code name, whose
        ' entry must have work type "Allocation Code Name". Next it tries the role name, whose
        ' entry must have work type "Role Name". Last it uses the default. Hyphens are removed
        ' from codes except for the Item layout: code "4-1000" stays "4-1000" for Item but becomes
        ' "41000" for Service.
        While str.Trim = ""
            If ghstItems.ContainsKey(mstrATCode) Then
                Dim allocItem As MyobLayoutAndCode = ghstItems(mstrATCode)
                If allocItem.strWorkType = "Allocation Code Name" Then
                    stsLayout = allocItem.strLayout
                    If stsLayout.ToUpper() = "ITEM" Then
                        str = allocItem.strCode
                    Else
                        str = allocItem.strCode.Replace("-", "")
                    End If
                    strDelStat = allocItem.strDelStat
                    bolIsExtendedPrice = allocItem.isExtendedPrice
                    bolDefault = allocItem.isDefault
                End If
            End If
            If ghstItems.ContainsKey(mstrRoleName) And str = "" Then
                Dim allocItem As MyobLayoutAndCode = ghstItems(mstrRoleName)
                If allocItem.strWorkType = "Role Name" Then
                    stsLayout = allocItem.strLayout
                    If stsLayout.ToUpper() = "ITEM" Then
                        str = allocItem.strCode
                    Else
                        str = allocItem.strCode.Replace("-", "")
                    End If
                    strDelStat = allocItem.strDelStat
                    bolIsExtendedPrice = allocItem.isExtendedPrice
                    bolDefault = allocItem.isDefault
                End If
            End If
            If str = "" Then
                If gblnDirectDeaultAlloc Then
                    ' With direct default allocation, hyphens are removed whatever the default
                    ' layout is.
                    str = gstrDefault.Replace("-", "")
                    stsLayout = gstrLayoutType
                    strDelStat = gstrDelStat
                Else
                    If Not IsServiceProcess Then
                        ' Yes opens the configuration dialog modally. The loop then runs again and
                        ' reads ghstItems afresh, so the user is asked again until a mapping is
                        ' found or No is chosen.
                        Select Case MsgBox("Allocation Settings not found in mapping XML: " + _
                        vbCr & " - Allocation Code Name: " & mstrATCode & vbCr & " - Role Name: " & mstrRoleName & _
                        vbCr & "The Default Allocation Code mapping is: " & vbCr & " - MYOB Code: " & gstrDefault & _
                        vbCr & " - Layout: " & gstrLayoutType & vbCr & " - Delivery Status: " & gstrDelStat & vbCr & _
                        "Press Yes to modify  an Allocation Settings that will map the xml or No to use the Default Allocation mapping", _
                        MsgBoxStyle.YesNo, "Autotask")
                            Case MsgBoxResult.No
                                stsLayout = gstrLayoutType
                                If stsLayout.ToUpper() = "ITEM" Then
                                    str = gstrDefault
                                Else
                                    str = gstrDefault.Replace("-", "")
                                End If
                                strDelStat = gstrDelStat
                            Case Else
                                FormConfigAutotask.ControlBox = False
                                FormConfigAutotask.ShowDialog()
                        End Select
                    Else
                        ' A service run takes the default mapping without asking, with the same
                        ' hyphen rule as the No reply.
                        stsLayout = gstrLayoutType
                        If stsLayout.ToUpper() = "ITEM" Then
                            str = gstrDefault
                        Else
                            str = gstrDefault.Replace("-", "")
                        End If
                        strDelStat = gstrDelStat
                    End If
                End If

            End If
        End While

        ' For an extended-price mapping, quantity and hours are set to 1, and both rate and gross
        ' take the extended price, with an empty price read as "0".
        If bolIsExtendedPrice Then
            If String.IsNullOrEmpty(mstrExtendedPrice) Then mstrExtendedPrice = "0"
            mstrBillableHours = "1"
            mstrQuantity = "1"
            mstrHourlyBillingRate = mstrExtendedPrice
            mstrGrossAmount = mstrExtendedPrice
            dblIncTaxAmount = Convert.ToDecimal(mstrExtendedPrice)
        End If
        If String.IsNullOrEmpty(mstrBillableHours) Then mstrBillableHours = "0"
        ' Hours are rounded to 2 places, so "1.256" becomes 1.26. Zero hours fall back to the
        ' quantity text, which is converted to Decimal implicitly.
        dblHoursBillable = System.Math.Round(CDec(mstrBillableHours), 2)
        If dblHoursBillable = 0 Then
            dblHoursBillable = mstrQuantity
        End If
        ' TryParse leaves the rate at 0 when the text is empty or not a number.
        Decimal.TryParse(mstrHourlyBillingRate, dblHourlyBillingRate)
        ' A zero rate on contract type "4" either queues the line with zero hours and zero gross,
        ' or, when gblnSavePrepaidNull is off, ends the method with nothing queued. On that early
        ' exit the field clearing at the end is also skipped.
        If dblHourlyBillingRate = 0 And mstrContractType = "4" Then
            If gblnSavePrepaidNull Then
                dblHoursBillable = 0
                mstrGrossAmount = "0"
            Else
                Exit Sub
            End If
        End If
        ' Totals use Math.Round on Decimal, which rounds halves to even; for example, 0.125 gives
        ' 0.12. A gross of 150 gives GST 15 and a total with tax of 165 for "AUS", or GST 22.50
        ' and 172.50 otherwise.
        dblTotalAmount = System.Math.Round(CDec(mstrGrossAmount), 2)
        If gstrCountryDB = "AUS" Then
            dblGSTAmount = System.Math.Round(((dblTotalAmount * 10) / 100), 2)
        Else
            dblGSTAmount = System.Math.Round(((dblTotalAmount * 15) / 100), 2)
        End If
        dblIncTaxAmount = System.Math.Round((dblTotalAmount + dblGSTAmount), 2)

        ' The unit price is total divided by hours. For 150 over 2 hours it is 75, giving GST 7.50
        ' and an including-tax price of 82.50 for "AUS". Zero hours with a positive total become
        ' one unit priced at the whole total. A total of zero or below gives a unit price of 0.
        If (dblTotalAmount > 0 And dblHoursBillable > 0) Then
            dblExTaxPrice = System.Math.Round((dblTotalAmount / dblHoursBillable), 2)
        ElseIf (dblTotalAmount > 0 And dblHoursBillable = 0) Then
            dblHoursBillable = 1
            dblExTaxPrice = System.Math.Round((dblTotalAmount / dblHoursBillable), 2)
        Else
            dblExTaxPrice = 0
        End If
        If gstrCountryDB = "AUS" Then
            dblGSTTaxPrice = System.Math.Round((dblExTaxPrice * 10) / 100, 2)
        Else
            dblGSTTaxPrice = System.Math.Round((dblExTaxPrice * 15) / 100, 2)
        End If

        dblIncTaxPrice = System.Math.Round((dblExTaxPrice + dblGSTTaxPrice), 2)

        ' The running sum shown on the form adds each line's ex-tax total, except labor lines on
        ' contract type "3".
        If Not (mstrContractType = "3" And mstrTypeOfTransaction.ToLower = "labor") Then
            lblSum.Text = Convert.ToDecimal(lblSum.Text) + dblTotalAmount
        End If

        strInvoiceDate = Microsoft.VisualBasic.Left(mstrInvoiceDate, 10)
        ' The invoice number is cut to 8 characters and trimmed, so "INV-123456789" becomes
        ' "INV-1234".
        mstrInvoiceNumber = Microsoft.VisualBasic.Left(mstrInvoiceNumber, 8).Trim()
        If LogConfiguration Then
            WriteLog("Converting date strInvoiceDate " & strInvoiceDate)
        End If
        dtInvoiceDate = CType(strInvoiceDate, Date)
        If LogConfiguration Then
            WriteLog("date is  " & dtInvoiceDate.ToString)
        End If
        If gstrCountryDB = "AUS" Then
            strGSTCode = "GST"
        Else
            strGSTCode = "S15"
        End If
        ' An empty delivery status becomes "P".
        strDelStat = IIf(strDelStat.Trim = "", "P", strDelStat.Trim).ToString()
        strInvoiceMemo = ""
        ' Computed from the cut number before gstrMapTo may blank mstrInvoiceNumber below.
        Dim bPutInvoiceNumber As Boolean = gblnImportInvoiceNumber And mstrInvoiceNumber <> ""
        If mstrInvoiceNumber = "" Then
            strInvoiceMemo = "Invoice id : not found in invoice!"
        Else
            strInvoiceMemo = "Invoice id : " & mstrInvoiceNumber
        End If

        ' gstrMapTo, compared without regard to case, decides where the invoice number goes.
        ' "Journal Memo" keeps the memo text, and otherwise the memo is blank. "Invoice Number"
        ' keeps the number, and otherwise InvoiceNumber is blank.
        strInvoiceMemo = IIf(gstrMapTo.ToUpper = "Journal Memo".ToUpper, strInvoiceMemo, "").ToString
        mstrInvoiceNumber = IIf(gstrMapTo.ToUpper = "Invoice Number".ToUpper, mstrInvoiceNumber, "").ToString
        ' The record's customer number field receives the purchase order number.
        strInvoiceNum = mstrCustPurOrdNum

    ' Layout names are matched exactly and with case: "Miscellaneous", "Item", "Professional",
    ' "Time Billing" and "Service". Any other value queues nothing, although the running sum has
    ' already been increased.
    If stsLayout = "Miscellaneous" Then
        ml = New intoInvoice
        ml.InvoiceType = InvoiceType.Miscellaneous
        ml.strLayoutType = stsLayout
        ml.Category = strCategory
        ml.CoLastName = strCoLastName
        ml.SaleDate = dtInvoiceDate
        ml.CustomersNumber = strInvoiceNum
        ml.PurchaseNumber = mstrCustPurOrdNum
        ml.Description = Desc
        ml.AccountNumber = str
        ml.ExTaxAmount = dblTotalAmount
        ml.IncTaxPrice = dblIncTaxAmount
        ml.Memo = strInvoiceMemo
        ml.TaxCode = strGSTCode
        ml.FreightTaxCode = strGSTCode
        ml.SalespersonLastName = strSPLastName
        ml.SalespersonFirstName = strSPFirstName
        ml.GSTAmount = dblGSTAmount
        ml.SaleStatus = "I"
        ml.InvoiceNumber = mstrInvoiceNumber
        ml.mstrSummaryNotesExt = descList
        ml.bPutInvoiceNumber = bPutInvoiceNumber
        ' The sale's timestamp is the invoice date plus the current time of day.
        ml.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
        ml.MapTo = gstrMapTo
        asInvoiceList.Add(ml)
    End If
    ' The Item layout carries quantity and unit prices with tax and without, zero freight and LCT
    ' amounts, and the item date as ShippingDate.
    If stsLayout = "Item" Then
        ml = New intoInvoice
        intCusInvNum = 0
        ml.CountryDB = gstrCountryDB
        ml.InvoiceType = InvoiceType.Item
        ml.strLayoutType = stsLayout
        ml.CoLastName = strCoLastName
        ml.AddressLine1 = strAddr1
        ml.AddressLine2 = strAddr2
        ml.AddressLine3 = strAddr3
        ml.AddressLine4 = strAddr4
        ml.SaleDate = dtInvoiceDate
        ml.CustomersNumber = strInvoiceNum
        ml.PurchaseNumber = mstrCustPurOrdNum
        ml.ItemNumber = str
        ml.DeliveryStatus = GetDeliveryStatus(strDelStat)
        ml.Quantity = dblHoursBillable
        ml.Description = Desc
        ml.exTaxPrice = dblExTaxPrice
        ml.IncTaxPrice = dblIncTaxPrice
        ml.Discount = 0
        ml.ExTaxTotal = dblTotalAmount
        ml.IncTaxTotal = dblIncTaxAmount
        ml.Comment = strComment
        ml.Memo = strInvoiceMemo
        ml.SalespersonLastName = strSPLastName
        ml.SalespersonFirstName = strSPFirstName
        ml.TaxCode = strGSTCode
        ml.NonGSTLCTAmount = 0
        ml.GSTAmount = dblGSTAmount
        ml.SaleStatus = "I"
        ml.InvoiceNumber = mstrInvoiceNumber
        ml.LCTAmount = 0
        ml.FreightExTaxAmount = 0
        ml.FreightIncTaxAmount = 0
        ml.FreightTaxCode = strGSTCode
        ml.FreightNonGSTLCTAmount = 0
        ml.FreightGSTAmount = 0
        ml.FreightLCTAmount = 0
        ml.ShippingDate = dtItemDate
        ml.mstrSummaryNotesExt = descList
        ml.bPutInvoiceNumber = bPutInvoiceNumber
        ml.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
        ml.MapTo = gstrMapTo
        asInvoiceList.Add(ml)
    End If
    ' The Professional layout carries amounts only, with the item date as DetailDate.
    If stsLayout = "Professional" Then
        ml = New intoInvoice
        intCusInvNum = 0
        ml.CountryDB = gstrCountryDB
        ml.strLayoutType = stsLayout
        ml.InvoiceType = InvoiceType.Professional
        ml.SaleDate = dtInvoiceDate

        ml.CustomersNumber = strInvoiceNum
        ml.PurchaseNumber = mstrCustPurOrdNum
        ml.CoLastName = strCoLastName
        ml.DeliveryStatus = GetDeliveryStatus(strDelStat)
        ml.Description = Desc
        ml.AccountNumber = str
        ml.ExTaxAmount = dblTotalAmount
        ml.IncTaxAmount = dblIncTaxAmount
        ml.Comment = strComment
        ml.Memo = strInvoiceMemo
        ml.TaxCode = strGSTCode
        ml.FreightTaxCode = strGSTCode
        ml.SalespersonLastName = strSPLastName
        ml.SalespersonFirstName = strSPFirstName
        ml.GSTAmount = dblGSTAmount
        ml.SaleStatus = "I"
        ml.InvoiceNumber = mstrInvoiceNumber
        ml.DetailDate = dtItemDate
        ml.mstrSummaryNotesExt = descList
        ml.bPutInvoiceNumber = bPutInvoiceNumber
        ml.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
        ml.MapTo = gstrMapTo
        asInvoiceList.Add(ml)
    End If
    ' The Time Billing layout puts the description in Note. Its Rate keeps the raw rate text, not
    ' the computed unit price, and the resolved code becomes ActivityID.
    If stsLayout = "Time Billing" Then
        intCusInvNum = 0
        ml = New intoInvoice
        ml.CountryDB = gstrCountryDB
        ml.strLayoutType = stsLayout
        ml.InvoiceType = InvoiceType.TimeBilling
        ml.Category = strCategory
        ml.CoLastName = strCoLastName
        ml.SaleDate = dtInvoiceDate
        ml.Note = Desc
        ml.CustomersNumber = strInvoiceNum
        ml.PurchaseNumber = mstrCustPurOrdNum
        ml.DeliveryStatus = GetDeliveryStatus(strDelStat)
        ml.HoursUnits = dblHoursBillable
        ml.Rate = mstrHourlyBillingRate
        ml.ActivityID = str
        ml.ExTaxAmount = dblTotalAmount
        ml.IncTaxAmount = dblIncTaxAmount
        ml.Comment = strComment
        ml.Memo = strInvoiceMemo
        ml.TaxCode = strGSTCode
        ml.FreightTaxCode = strGSTCode
        ml.SalespersonLastName = strSPLastName
        ml.SalespersonFirstName = strSPFirstName
        ml.GSTAmount = dblGSTAmount
        ml.SaleStatus = "I"
        ml.InvoiceNumber = mstrInvoiceNumber
        ml.DetailDate = dtItemDate
        ml.mstrSummaryNotesExt = descList
        ml.bPutInvoiceNumber = bPutInvoiceNumber
        ml.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
        ml.MapTo = gstrMapTo
        asInvoiceList.Add(ml)
    End If
    ' The Service layout carries the address lines, amounts and zero freight, with the item date
    ' as ShippingDate.
    If stsLayout = "Service" Then
        intCusInvNum = 0
        ml = New intoInvoice
        ml.CountryDB = gstrCountryDB
        ml.strLayoutType = stsLayout
        ml.InvoiceType = InvoiceType.Service
        ml.Category = strCategory
        ml.CoLastName = strCoLastName
        ml.AddressLine1 = strAddr1
        ml.AddressLine2 = strAddr2
        ml.AddressLine3 = strAddr3
        ml.AddressLine4 = strAddr4
        ml.SaleDate = dtInvoiceDate
        ml.CustomersNumber = strInvoiceNum
        ml.PurchaseNumber = mstrCustPurOrdNum
        ml.AccountNumber = str
        ml.DeliveryStatus = GetDeliveryStatus(strDelStat)
        ml.Description = Desc
        ml.ExTaxAmount = dblTotalAmount
        ml.IncTaxAmount = dblIncTaxAmount
        ml.Comment = strComment
        ml.Memo = strInvoiceMemo
        ml.SalespersonLastName = strSPLastName
        ml.SalespersonFirstName = strSPFirstName
        ml.TaxCode = strGSTCode
        ml.NonGSTLCTAmount = 0
        ml.GSTAmount = dblGSTAmount
        ml.SaleStatus = "I"
        ml.InvoiceNumber = mstrInvoiceNumber
        ml.LCTAmount = 0
        ml.FreightExTaxAmount = 0
        ml.FreightIncTaxAmount = 0
        ml.FreightTaxCode = strGSTCode
        ml.FreightNonGSTLCTAmount = 0
        ml.FreightGSTAmount = 0
        ml.FreightLCTAmount = 0
        ml.ShippingDate = dtItemDate
        ml.mstrSummaryNotesExt = descList
        ml.bPutInvoiceNumber = bPutInvoiceNumber
        ml.iDate = dtInvoiceDate + DateTime.Now.TimeOfDay
        ml.MapTo = gstrMapTo
        asInvoiceList.Add(ml)
    End If
    ' Clears the line's fields after queueing, so the next billing line does not inherit a ticket,
    ' resource, contract type or notes. InvoiceItem clears the allocation code, contact and role
    ' itself.
    strTransType = ""
    strAddr1 = ""
    strAddr2 = ""
    strAddr3 = ""
    strAddr4 = ""
    strCoLastName = ""
    strInvoiceDate = ""
    dblHoursBillable = 0
    Desc = ""
    strMemo = ""
    strComment = ""
    strSPFirstName = ""
    strSPLastName = ""
    intCommaPos = 0
    strItemDate = ""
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
    ''' Sorts the queued records by the chosen date order and posts them in one AddInvoice call.
    ''' Only when that call succeeds does it write report rows: one main row per record, plus one
    ''' per extra description chunk. The inner Catch logs an exception and returns False, and the
    ''' Finally block empties the queue on every exit from the outer Try.
    ''' </summary>
    Private Function commitData() As Boolean
        If stopImport Then Return False
        WriteLog("Start committing data to MYOB")
        Dim objMyob As Myob = Myob.GetMyobInstance(gMyobType)
        Try
            Try
                If stopImport Then Return False
                SortList(asInvoiceList, InvoiceDateOrder.Text)
                ' With AndAlso, an empty queue never calls AddInvoice, and posted stays False.
                Dim posted As Boolean = asInvoiceList.Count > 0 AndAlso objMyob.AddInvoice(asInvoiceList, 0)
                For Each invoice As intoInvoice In asInvoiceList
                    If posted Then
                        Select Case invoice.InvoiceType
                            Case InvoiceType.Miscellaneous
                                ' False asks for the main row; True with k asks for the row of
                                ' extra description chunk k.
                                GenerateMiscellaneousReport("Autotask", GenerateReportParam(invoice, False))
                                If invoice.mstrSummaryNotesExt IsNot Nothing Then
                                    For k As Integer = 0 To invoice.mstrSummaryNotesExt.Length - 1
                                        GenerateMiscellaneousReport("Autotask", GenerateReportParam(invoice, True, k))
                                    Next
                                End If
                            Case InvoiceType.Item
                                GenerateItemReport("Autotask", GenerateReportParam(invoice, False))
                                If invoice.mstrSummaryNotesExt IsNot Nothing Then
                                    For k As Integer = 0 To invoice.mstrSummaryNotesExt.Length - 1
                                        GenerateItemReport("Autotask", GenerateReportParam(invoice, True, k))
                                    Next
                                End If
                            Case InvoiceType.Professional
                                GenerateProfessionalReport("Autotask", GenerateReportParam(invoice, False))
                                If invoice.mstrSummaryNotesExt IsNot Nothing Then
                                    For k As Integer = 0 To invoice.mstrSummaryNotesExt.Length - 1
                                        GenerateProfessionalReport("Autotask", GenerateReportParam(invoice, True, k))
                                    Next
                                End If
                            Case InvoiceType.TimeBilling
                                GenerateTimeBillingReport("Autotask", GenerateReportParam(invoice, False))
                                If invoice.mstrSummaryNotesExt IsNot Nothing Then
                                    For k As Integer = 0 To invoice.mstrSummaryNotesExt.Length - 1
                                        GenerateTimeBillingReport("Autotask", GenerateReportParam(invoice, True, k))
                                    Next
                                End If
                            Case InvoiceType.Service
                                GenerateServiceReport("Autotask", GenerateReportParam(invoice, False))
                                If invoice.mstrSummaryNotesExt IsNot Nothing Then
                                    For k As Integer = 0 To invoice.mstrSummaryNotesExt.Length - 1
                                        GenerateServiceReport("Autotask", GenerateReportParam(invoice, True, k))
                                    Next
                                End If
                        End Select
                    End If
                Next
            Catch ex As Exception
                WriteLog(ex.ToString())
                Return False
            End Try
        Finally
            asInvoiceList.Clear()
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Builds the report columns for one record in the order that layout's report generator takes.
    ''' With subType True, the description is replaced by chunk i, and quantity, price and total
    ''' columns are written as "0". Each call assigns a new array to reportParams and returns it.
    ''' </summary>
    Private Function GenerateReportParam(ByVal invoice As intoInvoice, ByVal subType As Boolean, Optional ByVal i As Integer = 0) As String()
        Select Case invoice.InvoiceType
            Case InvoiceType.Miscellaneous
                If (Not subType) Then
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                    invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, invoice.Description, invoice.AccountNumber, invoice.ExTaxAmount.ToString, _
                                    invoice.IncTaxAmount.ToString, invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString, "I", invoice.InvoiceNumber, invoice.Category}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                 invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, invoice.mstrSummaryNotesExt(i), "0", "0", _
                                 invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString, "I", invoice.InvoiceNumber, invoice.Category}
                End If
            Case InvoiceType.Item
                If (Not subType) Then
                    ' For "AUS" both ex-tax price columns are written as "0"; elsewhere both carry
                    ' the ex-tax unit price.
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                    invoice.AddressLine1, _
        invoice.AddressLine2, _
        invoice.AddressLine3, _
        invoice.AddressLine4, _
                                    invoice.InvoiceNumber, invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, invoice.AccountNumber, "P", invoice.Quantity.ToString, _
                                        invoice.Description, IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString).ToString, IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString).ToString, invoice.IncTaxPrice.ToString, "0", invoice.ExTaxTotal.ToString, invoice.IncTaxTotal.ToString, _
        invoice.Comment, invoice.Memo, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString, "0", "0", "0", _
        invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                    invoice.AddressLine1, _
        invoice.AddressLine2, _
        invoice.AddressLine3, _
        invoice.AddressLine4, _
                                    invoice.InvoiceNumber, invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, invoice.AccountNumber, "P", "0", _
                                        invoice.mstrSummaryNotesExt(i), IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString).ToString, IIf(gstrCountryDB = "AUS", "0", invoice.exTaxPrice.ToString).ToString, "0", _
        "0", "0", "0", _
        invoice.Comment, invoice.Memo, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString, "0", "0", "0", _
        invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString}
                End If
            Case InvoiceType.Professional
                If (Not subType) Then
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                    invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, "P", invoice.Description, invoice.AccountNumber, invoice.ExTaxAmount.ToString, invoice.IncTaxAmount.ToString, invoice.Comment, invoice.Memo, invoice.FreightTaxCode, _
                                    invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString, "I", invoice.DetailDate.ToShortDateString, invoice.InvoiceNumber}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                 invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, "P", invoice.mstrSummaryNotesExt(i), invoice.AccountNumber, "0", "0", invoice.Comment, invoice.Memo, invoice.FreightTaxCode, _
                                 invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString, "I", invoice.DetailDate.ToShortDateString, invoice.InvoiceNumber}
                End If
            Case InvoiceType.TimeBilling
                If (Not subType) Then
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                    invoice.SaleDate.ToShortDateString, invoice.Note, invoice.CustomersNumber, "P", invoice.HoursUnits.ToString, invoice.Rate, invoice.ActivityID, invoice.ExTaxAmount.ToString, invoice.IncTaxAmount.ToString, _
                                    invoice.Comment, invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString, "I", invoice.DetailDate.ToShortDateString, invoice.InvoiceNumber, invoice.Category}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                  invoice.SaleDate.ToShortDateString, invoice.mstrSummaryNotesExt(i), invoice.CustomersNumber, "P", "0", "0", invoice.ActivityID, "0", "0", _
                                  invoice.Comment, invoice.Memo, invoice.FreightTaxCode, invoice.SalespersonLastName, invoice.SalespersonFirstName, invoice.GSTAmount.ToString, "I", invoice.ShippingDate.ToShortDateString, invoice.InvoiceNumber, invoice.Category}
                End If

            Case InvoiceType.Service
                If (Not subType) Then
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                    invoice.AddressLine1, _
        invoice.AddressLine2, _
        invoice.AddressLine3, _
        invoice.AddressLine4, _
        invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, invoice.AccountNumber, "P", invoice.Description, invoice.ExTaxAmount.ToString, invoice.IncTaxAmount.ToString, _
        invoice.Comment, invoice.Memo, invoice.SalespersonLastName, invoice.SalespersonFirstName, _
        invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString, "0", "0", "0", _
        invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString, invoice.InvoiceNumber, invoice.Category}
                Else
                    reportParams = {reportName, invoice.AccountNumber, invoice.strLayoutType, invoice.CoLastName, _
                                    invoice.AddressLine1, _
        invoice.AddressLine2, _
        invoice.AddressLine3, _
        invoice.AddressLine4, _
        invoice.SaleDate.ToShortDateString, invoice.CustomersNumber, invoice.AccountNumber, "P", invoice.mstrSummaryNotesExt(i), "0", "0", _
        invoice.Comment, invoice.Memo, invoice.SalespersonLastName, invoice.SalespersonFirstName, _
        invoice.FreightTaxCode, "0", invoice.GSTAmount.ToString, "0", "0", "0", _
        invoice.FreightTaxCode, "0", "0", "0", "I", invoice.ShippingDate.ToShortDateString, invoice.InvoiceNumber, invoice.Category}
                End If
        End Select

        Return reportParams

    End Function

    ''' <summary>
    ''' Sorts the list, then runs each entry's insert statement through cmd in order, and commits
    ''' objTrans after the last. Abort seen before any statement rolls back and returns False.
    ''' strDescription is passed by reference and set to the current entry's success text before
    ''' each statement runs.
    ''' </summary>
    Private Function ProcessList(ByRef list As List(Of InvoiceItemData), ByRef cmd As System.Data.Odbc.OdbcCommand, ByRef strDescription As String) As Boolean
        Dim i As System.Int32
        SortList(list, InvoiceDateOrder.Text)
        For i = 0 To list.Count - 1
            If (stopImport) Then
                objTrans.Rollback()
                Return False
            End If
            strDescription = list(i).successString
            cmd.CommandText = list(i).strInsert
            cmd.ExecuteNonQuery()

            If LogConfiguration Then
                WriteLog("Executing Query: [" & list(i).strInsert & "]")
            End If
        Next
        objTrans.Commit()
        Return True

    End Function

#Region "ImportApi Methods"


    ''' <summary>
    ''' Resolves the account to a MYOB customer. It first tries a case-insensitive exact name match
    ''' over the first gintMax entries of garrNames, then the CustomerSource to CustomerMYOB mapping
    ''' file. Single quotes are doubled for the DataTable filter, and XmlResolver is Nothing so no
    ''' external resources are resolved while reading. If neither matches, the user is prompted:
    ''' Cancel returns False and stops the run, Yes opens the new-customer form and No opens it for
    ''' mapping. A service run is not asked: it adds the customer as Yes does. The result is
    ''' custValid, which is set True here only on a match.
    ''' </summary>
    Private Function Header(ByVal account As Account) As Boolean
        If stopImport Then Return False
        Dim objMyob As Myob = Myob.GetMyobInstance(gMyobType)
        Dim blnCustomerFound As Boolean = False
        Dim Inc As Integer
        Dim intMsgRes As Integer = 0
        ' These globals are cleared before each customer, so values from the previous account do
        ' not carry over.
        gstrTerritoryName = "" ' Divisions / Industries
        gstrAddr1 = "" ' Bill Address 1
        gstrAddr2 = "" ' Bill Address 2
        gstrCity = "" ' Bill City
        gstrPhone = "" ' Bill Phone
        gstrState = ""  ' Bill Region
        gstrPostCode = "" ' Bill Postal Code
        gstrCountry = "" ' Bill Country
        gstrEmail = ""
        gstrCountryDB = ""

        mstrCustName = account.AccountName
        For Inc = 0 To gintMax - 1
            If UCase(mstrCustName) = garrNames(Inc).ToUpper Then
                blnCustomerFound = True
                Exit For
            End If
        Next Inc

        gstrAddr1 = account.Address1
        gstrAddr2 = account.Address2
        gstrPhone = account.Phone
        gstrCity = account.City
        gstrState = account.State
        gstrCountry = account.Country
        gstrPostCode = account.PostalCode
        gstrEmail = account.WebAddress
        ' Only the first three letters of the country are kept, in capitals: "Australia" gives
        ' "AUS". A country shorter than three characters, such as "NZ", leaves it empty, and the
        ' 15% rate and "S15" code then apply. It is set from the Autotask account before any
        ' mapping replaces gstrCountry.
        If gstrCountry.Length >= 3 Then
            gstrCountryDB = gstrCountry.Substring(0, 3).ToUpper()
        End If
        If gstrCountryDB = "AUS" Then
            gstrGSTcode = "GST"
        Else
            gstrGSTcode = "S15"
        End If
        If Not blnCustomerFound Then
            If (System.IO.File.Exists(CustomerMappingList)) Then
                Dim ds As DataSet = New DataSet("CustomerMap")
                Dim rxtr As XmlTextReader = New XmlTextReader(CustomerMappingList)
                rxtr.XmlResolver = Nothing
                ds.ReadXml(rxtr)
                rxtr.Close()
                ' Only the first matching row of the mapping file is used.
                Dim rows As DataRow() = ds.Tables(0).[Select]("CustomerSource='" & mstrCustName.Replace("'", "''") & "'")
                If (rows.Length > 0) Then
                    Dim customer As Customer = objMyob.GetCustomer(Convert.ToString((rows(0)("CustomerMYOB"))))
                    If (customer IsNot Nothing) Then
                        mstrCustName = customer.CustomerName
                        gstrAddr1 = customer.StreetLine1
                        gstrAddr2 = customer.StreetLine2 & " " & customer.StreetLine3 & " " & customer.StreetLine4
                        gstrCity = customer.City
                        gstrPhone = customer.Phone1
                        gstrState = customer.State
                        gstrCountry = customer.Country
                        gstrPostCode = customer.PostCode
                        gblnIndividual = customer.IsIndividual
                        gstrEmail = customer.Email
                        blnCustomerFound = True
                    End If
                End If
            End If

        End If
        If (Not blnCustomerFound) Then
            Dim strPrompt As String = "The customer " & mstrCustName & " does not exist in MYOB." & Environment.NewLine & _
                                      "To create new customer press YES" & Environment.NewLine & _
                                      "To map with an existing customer press NO" & Environment.NewLine & _
                                      "To skip import press CANCEL"
            If Not IsServiceProcess Then
                intMsgRes = MsgBox(strPrompt, MsgBoxStyle.YesNoCancel, "garroTia")
            Else
                WriteLog("The customer " & mstrCustName & " does not exist in MYOB." & Environment.NewLine & "Adding new customer")
                intMsgRes = MsgBoxResult.Yes
            End If
            ' The new-customer form receives the unmatched name through gstrCustomer.
            gstrCustomer = mstrCustName
            If (intMsgRes = MsgBoxResult.Cancel) Then
                Return False
            End If
            Dim frn As frmNewCustomers
            If (intMsgRes = MsgBoxResult.Yes) Then
                frn = New frmNewCustomers(objMyob, True)
                gstrCustomer = mstrCustName
                gblnImport = True
            Else
                frn = New frmNewCustomers(objMyob, False)
            End If
            If Not IsServiceProcess Then
                frn.ShowDialog()
            Else
                ' A service run never shows the form; it calls the form's load and save handlers
                ' directly.
                frn.frmNewCustomers_Load(Nothing, Nothing)
                frn.cmdSave_Click(Nothing, Nothing)
            End If
            ' Mapping leaves the chosen MYOB card in gstrCustomer once the dialog closes.
            If intMsgRes = MsgBoxResult.No Then mstrCustName = gstrCustomer
        Else
            custValid = True
        End If

        Return custValid
    End Function

    ''' <summary>
    ''' Picks the invoice number: the id when gstrInvoiceNbTag is "invoice_id", otherwise
    ''' InvoiceNumber, falling back to the id when that is blank. A number already in MYOB is asked
    ''' about only once per run; invoiceNumCol then supplies the decision for every later
    ''' occurrence. Yes keeps the number and No maps it to blank. Cancel returns False, which ends
    ''' the whole run. A service run is not asked and keeps the number, as Yes does.
    ''' </summary>
    Private Function Invoice(ByVal inv As Invoice) As Boolean
        Dim objMyob As Myob = Myob.GetMyobInstance(gMyobType)

        ' The raw invoice date text is kept for Importit, which converts its first 10 characters.
        mstrInvoiceDate = inv.InvoiceDateTime

        If gstrInvoiceNbTag = "invoice_id" Then
            mstrInvoiceNumber = inv.id
        Else
            mstrInvoiceNumber = inv.InvoiceNumber
        End If

        If (String.IsNullOrEmpty(mstrInvoiceNumber)) Then
            mstrInvoiceNumber = inv.id
        End If


        mstrCustPurOrdNum = inv.OrderNumber

        If stopImport Then Return False
        If Not String.IsNullOrEmpty(mstrInvoiceNumber) Then
            ' And evaluates both sides, so MYOB is asked about every invoice that has a number,
            ' even one already decided this run.
            If (objMyob.IsExistingInvoice(mstrInvoiceNumber) And Not invoiceNumCol.ContainsKey(mstrInvoiceNumber)) Then
                Dim strPrompt As String = "Invoice Number " & mstrInvoiceNumber & " already exists in MYOB." & Environment.NewLine & _
                                          "To overwrite it, press YES" & Environment.NewLine & _
                                          "To create new invoice, press NO" & Environment.NewLine & _
                                          "To skip import press CANCEL"
                ' Starts as Yes, so a service run keeps the existing number.
                Dim intMsgRes As Integer = MsgBoxResult.Yes
                If Not IsServiceProcess Then
                    ' The interactive question is shorter than strPrompt, which only a service run
                    ' writes to the log.
                    intMsgRes = MsgBox("The Invoice Number " & mstrInvoiceNumber & " already exists. Do you want to overwrite it?", MsgBoxStyle.YesNoCancel, "AutoTask")
                Else
                    WriteLog(strPrompt & Environment.NewLine & "Keeping the number")
                End If
                If (intMsgRes = MsgBoxResult.Cancel) Then
                    Return False
                ElseIf (intMsgRes = MsgBoxResult.No) Then
                    invoiceNumCol.Add(mstrInvoiceNumber, "")
                    mstrInvoiceNumber = ""
                Else
                    invoiceNumCol.Add(mstrInvoiceNumber, mstrInvoiceNumber)
                End If
            ElseIf invoiceNumCol.ContainsKey(mstrInvoiceNumber) Then
                ' A number decided earlier this run is replaced by that decision: the number
                ' itself, or blank.
                mstrInvoiceNumber = invoiceNumCol(mstrInvoiceNumber)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies the line's fields, then fetches the allocation code, ticket, contact, resource, role,
    ''' contract and time entry. Each lookup happens only when its id is above 0. The allocation
    ''' code, contact and role name are cleared first, so a line without them does not take the
    ''' previous line's. It returns False only when abort is seen between lookups.
    ''' </summary>
    Private Function InvoiceItem(ByVal item As BillingItem, ByRef client As AutotaskApi) As Boolean
        mstrItemName = item.ItemName
        mstrItemDate = item.ItemDate
        ' Quantity, rate, extended price and total are kept as text, and Importit parses them.
        mstrQuantity = item.Quantity
        mstrHourlyBillingRate = item.Rate
        mstrExtendedPrice = item.ExtendedPrice
        mstrGrossAmount = item.TotalAmount
        mstrTypeOfTransaction = item.Type
        mstrATCode = ""
        mstrContact = ""
        mstrRoleName = ""

        If stopImport Then Return False
        If item.AllocationCodeID > 0 Then
            WriteLog("Getting AllocationCode from API")
            Dim allocationCode As AllocationCode = client.GetItemById(Of AllocationCode)(item.AllocationCodeID, True)
            If (allocationCode IsNot Nothing) Then
                mstrATCode = allocationCode.Name
            End If
        End If

        If stopImport Then Return False
        If item.TicketID > 0 Then
            WriteLog("Getting Ticket from API")
            Dim ticket As Ticket = client.GetItemById(Of Ticket)(item.TicketID, True)
            If ticket IsNot Nothing Then
                mstrTicketNumber = ticket.TicketNumber
                ' mstrTicket is the field Importit uses for the bracketed ticket number.
                mstrTicket = ticket.TicketNumber
                mstrTicketTitle = ticket.Title
                If ticket.ContactID > 0 Then
                    WriteLog("Getting Ticekt Contact from API")
                    Dim contact As Contact = client.GetItemById(Of Contact)(ticket.ContactID, True)
                    If contact IsNot Nothing Then
                        ' Stored as "Last, First", the form that Importit splits at the comma.
                        mstrContact = contact.LastName & ", " & contact.FirstName
                    End If
                End If
                If ticket.AssignedResourceID > 0 Then
                    WriteLog("Getting Resource from API")
                    Dim resource As Resource = client.GetItemById(Of Resource)(ticket.AssignedResourceID, True)
                    If resource IsNot Nothing Then
                        mstrResourceName = resource.LastName & ", " & resource.FirstName
                    End If
                End If
            End If
        End If

        If stopImport Then Return False
        If item.RoleID > 0 Then
            WriteLog("Getting Role from API")
            Dim role As Role = client.GetItemById(Of Role)(item.RoleID, True)
            If role IsNot Nothing Then
                mstrRoleName = role.Name
            End If
        End If

        If stopImport Then Return False
        If item.ContractID > 0 Then
            WriteLog("Getting Contract from API")
            Dim contract As Contract = client.GetItemById(Of Contract)(item.ContractID, True)
            If contract IsNot Nothing Then
                mstrContractType = contract.ContractType
            End If
        End If

        If stopImport Then Return False
        If item.TimeEntryID > 0 Then
            WriteLog("Getting TimeEntry from API")
            Dim timeEntry As TimeEntry = client.GetItemById(Of TimeEntry)(item.TimeEntryID, True)
            If timeEntry IsNot Nothing Then
                mstrSummaryNotes = timeEntry.SummaryNotes
                ' Without a time entry, the billable hours keep their value from before; Importit
                ' clears them after each queued line, and empty hours then fall back to the
                ' quantity.
                mstrBillableHours = timeEntry.HoursToBill
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The pickers are enabled only while rbSelected is checked, so this normally changes the range
    ''' only in the custom mode.
    ''' </summary>
    Private Sub dtFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtFrom.ValueChanged
        startDate = dtFrom.Value.Date()
    End Sub

    Private Sub dtTo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtTo.ValueChanged
        endDate = dtTo.Value.Date()
    End Sub

    ''' <summary>
    ''' Abort only sets stopImport. The running import stops at its next check, and this click can
    ''' be handled during the import because the import calls Application.DoEvents.
    ''' </summary>
    Private Sub cmdAbort_Click(sender As System.Object, e As System.EventArgs) Handles cmdAbort.Click
        With Me
            If MsgBox("Are you sure want to abort the import process?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                stopImport = True
                cmdAbort.Enabled = False
                cmdImport.Enabled = True
                FormMain.MainStatus.Text += " - Import process has been aborted"
            End If
        End With
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the button being unchecked, so each handler returns unless its
    ''' own button is now checked.
    ''' </summary>
    Private Sub rbToday_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbToday.CheckedChanged
        If (Not rbToday.Checked) Then
            Return
        End If
        endDate = DateTime.Now.Date
        startDate = DateTime.Now.Date
    End Sub

    Private Sub rbYesterday_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbYesterday.CheckedChanged
        If (Not rbYesterday.Checked) Then
            Return
        End If
        endDate = DateTime.Now.Date.AddDays(-1)
        startDate = DateTime.Now.Date.AddDays(-1)
    End Sub

    ''' <summary>
    ''' This week runs from GetFirstDayOfWeek to today.
    ''' </summary>
    Private Sub rbThisWeek_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbThisWeek.CheckedChanged
        If (Not rbThisWeek.Checked) Then
            Return
        End If
        endDate = DateTime.Now.Date
        startDate = GetFirstDayOfWeek()
    End Sub

    Private Sub rbLastWeek_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbLastWeek.CheckedChanged
        If (Not rbLastWeek.Checked) Then
            Return
        End If
        startDate = GetLastWeekStartDate()
        endDate = GetLastWeekEndDate()
    End Sub

    Private Sub rbThisMonth_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbThisMonth.CheckedChanged
        If (Not rbThisMonth.Checked) Then
            Return
        End If
        endDate = DateTime.Now.Date
        startDate = GetThisMonthStartDate()
    End Sub

    Private Sub rbLastMonth_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbLastMonth.CheckedChanged
        If (Not rbLastMonth.Checked) Then
            Return
        End If
        endDate = GetLastMonthEndDate()
        startDate = GetLastMonthStartDate()
    End Sub

    ''' <summary>
    ''' Enables the pickers only in the custom mode and takes their current values as the range.
    ''' </summary>
    Private Sub rbSelected_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbSelected.CheckedChanged
        dtFrom.Enabled = rbSelected.Checked
        dtTo.Enabled = rbSelected.Checked
        If (Not rbSelected.Checked) Then
            Return
        End If
        startDate = dtFrom.Value.Date()
        endDate = dtTo.Value.Date()
    End Sub

#End Region

    Private asService As New List(Of InvoiceItemData)
    Private asProfessional As New List(Of InvoiceItemData)
    Private asItems As New List(Of InvoiceItemData)
    Private asMiscallaneous As New List(Of InvoiceItemData)
    Private asTimebilling As New List(Of InvoiceItemData)
    ''' <summary>
    ''' Importit appends one record per queued billing line, and commitData posts and then clears
    ''' the list for each invoice.
    ''' </summary>
    Private asInvoiceList As New List(Of intoInvoice)
    ''' <summary>
    ''' Holds the array most recently built by GenerateReportParam.
    ''' </summary>
    Private reportParams As String()
End Class
