Imports garroTia.globals
Imports System.Data.Odbc
Imports garroTia.BusinessObjects

''' <summary>
''' Every connection this class opens is stored in the global gconodbc rather than in the instance,
''' so opening a connection through any instance replaces the one another instance was using.
''' </summary>
Public Class MyobOdbc
    Inherits Myob

    ' Key for using ODBC
    Private Const MyobKey As String = "YOUR_MYOB_ODBC_KEY"

    ''' <summary>
    ''' Set once in the constructor and never changed. CanConnect, AddItem, AddCustomer and
    ''' AddSupplier open connections from it, so the access mode chosen at construction, read or
    ''' read-write, governs those calls.
    ''' </summary>
    Private ReadOnly connectionString As String
    ''' <summary>
    ''' Holds the transaction of the batch ProcessCommand is running. It is set to Nothing before
    ''' each batch begins and again in that method's Finally block, so outside ProcessCommand it
    ''' holds no transaction.
    ''' </summary>
    Private _objTrans As OdbcTransaction = Nothing
    ''' <summary>
    ''' Shared buffer of INSERT statements. Every invoice builder appends to this same list and
    ''' returns it, and ProcessCommand clears it in its Finally block. Statements left here when a
    ''' batch ends without reaching that block are carried into the next batch.
    ''' </summary>
    Private ReadOnly _strInsertList As New List(Of String)

    ''' <summary>
    ''' Only assembles the connection string; nothing is opened here. A non-empty myobExePath
    ''' switches the connection to read-write and adds the host executable path. An empty dbVersion
    ''' falls back to the global gstrVersionDB as the ODBC driver name.
    ''' </summary>
    Public Sub New(dbFileName As String, dbUserId As String, dbPassword As String, Optional myobExePath As String = "", Optional dbVersion As String = "")

        Dim connectionStringBuilder As New Text.StringBuilder()

        ' IIf evaluates both branches and returns Object, which is converted back to String on
        ' assignment. With dbVersion empty, the driver name becomes gstrVersionDB.
        dbVersion = IIf(String.IsNullOrEmpty(dbVersion), gstrVersionDB, dbVersion)
        ' Write access depends only on whether an executable path was supplied.
        ' GetDataTableByQuery passes an empty path, so the connections it opens are read-only.
        Dim bIsWrite = Not String.IsNullOrEmpty(myobExePath)

        ' The driver name is wrapped in braces, as ODBC connection strings allow, so a driver name
        ' containing spaces stays one value.
        connectionStringBuilder.Append("Driver={" + dbVersion + "};")
        connectionStringBuilder.Append(String.Format("Database={0};", dbFileName))
        connectionStringBuilder.Append("TYPE=MYOB;")
        connectionStringBuilder.Append(String.Format("UID={0};", dbUserId))
        connectionStringBuilder.Append(String.Format("PWD={0};", dbPassword))

        ' The same class constant MyobKey is sent for every connection, whatever the file or user.
        connectionStringBuilder.Append(String.Format("KEY={0};", MyobKey))
        ' With a path given this appends ACCESS_TYPE=READ_WRITE; and with none it appends
        ' ACCESS_TYPE=READ;. The suffix is the only difference.
        connectionStringBuilder.Append(String.Format("ACCESS_TYPE=READ{0};", IIf(bIsWrite, "_WRITE", "")))
        ' Appends HOST_EXE_PATH only in write mode. For myobExePath = C:\App\app.exe the segment
        ' is HOST_EXE_PATH=C:\App\app.exe; and in read mode an empty string is appended.
        connectionStringBuilder.Append(String.Format("{0}", IIf(bIsWrite, String.Format("HOST_EXE_PATH={0};", myobExePath), "")))
        connectionStringBuilder.Append("NETWORK_PROTOCOL=TCPIP;")
        connectionStringBuilder.Append("DRIVER_COMPLETION=DRIVER_PROMPT;")
        connectionStringBuilder.Append("SQL_LOGIN_TIMEOUT=15;")
        connectionStringBuilder.Append("SUPPRESS_WARNINGS=TRUE;")

        connectionString = connectionStringBuilder.ToString()

    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal: Joe's Cafe
    ''' becomes Joe''s Cafe. Nothing is returned unchanged, and when String.Format or &amp; later
    ''' receives that Nothing, an empty string ends up between the quotes.
    ''' </summary>
    Private Shared Function EscapeSql(value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Replaces any existing global connection with a freshly opened one built from this instance's
    ''' connection string, so after a True result gconodbc has this instance's access mode. Failures
    ''' never throw: the exception is logged and False is returned. A message box appears only for
    ''' an interactive process with showMsg True; otherwise the message is written to the log a
    ''' second time.
    ''' </summary>
    Public Overrides Function CanConnect(Optional showMsg As Boolean = True) As Boolean
        Try
            ' Closing the previous connection first means a connection another method was still
            ' using is closed by every CanConnect call.
            If Not gconodbc Is Nothing Then
                gconodbc.Close()
                gconodbc = Nothing
            End If

            gconodbc = New OdbcConnection(connectionString)
            gconodbc.Open()

            Return True
        Catch ex As Exception
            WriteLog(ex.ToString)
            If IsServiceProcess = False And showMsg = True Then
                MsgBox("Unable to open MYOB Connection - Main Import Write " & ex.Message, MsgBoxStyle.Critical, "garroTia")
            Else
                WriteLog("Unable to open MYOB Connection - Main Import Write " & ex.Message)
            End If

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Returns the distinct values of the comment column in the Comments table as strings. Any
    ''' exception, from the query or from converting a row, is logged and swallowed, so the caller
    ''' gets a list rather than an error.
    ''' </summary>
    Public Overrides Function GetComments() As List(Of String)
        Dim comments As New List(Of String)
        Try
            Dim dt As New DataTable

            ' The empty table created above is replaced here. GetDataTableByQuery in this class
            ' returns an empty table, not Nothing, when it cannot connect.
            dt = GetDataTableByQuery("select distinct comment from Comments")

            If Not dt Is Nothing Then
                comments.AddRange(From row As DataRow In dt.Rows Select CStr(row("comment")))
            End If
        Catch ex As Exception
            WriteLog(ex.ToString)
        End Try

        Return comments
    End Function

    ''' <summary>
    ''' Runs a SELECT and returns its rows. A new read-only instance built from the global database,
    ''' user, password and driver settings is used only to open the connection, which CanConnect
    ''' stores in gconodbc. The query then runs on that shared connection. In this class the result
    ''' is never Nothing: a failed connection gives a new empty table, and a failed query is logged
    ''' and the table is returned as it stands.
    ''' </summary>
    Public Overrides Function GetDataTableByQuery(query As String) As DataTable
        Dim myobInstance As New MyobOdbc(gstrDatabase, gstrUser, gstrPassword, "", gstrVersionDB)

        ' If the connection cannot be opened, an empty table is returned at once, after CanConnect
        ' has already shown or logged the error. Because showMsg is True, an interactive user sees
        ' a message box for each failed query.
        If Not myobInstance.CanConnect(True) Then
            Return New DataTable
        End If
        Dim dt As New DataTable
        Try
            ' A new connection is built from this instance's own string only when gconodbc is
            ' missing at this point; after a successful CanConnect it is already set.
            If gconodbc Is Nothing Then
                gconodbc = New OdbcConnection(connectionString)
            End If
            ' OdbcDataAdapter.Fill opens a closed connection itself and returns it to its earlier
            ' state afterwards, so the fill works whether gconodbc arrives open or closed.
            Dim mydata As New OdbcDataAdapter(query, gconodbc)
            mydata.Fill(dt)
        Catch ex As Exception
            WriteLog(ex.ToString)
        Finally
            ' Runs after both success and failure of the query, but not after the early return
            ' above, which lies outside the Try.
            CloseMyobConnection()
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' A customer exists when GetCustomer can load it. That lookup joins Customers to Address with
    ''' an INNER JOIN, so a card without an Address row counts as not existing.
    ''' </summary>
    Public Overrides Function IsExistingCustomer(customerName As String) As Boolean
        Dim cust = GetCustomer(customerName)
        Return cust IsNot Nothing
    End Function

    ''' <summary>
    ''' Picks one builder from the InvoiceType of the first invoice and applies it to the whole
    ''' list, so the list is expected to hold invoices of a single type. importType 0 targets the
    ''' sales import tables; any other value targets the purchase tables. The list must contain at
    ''' least one entry, because index 0 is read without a check. A type with no matching Case, such
    ''' as TimeBilling with a non-zero importType, reaches End Function and returns the Boolean
    ''' default, False.
    ''' </summary>
    Public Overrides Function AddInvoice(invoiceList As List(Of intoInvoice), Optional importType As Integer = 0) As Boolean
        Dim invoice As New intoInvoice()
        invoice = invoiceList(0)
        If importType = 0 Then
            Select Case invoice.InvoiceType
                Case InvoiceType.Miscellaneous
                    Return ProcessCommand(GetMiscInvoiceCommand(invoiceList))
                Case InvoiceType.Item
                    Return ProcessCommand(GetItemInvoiceCommand(invoiceList))
                Case InvoiceType.Professional
                    Return ProcessCommand(GetProfessionalInvoiceCommand(invoiceList))
                Case InvoiceType.TimeBilling
                    Return ProcessCommand(GetTimeBillingInvoiceCommand(invoiceList))
                Case InvoiceType.Service
                    Return ProcessCommand(GetServiceInvoiceCommand(invoiceList))
            End Select
        Else
            Select Case invoice.InvoiceType
                Case InvoiceType.Miscellaneous
                    Return ProcessCommand(GetMiscInvoiceCommandPurchase(invoiceList))
                Case InvoiceType.Item
                    Return ProcessCommand(GetItemInvoiceCommandPurchase(invoiceList))
                Case InvoiceType.Professional
                    Return ProcessCommand(GetProfessionalInvoiceCommandPurchase(invoiceList))
                Case InvoiceType.Service
                    Return ProcessCommand(GetServiceInvoiceCommandPurchase(invoiceList))
            End Select

        End If
    End Function

    ''' <summary>
    ''' Runs a batch of statements in one transaction on a freshly opened connection. It returns
    ''' True when the batch committed or was empty. The stopImport flag is checked before
    ''' connecting, after connecting and before each statement. The list passed in is cleared in
    ''' Finally; because the builders pass _strInsertList itself, this is what empties the shared
    ''' buffer.
    ''' </summary>
    Private Function ProcessCommand(strInsertList As List(Of String)) As Boolean
        ' These first two returns come before the Try, so the Finally block does not run for them.
        ' The statement list is not cleared, and its statements stay in _strInsertList.
        If stopImport Then
            Return False
        End If

        Dim cmd As New OdbcCommand
        ' Open an MYOB Connection
        If CanConnect(True) = False Then
            Return False
        End If


        Dim i As Integer

        Try
            If stopImport Then 'Check if import is stopped
                Return False
            End If

            _objTrans = Nothing

            ' Begin MYOB Transaction
            _objTrans = gconodbc.BeginTransaction()

            ' Set Connection
            cmd.Connection = gconodbc
            ' ADO.NET requires a command's Transaction to be set while its connection has a
            ' pending transaction, so every statement here runs inside _objTrans.
            cmd.Transaction = _objTrans

            ' With an empty list no statement runs and no Commit is issued, and the method still
            ' returns True.
            If strInsertList.Count > 0 Then

                ' Statements run in list order. Each invoice's main row therefore precedes its
                ' note rows, in the order the builders appended them.
                For i = 0 To strInsertList.Count - 1
                    If stopImport Then
                        ' Rolling back here undoes the statements of this batch that have already
                        ' run, so a stopped import leaves none of the batch's rows in the import
                        ' tables.
                        _objTrans.Rollback()
                        Return False
                    End If


                    Dim strInsert As String
                    strInsert = strInsertList(i)
                    cmd.CommandText = strInsert
                    cmd.ExecuteNonQuery()
                    ' DoEvents lets pending window messages run between statements, which keeps
                    ' the interface responsive during a long batch.
                    Application.DoEvents()

                    ' Logged only after the statement ran without error. The builders already log
                    ' the same text when LogConfiguration is on, so each statement can appear in
                    ' the log twice.
                    If LogConfiguration Then
                        WriteLog("Executing Query: [" & strInsert & "]")
                    End If
                Next
                Application.DoEvents()
                ' Commit happens once, after every statement has succeeded. An exception before
                ' this point leaves the transaction uncommitted.
                _objTrans.Commit()
            End If

        Catch ex As Exception

            ' Any failure ends the batch with False. Outside a service process the error is shown
            ' in a Yes/No box, and either answer leads to a False return.
            WriteLog(ex.ToString)

            If IsServiceProcess = False Then
                If MsgBox("Error: " & ex.Message & vbCr & ". Do you want to continue the import?", MsgBoxStyle.YesNo, "garroTia") = MsgBoxResult.No Then
                    Return False
                End If
            End If

            Return False 'break out of loop

        Finally
            ' Runs on every path that entered the Try, including the stop-and-rollback path and
            ' the error path.
            CloseMyobConnection()

            ' Clearing the caller's list here is what resets the shared _strInsertList after each
            ' batch.
            strInsertList.Clear()
            _objTrans = Nothing
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Builds INSERTs for Import_Miscellaneous_Sales. Each invoice gets one row with its amounts,
    ''' plus one row per entry in mstrSummaryNotesExt. A note row repeats the header data, uses that
    ''' entry as Description, and has zero amounts and tax code FRE. For example, an invoice with
    ''' two note entries produces three statements. All statements are appended to the shared
    ''' _strInsertList, which is also returned.
    ''' </summary>
    Private Function GetMiscInvoiceCommand(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim strInsert As String = ""
            strInsert = "INSERT INTO Import_Miscellaneous_Sales ("
            strInsert &= "Category, CoLastName, SaleDate, CustomersNumber, Description, AccountNumber, ExTaxAmount, IncTaxAmount, " & _
           "Memo, TaxCode, SalespersonLastName, SalespersonFirstName, GSTAmount, SaleStatus"
            ' InvoiceNumber is written only when bPutInvoiceNumber is set and MapTo equals Invoice
            ' Number, ignoring case. The same test guards the value added at the end of the row,
            ' which keeps the column and value counts equal.
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"
            strInsert = strInsert & ") VALUES ("
            ' Text fields are wrapped in single quotes. Description is placed without quotes, so
            ' its value must already be a complete SQL literal, such as a quoted string. The
            ' amount fields are also unquoted and rely on their text form being a valid number.
            strInsert = strInsert & "'" & _invoice.Category & "','" & _
             _invoice.CoLastName & "','" & _
             _invoice.SaleDate & "','" & _
             _invoice.CustomersNumber & "'," & _
             _invoice.Description & ",'" & _
             _invoice.AccountNumber & "'," & _
             _invoice.ExTaxAmount & "," & _
             _invoice.IncTaxAmount & ",'" & _
            _invoice.Memo & "','" & _
            _invoice.TaxCode & "','" & _
             _invoice.SalespersonLastName & "','" & _
             _invoice.SalespersonFirstName & "'," & _
            _invoice.GSTAmount & ",'" & _
             _invoice.SaleStatus & "'"

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then
                strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
            End If


            strInsert = strInsert & ")"
            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)


            ' Each note line becomes a separate row. The loop is skipped when mstrSummaryNotesExt
            ' is Nothing and adds nothing for an empty array.
            If _invoice.mstrSummaryNotesExt IsNot Nothing Then
                For lngCntr As Integer = 0 To _invoice.mstrSummaryNotesExt.Length - 1
                    strInsert = "INSERT INTO Import_Miscellaneous_Sales ("
                    strInsert &= "Category, CoLastName, SaleDate, CustomersNumber, Description, AccountNumber, ExTaxAmount, IncTaxAmount, " & _
                   "Memo, TaxCode, SalespersonLastName, SalespersonFirstName, GSTAmount, SaleStatus"
                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"
                    strInsert = strInsert & ") VALUES ("

                    ' The note text takes the Description slot and is likewise unquoted. TaxCode
                    ' is fixed to FRE, and ExTaxAmount, IncTaxAmount and GSTAmount are 0, so these
                    ' rows add no value to the sale.
                    strInsert = strInsert & "'" & _invoice.Category & "','" & _
                     _invoice.CoLastName & "','" & _
                     _invoice.SaleDate & "','" & _
                     _invoice.CustomersNumber & "'," & _
                     _invoice.mstrSummaryNotesExt(lngCntr) & ",'" & _
                     _invoice.AccountNumber & "',0,0,'" & _
                     _invoice.Memo & "','FRE','" & _
                     _invoice.SalespersonLastName & "','" & _
                     _invoice.SalespersonFirstName & "'," & _
                     0 & ",'" & _
                     _invoice.SaleStatus & "'"
                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then
                        strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
                    End If


                    strInsert = strInsert & ")"
                    If LogConfiguration Then
                        WriteLog(strInsert)
                    End If
                    _strInsertList.Add(strInsert)


                Next

            End If
        Next

        ' The returned list is the shared field itself, not a copy, so when ProcessCommand clears
        ' it, _strInsertList is emptied too.
        Return _strInsertList

    End Function

    ''' <summary>
    ''' Builds Import_Item_Sales rows with the same pattern of a main row plus note rows. The column
    ''' set depends on the invoice's CountryDB. For AUS the list adds ExTaxTotal and the LCT and
    ''' freight breakdown columns, and the price column is named ExTaxPrice. For any other value a
    ''' shorter list is used and the price column is Price. Both forms fill the price column from
    ''' exTaxPrice.
    ''' </summary>
    Private Function GetItemInvoiceCommand(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim priceCol As String = "Price"
            Dim strInsert As String = ""


            ' Only the price column name changes here: CountryDB AUS gives ExTaxPrice, and any
            ' other code gives Price.
            If _invoice.CountryDB = "AUS" Then
                priceCol = "ExTaxPrice"
            End If

            strInsert = "INSERT INTO Import_Item_Sales ("

            ' The comparison is case-sensitive, so only the exact text AUS selects the longer
            ' column list.
            If _invoice.CountryDB = "AUS" Then
                strInsert &= ("CoLastName,  AddressLine1, AddressLine2, AddressLine3, AddressLine4, InvoiceNumber, " & _
                "SaleDate, CustomersNumber, ItemNumber, DeliveryStatus, Quantity, Description, " & priceCol & ", IncTaxPrice, Discount, ExTaxTotal, " & _
                "IncTaxTotal, Comment, Memo, SalespersonLastName, SalespersonFirstName, TaxCode, NonGSTLCTAmount, " & _
                "GSTAmount, LCTAmount, FreightExTaxAmount, FreightIncTaxAmount, FreightTaxCode, " & _
                "FreightNonGSTLCTAmount, FreightGSTAmount, FreightLCTAmount, SaleStatus, ShippingDate")
            Else
                strInsert &= ("CoLastName,  AddressLine1, AddressLine2, AddressLine3, AddressLine4, InvoiceNumber, " & _
                "SaleDate, CustomersNumber, ItemNumber, DeliveryStatus, Quantity, Description, " & priceCol & ", IncTaxPrice, Discount, " & _
                "IncTaxTotal, Comment, Memo, SalespersonLastName, SalespersonFirstName, TaxCode, " & _
                "GSTAmount, " & _
                "FreightTaxCode, FreightGSTAmount, SaleStatus, ShippingDate")
            End If
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"


            If _invoice.CountryDB = "AUS" Then
                ' The sixth value is an empty quoted string that fills the InvoiceNumber column of
                ' the list above. Discount, NonGSTLCTAmount, LCTAmount, FreightIncTaxAmount and
                ' the three freight breakdown amounts are written as literal 0. The TaxCode column
                ' receives FreightTaxCode.
                strInsert = strInsert & ") VALUES ('" & _
                        _invoice.CoLastName & "','" & _
                        _invoice.AddressLine1 & "','" & _
                        _invoice.AddressLine2 & "','" & _
                        _invoice.AddressLine3 & "','" & _
                        _invoice.AddressLine4 & "','" & _
                        "','" & _
                        _invoice.SaleDate & "','" & _
                        _invoice.CustomersNumber & "','" & _
                        _invoice.ItemNumber & "','" & _
                        _invoice.DeliveryStatus & "'," & _
                        _invoice.Quantity & "," & _
                        _invoice.Description & "," & _
                        _invoice.exTaxPrice & "," & _
                        _invoice.IncTaxPrice & "," & _
                        0 & "," & _
                        _invoice.ExTaxTotal & "," & _
                        _invoice.IncTaxTotal & ",'" & _
                        _invoice.Comment & "','" & _
                        _invoice.Memo & "','" & _
                        _invoice.SalespersonLastName & "','" & _
                        _invoice.SalespersonFirstName & "','" & _
                        _invoice.FreightTaxCode & "'," & _
                        0 & "," & _
                        _invoice.GSTAmount & "," & _
                        0 & "," & _
                        _invoice.FreightExTaxAmount & "," & _
                        0 & ",'" & _
                       _invoice.FreightTaxCode & "'," & _
                        0 & "," & _
                        0 & "," & _
                        0 & ",'" & _
                         _invoice.SaleStatus & "','" & _
                        _invoice.ShippingDate & "'"
            Else
                ' Same layout as the AUS row, minus ExTaxTotal and the LCT and freight breakdown
                ' columns. Discount and FreightGSTAmount are literal 0, and TaxCode again takes
                ' FreightTaxCode.
                strInsert = strInsert & ") VALUES ('" & _
                     _invoice.CoLastName & "','" & _
                    _invoice.AddressLine1 & "','" & _
                    _invoice.AddressLine2 & "','" & _
                    _invoice.AddressLine3 & "','" & _
                    _invoice.AddressLine4 & "','" & _
                    "','" & _
                    _invoice.SaleDate & "','" & _
                    _invoice.CustomersNumber & "','" & _
                    _invoice.ItemNumber & "','" & _
                    _invoice.DeliveryStatus & "'," & _
                    _invoice.Quantity & "," & _
                    _invoice.Description & "," & _
                    _invoice.exTaxPrice & "," & _
                    _invoice.IncTaxPrice & "," & _
                    0 & "," & _
                    _invoice.IncTaxTotal & ",'" & _
                    _invoice.Comment & "','" & _
                    _invoice.Memo & "','" & _
                    _invoice.SalespersonLastName & "','" & _
                    _invoice.SalespersonFirstName & "','" & _
                    _invoice.FreightTaxCode & "'," & _
                    _invoice.GSTAmount & ",'" & _
                    _invoice.FreightTaxCode & "'," & _
                    0 & ",'" & _
                    _invoice.SaleStatus & "','" & _
                    _invoice.ShippingDate & "'"

            End If


            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then
                strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
            End If


            strInsert = strInsert & ")"
            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)

            ' Note rows for item sales set Quantity, both prices, Discount, both totals and every
            ' tax amount to 0. Both tax codes are FRE, and the note text goes in Description.
            If _invoice.mstrSummaryNotesExt IsNot Nothing Then
                For lngCntr As Integer = 0 To _invoice.mstrSummaryNotesExt.Length - 1
                    strInsert = "INSERT INTO Import_Item_Sales ("


                    If _invoice.CountryDB = "AUS" Then
                        strInsert &= ("CoLastName,  AddressLine1, AddressLine2, AddressLine3, AddressLine4, InvoiceNumber, " & _
                        "SaleDate, CustomersNumber, ItemNumber, DeliveryStatus, Quantity, Description, " & priceCol & ", IncTaxPrice, Discount, ExTaxTotal, " & _
                        "IncTaxTotal, Comment, Memo, SalespersonLastName, SalespersonFirstName, TaxCode, NonGSTLCTAmount, " & _
                        "GSTAmount, LCTAmount, FreightExTaxAmount, FreightIncTaxAmount, FreightTaxCode, " & _
                        "FreightNonGSTLCTAmount, FreightGSTAmount, FreightLCTAmount, SaleStatus, ShippingDate")
                    Else
                        strInsert &= ("CoLastName,  AddressLine1, AddressLine2, AddressLine3, AddressLine4, InvoiceNumber, " & _
                        "SaleDate, CustomersNumber, ItemNumber, DeliveryStatus, Quantity, Description, " & priceCol & ", IncTaxPrice, Discount, " & _
                        "IncTaxTotal, Comment, Memo, SalespersonLastName, SalespersonFirstName, TaxCode, " & _
                        "GSTAmount, " & _
                        "FreightTaxCode, FreightGSTAmount, SaleStatus, ShippingDate")
                    End If
                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"
                    If gstrCountryDB = "AUS" Then
                        strInsert = strInsert & ") VALUES ('" & _
                                _invoice.CoLastName & "','" & _
                                _invoice.AddressLine1 & "','" & _
                                _invoice.AddressLine2 & "','" & _
                                _invoice.AddressLine3 & "','" & _
                                _invoice.AddressLine4 & "','" & _
                         "','" & _
                         _invoice.SaleDate & "','" & _
                         _invoice.CustomersNumber & "','" & _
                         _invoice.ItemNumber & "','" & _
                         _invoice.DeliveryStatus & "',0," & _
                         _invoice.mstrSummaryNotesExt(lngCntr) & ",0,0," & _
                         0 & ",0,0,'" & _
                         _invoice.Comment & "','" & _
                         _invoice.Memo & "','" & _
                         _invoice.SalespersonLastName & "','" & _
                         _invoice.SalespersonFirstName & "','" & _
                         "FRE" & "'," & _
                         0 & "," & _
                         0 & "," & _
                         0 & "," & _
                         0 & "," & _
                         0 & ",'FRE',0,0,0,'" & _
                         _invoice.SaleStatus & "','" & _
                        _invoice.ShippingDate & "'"
                    Else
                        strInsert = strInsert & ") VALUES ('" & _
                                    _invoice.CoLastName & "','" & _
                                    _invoice.AddressLine1 & "','" & _
                                    _invoice.AddressLine2 & "','" & _
                                    _invoice.AddressLine3 & "','" & _
                                    _invoice.AddressLine4 & "','" & _
                                    "','" & _
                                 _invoice.SaleDate & "','" & _
                                 _invoice.CustomersNumber & "','" & _
                                 _invoice.ItemNumber & "','" & _
                                 _invoice.DeliveryStatus & "',0," & _
                                 _invoice.mstrSummaryNotesExt(lngCntr) & ",0,0," & _
                                 0 & ",0,'" & _
                                 _invoice.Comment & "','" & _
                                 _invoice.Memo & "','" & _
                                 _invoice.SalespersonLastName & "','" & _
                                 _invoice.SalespersonFirstName & "','" & _
                                 "FRE" & "'," & _
                                 0 & ",'" & _
                                 "FRE" & "'," & _
                                    0 & ",'" & _
                                 _invoice.SaleStatus & "','" & _
                                _invoice.ShippingDate & "'"

                    End If


                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then
                        strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
                    End If


                    strInsert = strInsert & ")"
                    If LogConfiguration Then
                        WriteLog(strInsert)
                    End If
                    _strInsertList.Add(strInsert)


                Next

            End If


        Next

        Return _strInsertList

    End Function

    ''' <summary>
    ''' Professional sales follow the main-row-plus-note-rows pattern of the miscellaneous builder,
    ''' and add DeliveryStatus, Comment and DetailDate. The main row fills TaxCode from
    ''' FreightTaxCode; note rows use FRE with ExTaxAmount, IncTaxAmount and GSTAmount set to 0.
    ''' </summary>
    Private Function GetProfessionalInvoiceCommand(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim strInsert As String = ""


            strInsert = "INSERT INTO Import_Professional_Sales ("
            strInsert &= ("CoLastName, SaleDate, CustomersNumber, DeliveryStatus, Description, AccountNumber, ExTaxAmount, " & _
            "IncTaxAmount, Comment, Memo, " & _
            "TaxCode, SalespersonLastName, SalespersonFirstName, GSTAmount, SaleStatus, " & _
            "DetailDate")

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"

            strInsert = strInsert & ") VALUES ("
            strInsert = strInsert & "'" & _
                _invoice.CoLastName & "','" & _
                _invoice.SaleDate & "','" & _
                _invoice.CustomersNumber & "','" & _
                _invoice.DeliveryStatus & "'," & _
                _invoice.Description & ",'" & _
                _invoice.AccountNumber & "'," & _
                _invoice.ExTaxAmount & "," & _
                _invoice.IncTaxAmount & ",'" & _
                 _invoice.Comment & "','" & _
                _invoice.Memo & "','" & _
                _invoice.FreightTaxCode & "','" & _
                _invoice.SalespersonLastName & "','" & _
                _invoice.SalespersonFirstName & "'," & _
                _invoice.GSTAmount & ",'" & _
                _invoice.SaleStatus & "','" & _
                _invoice.DetailDate & "'"

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
            strInsert = strInsert & ")"
            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)


            If _invoice.mstrSummaryNotesExt IsNot Nothing Then
                For lngCntr As Integer = 0 To _invoice.mstrSummaryNotesExt.Length - 1
                    strInsert = "INSERT INTO Import_Professional_Sales ("
                    strInsert &= ("CoLastName, SaleDate, CustomersNumber, DeliveryStatus, Description, AccountNumber, ExTaxAmount, " & _
                    "IncTaxAmount, Comment, Memo, " & _
                    "TaxCode, SalespersonLastName, SalespersonFirstName, GSTAmount, SaleStatus, " & _
                    "DetailDate")

                    If _invoice.bPutInvoiceNumber And gstrMapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"

                    strInsert = strInsert & ") VALUES ("
                    strInsert = strInsert & "'" & _
                     _invoice.CoLastName & "','" & _
                     _invoice.SaleDate & "','" & _
                     _invoice.CustomersNumber & "','" & _
                     _invoice.DeliveryStatus & "'," & _
                     _invoice.mstrSummaryNotesExt(lngCntr) & ",'" & _
                     _invoice.AccountNumber & "'," & _
                     0 & "," & _
                     0 & ",'" & _
                     _invoice.Comment & "','" & _
                     _invoice.Memo & "','" & _
                     "FRE" & "','" & _
                     _invoice.SalespersonLastName & "','" & _
                     _invoice.SalespersonFirstName & "'," & _
                     0 & ",'" & _
                      _invoice.SaleStatus & "','" & _
                     _invoice.DetailDate & "'"
                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then
                        strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
                    End If


                    strInsert = strInsert & ")"
                    If LogConfiguration Then
                        WriteLog(strInsert)
                    End If
                    _strInsertList.Add(strInsert)


            Next
            End If
        Next

        Return _strInsertList

    End Function

    ''' <summary>
    ''' Time billing rows put the unquoted Note value in the Note column, write HoursUnits and Rate
    ''' as unquoted numbers, and quote ActivityID. Note rows put the summary text in the Note column
    ''' and set HoursUnits, Rate, ExTaxAmount, IncTaxAmount and GSTAmount to 0, with tax code FRE.
    ''' </summary>
    Private Function GetTimeBillingInvoiceCommand(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim strInsert As String = ""

            strInsert = "INSERT INTO Import_TimeBilling_Sales ("
            strInsert &= ("Category, CoLastName, SaleDate, Note, CustomersNumber, DeliveryStatus, " & _
            "HoursUnits, Rate,ActivityID, ExTaxAmount, IncTaxAmount, Comment, Memo, TaxCode, SalespersonLastName, " & _
            "SalespersonFirstName, GSTAmount, SaleStatus, DetailDate")

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"

            strInsert = strInsert & ") VALUES ("
            ' Example: with Note holding 'Setup' (quotes included), HoursUnits 2 and Rate 150,
            ' this part of the row reads
            ' 'Setup','<CustomersNumber>','<DeliveryStatus>',2,150,'<ActivityID>'.
            strInsert = strInsert & "'" & _invoice.Category & "','" & _
                _invoice.CoLastName & "','" & _
                _invoice.SaleDate & "'," & _
                _invoice.Note & ",'" & _
                _invoice.CustomersNumber & "','" & _
                _invoice.DeliveryStatus & "'," & _
                _invoice.HoursUnits & "," & _
                _invoice.Rate & ",'" & _
                _invoice.ActivityID & "'," & _
                _invoice.ExTaxAmount & "," & _
                _invoice.IncTaxAmount & ",'" & _
                _invoice.Comment & "','" & _
                _invoice.Memo & "','" & _
                _invoice.FreightTaxCode & "','" & _
                _invoice.SalespersonLastName & "','" & _
                _invoice.SalespersonFirstName & "'," & _
                _invoice.GSTAmount & ",'" & _
                _invoice.SaleStatus & "','" & _
                _invoice.DetailDate & "'"

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
            strInsert = strInsert & ")"
            If LogConfiguration Then
                WriteLog(strInsert)
            End If
            _strInsertList.Add(strInsert)



            If _invoice.mstrSummaryNotesExt IsNot Nothing Then
                For lngCntr As Integer = 0 To _invoice.mstrSummaryNotesExt.Length - 1

                    strInsert = "INSERT INTO Import_TimeBilling_Sales ("
                    strInsert &= ("Category, CoLastName, SaleDate, Note, CustomersNumber, DeliveryStatus, " & _
                "HoursUnits, Rate,ActivityID, ExTaxAmount, IncTaxAmount, Comment, Memo, TaxCode, SalespersonLastName, " & _
                "SalespersonFirstName, GSTAmount, SaleStatus, DetailDate")

                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"

                    strInsert = strInsert & ") VALUES ("
                    strInsert = strInsert & "'" & _invoice.Category & "','" & _
                        _invoice.CoLastName & "','" & _
                        _invoice.SaleDate & "'," & _
                         _invoice.mstrSummaryNotesExt(lngCntr) & ",'" & _
                        _invoice.CustomersNumber & "','" & _
                        _invoice.DeliveryStatus & "',0,0,'" & _
                          _invoice.ActivityID & "',0,0,'" & _
                         _invoice.Comment & "','" & _
                         _invoice.Memo & "','" & _
                         "FRE" & "','" & _
                         _invoice.SalespersonLastName & "','" & _
                         _invoice.SalespersonFirstName & "'," & _
                         0 & ",'" & _
                         _invoice.SaleStatus & "','" & _
                         _invoice.DetailDate & "'"

                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then
                        strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
                    End If


                    strInsert = strInsert & ")"

                    If LogConfiguration Then
                        WriteLog(strInsert)
                    End If
                    _strInsertList.Add(strInsert)


                Next

            End If
        Next

        Return _strInsertList
    End Function

    ''' <summary>
    ''' Service sales use one fixed column list with address lines and the full tax and freight
    ''' breakdown, with no country switch. NonGSTLCTAmount, LCTAmount, FreightIncTaxAmount and the
    ''' three freight breakdown amounts are literal 0. TaxCode and FreightTaxCode both take the
    ''' invoice's FreightTaxCode.
    ''' </summary>
    Private Function GetServiceInvoiceCommand(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim strInsert As String = ""

            strInsert = "INSERT INTO Import_Service_Sales ("
            strInsert &= "Category, CoLastName, AddressLine1, AddressLine2, AddressLine3, AddressLine4, SaleDate, CustomersNumber, " & _
            "AccountNumber, DeliveryStatus, Description, ExTaxAmount, IncTaxAmount, Comment, Memo, SalespersonLastName, " & _
            "SalespersonFirstName, TaxCode, NonGSTLCTAmount, GSTAmount, LCTAmount, FreightExTaxAmount, FreightIncTaxAmount, " & _
            "FreightTaxCode, FreightNonGSTLCTAmount, FreightGSTAmount, FreightLCTAmount, SaleStatus, ShippingDate"
            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"

            strInsert = strInsert & ") VALUES ("
            strInsert = strInsert & "'" & _invoice.Category & "','" & _
            _invoice.CoLastName & "','" & _
            _invoice.AddressLine1 & "','" & _
            _invoice.AddressLine2 & "','" & _
            _invoice.AddressLine3 & "','" & _
            _invoice.AddressLine4 & "','" & _
            _invoice.SaleDate & "','" & _
            _invoice.CustomersNumber & "','" & _
            _invoice.AccountNumber & "','" & _
            _invoice.DeliveryStatus & "'," & _
            _invoice.Description & "," & _
            _invoice.ExTaxAmount & "," & _
            _invoice.IncTaxAmount & ",'" & _
            _invoice.Comment & "','" & _
            _invoice.Memo & "','" & _
            _invoice.SalespersonLastName & "','" & _
            _invoice.SalespersonFirstName & "','" & _
            _invoice.FreightTaxCode & "'," & _
            0 & "," & _
            _invoice.GSTAmount & "," & _
            0 & "," & _
            _invoice.FreightExTaxAmount & "," & _
             0 & ",'" & _
            _invoice.FreightTaxCode & "'," & _
            0 & "," & _
             0 & "," & _
              0 & ",'" & _
              _invoice.SaleStatus & "','" & _
              _invoice.ShippingDate & "'"

            If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
            strInsert = strInsert & ")"
            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)


            If _invoice.mstrSummaryNotesExt IsNot Nothing Then
                For lngCntr As Integer = 0 To _invoice.mstrSummaryNotesExt.Length - 1
                    strInsert = "INSERT INTO Import_Service_Sales ("
                    strInsert &= "Category, CoLastName, AddressLine1, AddressLine2, AddressLine3, AddressLine4, SaleDate, CustomersNumber, " & _
                    "AccountNumber, DeliveryStatus, Description, ExTaxAmount, IncTaxAmount, Comment, Memo, SalespersonLastName, " & _
                    "SalespersonFirstName, TaxCode, NonGSTLCTAmount, GSTAmount, LCTAmount, FreightExTaxAmount, FreightIncTaxAmount, " & _
                    "FreightTaxCode, FreightNonGSTLCTAmount, FreightGSTAmount, FreightLCTAmount, SaleStatus, ShippingDate"

                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ", InvoiceNumber"

                    strInsert = strInsert & ") VALUES ("

                    ' Note rows put the summary text in Description, set ExTaxAmount, IncTaxAmount
                    ' and every tax and freight amount to 0, and use FRE for both tax codes.
                    strInsert = strInsert & "'" & _invoice.Category & "','" & _
                     _invoice.CoLastName & "','" & _
                     _invoice.AddressLine1 & "','" & _
                     _invoice.AddressLine2 & "','" & _
                     _invoice.AddressLine3 & "','" & _
                     _invoice.AddressLine4 & "','" & _
                     _invoice.SaleDate & "','" & _
                     _invoice.CustomersNumber & "','" & _
                     _invoice.AccountNumber & "','" & _
                     _invoice.DeliveryStatus & "'," & _
                     _invoice.mstrSummaryNotesExt(lngCntr) & ",0,0,'" & _
                     _invoice.Comment & "','" & _
                     _invoice.Memo & "','" & _
                     _invoice.SalespersonLastName & "','" & _
                     _invoice.SalespersonFirstName & "','" & _
                     "FRE" & "'," & _
                     0 & "," & _
                     0 & "," & _
                     0 & "," & _
                     0 & "," & _
                     0 & ",'FRE',0,0,0,'" & _
                          _invoice.SaleStatus & "','" & _
                          _invoice.ShippingDate & "'"

                    If _invoice.bPutInvoiceNumber And _invoice.MapTo.ToUpper = "Invoice Number".ToUpper Then strInsert = strInsert & ",'" & _invoice.InvoiceNumber & "'"
                    strInsert = strInsert & ")"
                    If LogConfiguration Then
                        WriteLog(strInsert)
                    End If

                    _strInsertList.Add(strInsert)
                Next

            End If
        Next

        Return _strInsertList
    End Function

    ''' <summary>
    ''' Reports whether the number is already used in MYOB's Sales table or is waiting in any of the
    ''' five sales import tables; the purchase import tables are not searched. Each branch returns
    ''' at most one row, and UNION removes duplicates of the same number, so the result has zero or
    ''' one row. Any row means True. The number is escaped before it is placed inside the quotes.
    ''' </summary>
    Public Overrides Function IsExistingInvoice(invoiceNumber As String) As Boolean
        Dim dt As New DataTable
        Dim sql As String = String.Format( _
        " SELECT TOP 1 InvoiceNumber FROM Sales WHERE InvoiceNumber = '{0}' " & _
        " UNION SELECT TOP 1 InvoiceNumber FROM Import_Miscellaneous_Sales WHERE InvoiceNumber = '{0}' " & _
        " UNION SELECT TOP 1 InvoiceNumber FROM Import_Item_Sales WHERE InvoiceNumber = '{0}' " & _
        " UNION SELECT TOP 1 InvoiceNumber FROM Import_Professional_Sales WHERE InvoiceNumber = '{0}' " & _
        " UNION SELECT TOP 1 InvoiceNumber FROM Import_TimeBilling_Sales WHERE InvoiceNumber = '{0}' " & _
        " UNION SELECT TOP 1 InvoiceNumber FROM Import_Service_Sales WHERE InvoiceNumber = '{0}' ", EscapeSql(invoiceNumber))
        ' The query runs through the instance GetMyobInstance returns for gMyobType, not
        ' necessarily through this one.
        dt = GetMyobInstance(gMyobType).GetDataTableByQuery(sql)

        If dt Is Nothing Or dt.Rows.Count = 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Loads every customer with address fields, uppercases the names and orders by name. It also
    ''' fills the global garrNames with the same names. The LEFT JOIN keeps customers with no
    ''' Address row; their address fields come back as empty strings, because Convert.ToString turns
    ''' DBNull into String.Empty. A customer with several Address rows appears once per row.
    ''' </summary>
    Public Overrides Function GetCustomers() As List(Of Customer)
        Dim listofCustomer = New List(Of Customer)
        Dim i = 0
        Dim dt As DataTable = GetDataTableByQuery("SELECT UPPER(NAME) as CustomerName, B.StreetLine1, B.StreetLine2, " & _
            "B.StreetLine3, B.StreetLine4, B.Phone1, B.City, " & _
            "B.State, B.PostCode, B.Country, A.IsIndividual FROM Customers A LEFT JOIN Address B ON " & _
            "A.CardRecordID = B.CardRecordID order by A.NAME")
        If Not dt Is Nothing Then
            ' ReDim takes an upper bound, so Count rows give Count + 1 slots. For 3 customers
            ' garrNames has indices 0 to 3; 0 to 2 are filled and the last slot stays Nothing.
            ' Names stored by an earlier GetCustomers or GetSuppliers call are discarded.
            ReDim garrNames(dt.Rows.Count)
            For Each row As DataRow In dt.Rows
                Dim customer = New Customer()

                customer.CustomerName = Convert.ToString(row("CustomerName"))
                customer.StreetLine1 = Convert.ToString(row("StreetLine1"))
                customer.StreetLine2 = Convert.ToString(row("StreetLine2"))
                customer.StreetLine3 = Convert.ToString(row("StreetLine3"))
                customer.StreetLine4 = Convert.ToString(row("StreetLine4"))
                customer.Phone1 = Convert.ToString(row("Phone1"))
                customer.City = Convert.ToString(row("City"))
                customer.State = Convert.ToString(row("State"))
                customer.PostCode = Convert.ToString(row("PostCode"))
                customer.Country = Convert.ToString(row("Country"))
                ' IsIndividual is True only for Y in either case; N, a null or any other text
                ' gives False.
                customer.IsIndividual = Convert.ToString(row("IsIndividual")).ToUpper().Equals("Y")

                listofCustomer.Add(customer)
                garrNames(i) = customer.CustomerName
                i = i + 1
            Next
        End If
        Return listofCustomer
    End Function

    ''' <summary>
    ''' Looks up a customer by name, ignoring case and surrounding spaces. The input is uppercased,
    ''' trimmed and escaped, so "  joe's cafe " is compared as 'JOE''S CAFE' against UPPER(NAME).
    ''' Only the first matching row is used. Nothing is returned when there is no match, which
    ''' includes a customer with no Address row, because this query uses an INNER JOIN.
    ''' </summary>
    Public Overrides Function GetCustomer(customerName As String) As Customer
        Dim customer As Customer = Nothing
        Dim dt As New DataTable
        Dim sql = "SELECT UPPER(NAME) as CustomerName, B.StreetLine1, B.StreetLine2, B.StreetLine3, B.StreetLine4, " & _
            "B.Phone1, B.City, " & _
            "B.State, B.PostCode, B.Country, A.IsIndividual FROM Customers A INNER JOIN Address B ON " & _
            "A.CardRecordID = B.CardRecordID WHERE UPPER(NAME) = '" & EscapeSql(UCase(customerName).Trim) & "'"
        dt = GetMyobInstance(gMyobType).GetDataTableByQuery(sql)

        If dt.Rows.Count > 0 Then
            customer = New Customer()

            ' Values are read with ToString, which turns a DBNull address field into an empty
            ' string.
            customer.CustomerName = dt.Rows(0)("CustomerName").ToString()
            customer.StreetLine1 = dt.Rows(0)("StreetLine1").ToString()
            customer.StreetLine2 = dt.Rows(0)("StreetLine2").ToString()
            customer.StreetLine3 = dt.Rows(0)("StreetLine3").ToString()
            customer.StreetLine4 = dt.Rows(0)("StreetLine4").ToString()
            customer.City = dt.Rows(0)("City").ToString()
            customer.Phone1 = dt.Rows(0)("Phone1").ToString()
            customer.State = dt.Rows(0)("State").ToString()
            customer.Country = dt.Rows(0)("Country").ToString()
            customer.PostCode = dt.Rows(0)("PostCode").ToString()
            customer.IsIndividual = Convert.ToString(dt.Rows(0)("IsIndividual")).ToUpper().Equals("Y")
        End If

        Return customer
    End Function

    ''' <summary>
    ''' Fetches an item by its number, matched without regard to case after trimming. It then makes
    ''' two more queries to turn the item's income and expense AccountIDs into account numbers.
    ''' Returns Nothing when no item matches.
    ''' </summary>
    Public Overrides Function GetItem(itemCode As String) As Item
        Dim _item As Item = Nothing
        Dim result = New DataTable

        Dim sql As String
        sql = "SELECT distinct ItemName, ItemNumber, ItemDescription, IncomeAccountID, ExpenseAccountID " & "from Items " & " WHERE UPPER(ItemNumber) = '" & EscapeSql(UCase(itemCode).Trim) & "'"

        result = GetMyobInstance(gMyobType).GetDataTableByQuery(sql)

        If result.Rows.Count > 0 Then
            ' The IDs from the first item row are compared as unquoted numeric values.
            Dim incomeSql As String = "SELECT distinct AccountNumber from Accounts where AccountID =" & Convert.ToString(result.Rows(0)("IncomeAccountID"))
            Dim expenseSql As String = "SELECT distinct AccountNumber from Accounts where AccountID =" & Convert.ToString(result.Rows(0)("ExpenseAccountID"))

            Dim incomeResult As DataTable = GetMyobInstance(gMyobType).GetDataTableByQuery(incomeSql)
            Dim expenseResult As DataTable = GetMyobInstance(gMyobType).GetDataTableByQuery(expenseSql)

            _item = New Item()
            _item.ItemCode = result.Rows(0)("ItemNumber").ToString()
            _item.ItemName = result.Rows(0)("ItemName").ToString()

            ' A code is assigned only when its account lookup returns a row; otherwise it keeps
            ' whatever the new Item set.
            If incomeResult.Rows.Count > 0 Then _item.IncomeAccountCode = Convert.ToString(incomeResult.Rows(0)("AccountNumber"))
            If expenseResult.Rows.Count > 0 Then _item.ExpenseAccountCode = Convert.ToString(expenseResult.Rows(0)("AccountNumber"))
        End If

        Return _item
    End Function

    ''' <summary>
    ''' Adds an item to Import_Items. First it removes dashes from the income and expense account
    ''' numbers, so 4-1000 becomes 41000. Any code that matches no account is replaced by the item's
    ''' default code, also without dashes. The item passed in is changed in place, so the caller
    ''' sees the final codes. It is marked bought and sold, with GST as both tax codes. Returns
    ''' "success", or the item name joined to the error text; a Nothing item returns Nothing without
    ''' any query.
    ''' </summary>
    Public Overrides Function AddItem(item As Item) As String
        If item Is Nothing Then Return Nothing

        If Not String.IsNullOrWhiteSpace(item.IncomeAccountCode) Then item.IncomeAccountCode = item.IncomeAccountCode.Replace("-", "")
        If Not String.IsNullOrWhiteSpace(item.ExpenseAccountCode) Then item.ExpenseAccountCode = item.ExpenseAccountCode.Replace("-", "")

        Dim incomeSql As String = "SELECT distinct AccountID from Accounts where AccountNumber ='" & EscapeSql(item.IncomeAccountCode) & "'"
        Dim expenseSql As String = "SELECT distinct AccountID from Accounts where AccountNumber ='" & EscapeSql(item.ExpenseAccountCode) & "'"

        Dim incomeResult As DataTable = GetMyobInstance(gMyobType).GetDataTableByQuery(incomeSql)
        Dim expenseResult As DataTable = GetMyobInstance(gMyobType).GetDataTableByQuery(expenseSql)

        ' When an account number finds no AccountID, the matching default is used.
        ' DefaultIncomeAccountCode and DefaultExpenseAccountCode must then be non-null, because
        ' Replace is called on them directly.
        If incomeResult.Rows.Count = 0 Then
            item.IncomeAccountCode = item.DefaultIncomeAccountCode.Replace("-", "")
        End If
        If expenseResult.Rows.Count = 0 Then
            item.ExpenseAccountCode = item.DefaultExpenseAccountCode.Replace("-", "")
        End If


        ' The {0} to {3} placeholders are filled, in order, with the escaped item code, item name,
        ' income code and expense code.
        Dim sql As String = "INSERT INTO Import_Items(ItemNumber, ItemName, IncomeAccount, " & _
            "ExpenseAccount, Buy, Sell, TaxCodeWhenBought, TaxCodeWhenSold" & " ) " & _
                       "VALUES ('{0}','{1}','{2}','{3}','Y','Y','GST','GST')"

        Dim sqlComm As String = String.Format(sql, EscapeSql(item.ItemCode), EscapeSql(item.ItemName), _
                                              EscapeSql(item.IncomeAccountCode), EscapeSql(item.ExpenseAccountCode))

        ' gconodbc is reused if it is set. Only when it is Nothing is a new connection opened from
        ' this instance's string, and that connection is read-write only if this instance was
        ' built with myobExePath.
        If gconodbc Is Nothing Then
            gconodbc = New OdbcConnection(connectionString)
            gconodbc.Open()
        End If

        Dim ODBCcmd As OdbcCommand = gconodbc.CreateCommand()
        Dim trans As OdbcTransaction = Nothing
        Dim result As String

        Try
            ' The single INSERT runs in its own transaction and is committed on success.
            trans = gconodbc.BeginTransaction()

            ODBCcmd.Transaction = trans
            ODBCcmd.CommandText = sqlComm

            ' Execute the query 
            ODBCcmd.CommandType = CommandType.Text
            ODBCcmd.ExecuteNonQuery()
            trans.Commit()
            result = "success"
        Catch ex As OdbcException
            trans.Rollback()
            result = item.ItemName & " - " & GetADONETError(ex)
            If gblnImport = False Then
                CloseMyobConnection()
            End If
            WriteLog(ex.ToString)
        Catch ex As Exception
            If gblnImport = False Then
                CloseMyobConnection()
            End If

            result = item.ItemName & " - " & ex.Message
            WriteLog(ex.ToString)
        Finally
            ' trans stays Nothing if BeginTransaction itself threw, so it is checked before
            ' Dispose.
            If trans IsNot Nothing Then
                trans.Dispose()
                trans = Nothing
            End If
            CloseMyobConnection()
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Inserts a customer card into Import_Customer_Cards with the name and first address, using
    ''' the same connection reuse and per-insert transaction as AddItem. Returns "success", or the
    ''' company name joined to the error text.
    ''' </summary>
    Public Overrides Function AddCustomer(companyName As String, isIndividual As Boolean, addressLine1 As String, addressLine2 As String, addressLine3 As String, addressLine4 As String, city As String, state As String, postalCode As String, country As String, phone1 As String, gstCode As String, eMail As String) As String
        Dim sql As String = "INSERT INTO Import_Customer_Cards(CoLastName, Address1AddressLine1, Address1AddressLine2, " & _
        "Address1AddressLine3, Address1AddressLine4, Address1Phone1, Address1City, Address1State, Address1PostCode, Address1Country, " & _
        "Address1Email" & ")" & _
                   "VALUES ('{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}','{8}','{9}','{10}')"

        ' Placeholders follow the column order, which puts phone1 at {5} ahead of city at {6}. A
        ' new column needs its argument at the matching position. Every value is escaped, and a
        ' Nothing argument becomes an empty quoted string.
        Dim sqlComm As String = String.Format(sql, EscapeSql(companyName), EscapeSql(addressLine1), EscapeSql(addressLine2), EscapeSql(addressLine3), EscapeSql(addressLine4), EscapeSql(phone1), EscapeSql(city), EscapeSql(state), EscapeSql(postalCode), EscapeSql(country), _
                                              EscapeSql(eMail))


        If gconodbc Is Nothing Then
            gconodbc = New OdbcConnection(connectionString)
            gconodbc.Open()
        End If

        Dim ODBCcmd As OdbcCommand = gconodbc.CreateCommand()
        Dim trans As OdbcTransaction = Nothing
        Dim result As String

        Try
            trans = gconodbc.BeginTransaction()

            ODBCcmd.Transaction = trans
            ODBCcmd.CommandText = sqlComm
            ODBCcmd.CommandType = CommandType.Text
            ODBCcmd.ExecuteNonQuery()
            trans.Commit()
            result = "success"
        Catch ex As OdbcException
            trans.Rollback()
            result = companyName & " - " & GetADONETError(ex)
            If gblnImport = False Then
                CloseMyobConnection()
            End If
            WriteLog(ex.ToString)
        Catch ex As Exception
            If gblnImport = False Then
                CloseMyobConnection()
            End If

            result = companyName & " - " & ex.Message
            WriteLog(ex.ToString)
        Finally
            If trans IsNot Nothing Then
                trans.Dispose()
                trans = Nothing
            End If
            CloseMyobConnection()
        End Try


        Return result
    End Function

    ''' <summary>
    ''' Returns the codes a user can map to for a transaction type and work type: account numbers
    ''' and names for Professional, Service and Miscellaneous, item numbers and names for Item, and
    ''' activity numbers and names for Time Billing. transactionType 2 selects the purchase side
    ''' (cost-of-sales accounts, bought items); any other value selects the sales side (income
    ''' accounts, sold items). Returns Nothing when the first connection fails or an exception is
    ''' caught.
    ''' </summary>
    Public Overrides Function GetMyobCodes(transactionType As String, workType As String) As DataTable
        Dim mtable As DataTable = Nothing
        Try
            If Not CanConnect(True) Then
                Return Nothing ' If not connected, can not do anything
            End If

            Dim strSql As String = ""
            Dim strSql2 As String
            ' transactionType is a String compared with the number 2, so VB converts it to a
            ' number. "2" gives the purchase query; non-numeric text throws, which the Catch logs
            ' before Nothing is returned.
            If transactionType = 2 Then
                ' The purchase account query has no ORDER BY, while the sales account query sorts
                ' by AccountNumber.
                strSql2 = "SELECT DISTINCT AccountNumber as ""Account Number"" , AccountName as  ""Account Name"" FROM Accounts WHERE " & _
                        " (AccountClassificationID  = 'COS') AND (AccountTypeID = 'D') AND (SubAccountClassificationID = 'COS')"
            Else
                strSql2 = "SELECT DISTINCT AccountNumber as ""Account Number"" , AccountName as  ""Account Name"" FROM Accounts WHERE " & _
                        "  (AccountClassificationID = 'I') AND (AccountTypeID = 'D') ORDER BY AccountNumber"
            End If


            ' workType is matched without regard to case. An unlisted value leaves strSql empty;
            ' GetDataTableByQuery then logs the failed fill and returns an empty table.
            Select Case workType.ToLower()
                Case "Professional".ToLower()
                    strSql = strSql2
                Case "Service".ToLower()
                    strSql = strSql2
                Case "Miscellaneous".ToLower()
                    strSql = strSql2
                Case "Item".ToLower()
                    ' For Item, IIf picks the flag: transactionType 2 gives WHERE ItemIsBought =
                    ' 'Y' ORDER BY ItemName, and any other value tests ItemIsSold.
                    strSql = "SELECT DISTINCT ItemNumber as ""Item Number"", ItemName as ""Item Name"" FROM Items WHERE " & _
                             IIf(transactionType = 2, " ItemIsBought = 'Y' ", " ItemIsSold = 'Y' ") & " ORDER BY ItemName"
                Case "Time Billing".ToLower()
                    strSql = "SELECT DISTINCT ActivityNumber as ""Activity Number"", ActivityName as ""Activity Name"" FROM Activities ORDER BY ActivityName"
            End Select

            ' CanConnect above already opened a connection, but GetDataTableByQuery opens its own
            ' read-only connection in its place.
            mtable = GetDataTableByQuery(strSql)
        Catch ex As Exception
            WriteLog(ex.ToString())
        Finally
            CloseMyobConnection()
        End Try

        Return mtable
    End Function

    ''' <summary>
    ''' Works like GetCustomers for the Suppliers table and also refills garrNames. This query uses
    ''' an INNER JOIN, so suppliers without an Address row are left out.
    ''' </summary>
    Public Overrides Function GetSuppliers() As List(Of Supplier)
        Dim listofSupplier = New List(Of Supplier)
        Dim i = 0
        Dim dt = GetDataTableByQuery("SELECT UPPER(NAME) as SupplierName, B.StreetLine1, B.StreetLine2, " & _
          "B.StreetLine3, B.StreetLine4, B.Phone1, B.City, " & _
            "B.State, B.PostCode, B.Country, A.IsIndividual FROM Suppliers A INNER JOIN Address B ON " & _
            "A.CardRecordID = B.CardRecordID order by A.NAME")
        If Not dt Is Nothing Then
            ReDim garrNames(dt.Rows.Count)
            For Each row As DataRow In dt.Rows

                Dim supplier = New Supplier()


                supplier.SupplierName = Convert.ToString(row("SupplierName"))
                supplier.StreetLine1 = Convert.ToString(row("StreetLine1"))
                supplier.StreetLine2 = Convert.ToString(row("StreetLine2"))
                supplier.StreetLine3 = Convert.ToString(row("StreetLine3"))
                supplier.StreetLine4 = Convert.ToString(row("StreetLine4"))
                supplier.Phone1 = Convert.ToString(row("Phone1"))
                supplier.City = Convert.ToString(row("City"))
                supplier.State = Convert.ToString(row("State"))
                supplier.PostCode = Convert.ToString(row("PostCode"))
                supplier.Country = Convert.ToString(row("Country"))
                supplier.IsIndividual = Convert.ToString(row("IsIndividual")).ToUpper().Equals("Y")

                listofSupplier.Add(supplier)
                garrNames(i) = supplier.SupplierName
                i = i + 1
            Next
        End If
        Return listofSupplier

    End Function

    ''' <summary>
    ''' Supplier counterpart of GetCustomer: the same uppercase, trim and escape matching, using the
    ''' first matching row, with Nothing when there is no match or no Address row.
    ''' </summary>
    Public Overrides Function GetSupplier(supplierName As String) As Supplier
        Dim supplier As Supplier = Nothing


        Dim dt As New DataTable
        Dim sql = "SELECT UPPER(NAME) as SupplierName, B.StreetLine1, B.StreetLine2, B.StreetLine3, B.StreetLine4, " & _
            "B.Phone1, B.City, " & _
            "B.State, B.PostCode, B.Country, A.IsIndividual FROM Suppliers A INNER JOIN Address B ON " & _
            "A.CardRecordID = B.CardRecordID WHERE UPPER(NAME) = '" & EscapeSql(UCase(supplierName).Trim) & "'"
        dt = GetMyobInstance(gMyobType).GetDataTableByQuery(sql)

        If dt.Rows.Count > 0 Then
            supplier = New Supplier()

            supplier.SupplierName = dt.Rows(0)("SupplierName").ToString()
            supplier.StreetLine1 = dt.Rows(0)("StreetLine1").ToString()
            supplier.StreetLine2 = dt.Rows(0)("StreetLine2").ToString()
            supplier.StreetLine3 = dt.Rows(0)("StreetLine3").ToString()
            supplier.StreetLine4 = dt.Rows(0)("StreetLine4").ToString()
            supplier.City = dt.Rows(0)("City").ToString()
            supplier.Phone1 = dt.Rows(0)("Phone1").ToString()
            supplier.State = dt.Rows(0)("State").ToString()
            supplier.Country = dt.Rows(0)("Country").ToString()
            supplier.PostCode = dt.Rows(0)("PostCode").ToString()
            supplier.IsIndividual = Convert.ToString(dt.Rows(0)("IsIndividual")).ToUpper().Equals("Y")
        End If

        Return supplier
    End Function

    ''' <summary>
    ''' True when GetSupplier finds a match. Because that query uses an INNER JOIN on Address, a
    ''' supplier with no address counts as absent.
    ''' </summary>
    Public Overrides Function IsExistingSupplier(supplierName As String) As Boolean
        Dim supplier = GetSupplier(supplierName)
        Return supplier IsNot Nothing
    End Function

    ''' <summary>
    ''' Writes a supplier card to Import_Supplier_Cards with the same column order, escaping,
    ''' connection reuse and transaction handling as AddCustomer.
    ''' </summary>
    Public Overrides Function AddSupplier(companyName As String, isIndividual As Boolean, addressLine1 As String, addressLine2 As String, addressLine3 As String, addressLine4 As String, city As String, state As String, postalCode As String, country As String, phone1 As String, gstCode As String, eMail As String) As String
        Dim sql As String = "INSERT INTO Import_Supplier_Cards(CoLastName, Address1AddressLine1, Address1AddressLine2, " & _
        "Address1AddressLine3, Address1AddressLine4, Address1Phone1, Address1City, Address1State, Address1PostCode, Address1Country, " & _
        "Address1Email" & ")" & _
                   "VALUES ('{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}','{8}','{9}','{10}')"

        Dim sqlComm As String = String.Format(sql, EscapeSql(companyName), EscapeSql(addressLine1), EscapeSql(addressLine2), EscapeSql(addressLine3), EscapeSql(addressLine4), EscapeSql(phone1), EscapeSql(city), EscapeSql(state), EscapeSql(postalCode), EscapeSql(country), _
                                              EscapeSql(eMail))


        If gconodbc Is Nothing Then
            gconodbc = New OdbcConnection(connectionString)
            gconodbc.Open()
        End If

        Dim ODBCcmd As OdbcCommand = gconodbc.CreateCommand()
        Dim trans As OdbcTransaction = Nothing
        Dim result As String

        Try
            trans = gconodbc.BeginTransaction()

            ODBCcmd.Transaction = trans
            ODBCcmd.CommandText = sqlComm
            ODBCcmd.CommandType = CommandType.Text
            ODBCcmd.ExecuteNonQuery()
            trans.Commit()
            result = "success"
        Catch ex As OdbcException
            trans.Rollback()
            result = companyName & " - " & GetADONETError(ex)
            If gblnImport = False Then
                CloseMyobConnection()
            End If
            WriteLog(ex.ToString)
        Catch ex As Exception
            If gblnImport = False Then
                CloseMyobConnection()
            End If

            result = companyName & " - " & ex.Message
            WriteLog(ex.ToString)
        Finally
            If trans IsNot Nothing Then
                trans.Dispose()
                trans = Nothing
            End If
            CloseMyobConnection()
        End Try


        Return result
    End Function

    ''' <summary>
    ''' The purchase builders differ from the sales builders. They write PurchaseDate,
    ''' PurchaseNumber and PurchaseStatus, always append SuppliersNumber as the last column, have no
    ''' optional InvoiceNumber and create no note rows, so each invoice gives exactly one INSERT.
    ''' </summary>
    Private Function GetMiscInvoiceCommandPurchase(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim strInsert As String = ""
            strInsert = "INSERT INTO Import_Miscellaneous_Purchases ("
            strInsert &= "Category, CoLastName, PurchaseDate, PurchaseNumber, Description, AccountNumber, ExTaxAmount, IncTaxAmount, " & _
           "Memo, TaxCode, GSTAmount, PurchaseStatus"

            ' SuppliersNumber is added to the column list unconditionally, and its quoted value is
            ' appended last in the row to match.
            strInsert &= ", SuppliersNumber"
            strInsert = strInsert & ") VALUES ("
            strInsert = strInsert & "'" & _invoice.Category & "','" & _
             _invoice.CoLastName & "','" & _
             _invoice.PurchaseDate & "','" & _
             _invoice.PurchaseNumber & "'," & _
             _invoice.Description & ",'" & _
             _invoice.AccountNumber & "'," & _
             _invoice.ExTaxAmount & "," & _
             _invoice.IncTaxAmount & ",'" & _
            _invoice.Memo & "','" & _
            _invoice.TaxCode & "'," & _
            _invoice.GSTAmount & ",'" & _
            _invoice.PurchaseStatus & "'"

            strInsert = strInsert & ",'" & _invoice.SuppliersNumber & "'"
            strInsert = strInsert & ")"

            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)


        Next

        Return _strInsertList

    End Function

    ''' <summary>
    ''' Item purchases switch columns on the invoice's CountryDB, as item sales do, and have no
    ''' InvoiceNumber column. The AUS row takes Discount, the import duty amounts and the non-GST
    ''' import amounts from the invoice; only FreightIncTaxAmount is a literal 0.
    ''' </summary>
    Private Function GetItemInvoiceCommandPurchase(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim priceCol As String = "Price"
            Dim strInsert As String = ""


            If _invoice.CountryDB = "AUS" Then
                priceCol = "ExTaxPrice"
            End If

            strInsert = "INSERT INTO Import_Item_Purchases ("


            If _invoice.CountryDB = "AUS" Then
                strInsert &= ("CoLastName,  AddressLine1, AddressLine2, AddressLine3, AddressLine4, PurchaseDate, PurchaseNumber, " & _
                "ItemNumber, DeliveryStatus, Quantity, Description, " & priceCol & ", IncTaxPrice, Discount, ExTaxTotal, " & _
                "IncTaxTotal, Comment, Memo, TaxCode, NonGSTImportAmount, " & _
                "GSTAmount, ImportDutyAmount, FreightExTaxAmount, FreightIncTaxAmount, FreightTaxCode, " & _
                "FreightNonGSTImportAmount, FreightGSTAmount, FreightImportDutyAmount, PurchaseStatus, ShippingDate")
            Else
                strInsert &= ("CoLastName,  AddressLine1, AddressLine2, AddressLine3, AddressLine4, PurchaseDate, PurchaseNumber, " & _
                "ItemNumber, DeliveryStatus, Quantity, Description, " & priceCol & ", IncTaxPrice, Discount, " & _
                "IncTaxTotal, Comment, Memo, TaxCode, " & _
                "GSTAmount, " & _
                "FreightTaxCode, FreightGSTAmount, PurchaseStatus, ShippingDate")
            End If

            strInsert &= ", SuppliersNumber"
            If _invoice.CountryDB = "AUS" Then
                strInsert = strInsert & ") VALUES ('" & _
                        _invoice.CoLastName & "','" & _
                        _invoice.AddressLine1 & "','" & _
                        _invoice.AddressLine2 & "','" & _
                        _invoice.AddressLine3 & "','" & _
                        _invoice.AddressLine4 & "','" & _
                        _invoice.PurchaseDate & "','" & _
                        _invoice.PurchaseNumber & "','" & _
                        _invoice.ItemNumber & "','" & _
                        _invoice.DeliveryStatus & "'," & _
                        _invoice.Quantity & "," & _
                        _invoice.Description & "," & _
                       _invoice.exTaxPrice & "," & _
                       _invoice.IncTaxPrice & "," & _
                        _invoice.Discount & "," & _
                        _invoice.ExTaxTotal & "," & _
                        _invoice.IncTaxTotal & ",'" & _
                     _invoice.Comment & "','" & _
                     _invoice.Memo & "','" & _
                     _invoice.TaxCode & "'," & _
                      _invoice.NonGSTImportAmount & "," & _
                     _invoice.GSTAmount & "," & _
                     _invoice.ImportDutyAmount & "," & _
                        _invoice.FreightExTaxAmount & "," & _
                       0 & ",'" & _
                       _invoice.FreightTaxCode & "'," & _
                        _invoice.FreightNonGSTImportAmount & "," & _
                          _invoice.FreightGSTAmount & "," & _
                          _invoice.FreightImportDutyAmount & ",'" & _
                        _invoice.PurchaseStatus & "','" & _
                         _invoice.ShippingDate & "'"

            Else
                ' The non-AUS row takes every value from the invoice, with no literal zeros, using
                ' the shorter column list above.
                strInsert = strInsert & ") VALUES ('" & _
                    _invoice.CoLastName & "','" & _
                    _invoice.AddressLine1 & "','" & _
                    _invoice.AddressLine2 & "','" & _
                    _invoice.AddressLine3 & "','" & _
                    _invoice.AddressLine4 & "','" & _
                    _invoice.PurchaseDate & "','" & _
                    _invoice.PurchaseNumber & "','" & _
                    _invoice.ItemNumber & "','" & _
                    _invoice.DeliveryStatus & "'," & _
                    _invoice.Quantity & "," & _
                    _invoice.Description & "," & _
                   _invoice.exTaxPrice & "," & _
                   _invoice.IncTaxPrice & "," & _
                    _invoice.Discount & "," & _
                     _invoice.IncTaxTotal & ",'" & _
                     _invoice.Comment & "','" & _
                     _invoice.Memo & "','" & _
                     _invoice.TaxCode & "'," & _
                    _invoice.GSTAmount & ",'" & _
                    _invoice.FreightTaxCode & "'," & _
                    _invoice.FreightGSTAmount & ",'" & _
                   _invoice.PurchaseStatus & "','" & _
                    _invoice.ShippingDate & "'"

            End If

            strInsert = strInsert & ",'" & _invoice.SuppliersNumber & "'"
            strInsert = strInsert & ")"

            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)


        Next

        Return _strInsertList

    End Function

    ''' <summary>
    ''' Professional purchases use one fixed column list. TaxCode is taken from FreightTaxCode, as
    ''' in professional sales, and Description is unquoted, as in the other builders.
    ''' </summary>
    Private Function GetProfessionalInvoiceCommandPurchase(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim strInsert As String = ""
            strInsert = "INSERT INTO Import_Professional_Purchases ("
            strInsert &= ("CoLastName, PurchaseDate, PurchaseNumber, DeliveryStatus, Description, " & _
                    "AccountNumber, ExTaxAmount, IncTaxAmount, Comment, Memo, " & _
                    "TaxCode, GSTAmount, PurchaseStatus, DetailDate")

            strInsert &= ", SuppliersNumber"
            strInsert = strInsert & ") VALUES ("
            strInsert = strInsert & "'" & _
                _invoice.CoLastName & "','" & _
                _invoice.PurchaseDate & "','" & _
                _invoice.PurchaseNumber & "','" & _
                _invoice.DeliveryStatus & "'," & _
                _invoice.Description & ",'" & _
                _invoice.AccountNumber & "'," & _
                _invoice.ExTaxAmount & "," & _
                _invoice.IncTaxAmount & ",'" & _
                  _invoice.Comment & "','" & _
                _invoice.Memo & "','" & _
                _invoice.FreightTaxCode & "'," & _
                _invoice.GSTAmount & ",'" & _
                _invoice.PurchaseStatus & "','" & _
                _invoice.DetailDate & "'"

            strInsert = strInsert & ",'" & _invoice.SuppliersNumber & "'"
            strInsert = strInsert & ")"


            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)

        Next

        Return _strInsertList

    End Function

    ''' <summary>
    ''' Service purchases use one fixed column list with the full import duty and freight breakdown
    ''' taken from the invoice. Only FreightIncTaxAmount is written as 0.
    ''' </summary>
    Private Function GetServiceInvoiceCommandPurchase(invoiceList As List(Of intoInvoice)) As List(Of String)


        For Each _invoice As intoInvoice In invoiceList

            Dim strInsert As String = ""
            strInsert = "INSERT INTO Import_Service_Purchases ("

            strInsert &= ("Category, CoLastName, AddressLine1, AddressLine2, AddressLine3, AddressLine4, PurchaseDate, " & _
            "PurchaseNumber, AccountNumber, DeliveryStatus, Description, ExTaxAmount, " & _
            "IncTaxAmount, Comment, Memo, TaxCode, NonGSTImportAmount, GSTAmount, ImportDutyAmount, FreightExTaxAmount, " & _
            "FreightIncTaxAmount, FreightTaxCode, FreightNonGSTImportAmount, FreightGSTAmount, FreightImportDutyAmount, " & _
            "PurchaseStatus, ShippingDate")

            strInsert &= ", SuppliersNumber"
            strInsert = strInsert & ") VALUES ("
            strInsert = strInsert & "'" & _invoice.Category & "','" & _
             _invoice.CoLastName & "','" & _
            _invoice.AddressLine1 & "','" & _
            _invoice.AddressLine2 & "','" & _
            _invoice.AddressLine3 & "','" & _
            _invoice.AddressLine4 & "','" & _
             _invoice.PurchaseDate & "','" & _
             _invoice.PurchaseNumber & "','" & _
             _invoice.AccountNumber & "','" & _
             _invoice.DeliveryStatus & "'," & _
             _invoice.Description & "," & _
             _invoice.ExTaxAmount & "," & _
             _invoice.IncTaxAmount & ",'" & _
             _invoice.Comment & "','" & _
            _invoice.Memo & "','" & _
            _invoice.TaxCode & "'," & _
             _invoice.NonGSTImportAmount & "," & _
            _invoice.GSTAmount & "," & _
            _invoice.ImportDutyAmount & "," & _
            _invoice.FreightExTaxAmount & "," & _
            0 & ",'" & _
            _invoice.FreightTaxCode & "'," & _
             _invoice.FreightNonGSTImportAmount & "," & _
                        _invoice.FreightGSTAmount & "," & _
                        _invoice.FreightImportDutyAmount & ",'" & _
                        _invoice.PurchaseStatus & "','" & _
                        _invoice.ShippingDate & "'"

            strInsert = strInsert & ",'" & _invoice.SuppliersNumber & "'"
            strInsert = strInsert & ")"

            If LogConfiguration Then
                WriteLog(strInsert)
            End If

            _strInsertList.Add(strInsert)

        Next

        Return _strInsertList
    End Function

End Class
