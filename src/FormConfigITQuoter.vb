' Edits and saves the settings for a SQL Server connection, document numbering and date choices,
' sync mode, mapping mode and two code allocation grids (sales and purchase). On load, the form
' fills its combos from the database and from a Myob instance. It then reads three encrypted files
' through DecryptDataTable and adds any columns that older files lack. Combo cells in both grids
' accept typed values: HandleEditShowing attaches HandleComboBoxValidating, which adds new text to
' the list. Saving validates the input and tests the connection, then deletes and rewrites all
' three files through EncryptDataTable. The two mapping radio buttons switch input between the
' default account combos and the grids.
Imports System.Data.SqlClient
Public Class FormConfigITQuoter
    Private databaseChanged As Boolean = False
    ''' <summary>
    ''' Set to True by btnITSave and False by cmdSaveOnly just before SaveConfiguration runs;
    ''' SaveConfiguration reads it after all three files are written to decide whether to show the
    ''' success message and close the form.
    ''' </summary>
    Private _closeOnSave As Boolean = False
    ''' <summary>
    ''' Starts at the default Date and is filled from the SyncLastDateTime column on load; this form
    ''' never changes it, so a save writes the loaded value back unchanged.
    ''' </summary>
    Private prvLastSyncDateTime As Date = New Date

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler dgITAllocationPurchase.EditingControlShowing, AddressOf HandleEditShowing
        AddHandler dgITAllocation.EditingControlShowing, AddressOf HandleEditShowing
    End Sub


#Region " populate ITGLcodes "
    ''' <summary>
    ''' Replaces the items of a grid combo column with the distinct values of one column from a
    ''' table in the configured database. It does nothing when the column is Nothing or when the
    ''' server, database or user box is blank; the password may be empty. An exception from the
    ''' query is caught and ignored, and because Clear runs only after Fill returns, the old items
    ''' stay in place when the query fails.
    ''' </summary>
    Sub GetITGlCodes(ByVal type As TransactionType, ByVal combo As DataGridViewComboBoxColumn)
        If combo Is Nothing Then Exit Sub

        Dim sSelect As String = String.Empty

        ' Sales reads descriptions from the sales table; any other type, Purchase included, reads
        ' supplier short names.
        If type = TransactionType.Sales Then
            sSelect = "select distinct description from dbo.GLCodes_Sales"
        Else
            sSelect = "select distinct shortname from dbo.GLCodes_Suppliers"
        End If

        If (System.String.IsNullOrWhiteSpace(txtITServer.Text) Or System.String.IsNullOrWhiteSpace(txtITDB.Text) _
     Or System.String.IsNullOrWhiteSpace(txtITUser.Text)) Then Exit Sub

        Dim cnString As String = Nothing

        Try
            ' Builds a SQL authentication connection string from the trimmed text boxes;
            ' GetITGlCodes is called during Load after these boxes have been filled from the
            ' config file.
            cnString = String.Format("Data Source={0};Initial Catalog={1};User ID={2};Password={3}", txtITServer.Text.Trim, txtITDB.Text.Trim, txtITUser.Text.Trim, txtITPassword.Text.Trim)
            ' The adapter opens and closes the connection itself inside Fill, so no connection
            ' object is managed here.
            Dim da As New SqlClient.SqlDataAdapter(sSelect, cnString)
            Dim vTable As New DataTable
            da.Fill(vTable)

            If Not vTable Is Nothing Then
                combo.Items.Clear()
                For Each vRow As DataRow In vTable.Rows
                    ' Only the first column of each row is used, and Convert.ToString turns a
                    ' DBNull value into an empty string.
                    combo.Items.Add(Convert.ToString(vRow(0)))
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Binds cboComments to the list from GetComments. It is called only from Load when a config
    ''' file exists, so on first run the combo stays empty, which is why Load checks Items.Count
    ''' before selecting.
    ''' </summary>
    Private Sub FillComments()
        Dim myInstance As Myob = Myob.GetMyobInstance(garroTia.globals.gMyobType)
        cboComments.Items.Clear()
        ' The DataSource is cleared before it is set again, so the new list replaces any earlier
        ' binding.
        cboComments.DataSource = Nothing
        cboComments.DataSource = myInstance.GetComments()

    End Sub
    ''' <summary>
    ''' Loads the service accounts for purchases (expense) and sales (income) and binds them to the
    ''' two default account combos. Each combo gets a placeholder at index 0. On failure, the
    ''' exception is logged and the combos are left as they were.
    ''' </summary>
    Private Sub GetDefaultGLCodes()
        Try

            Dim vServiceCodes As DataTable
            Dim vIncomeCodes As DataTable

            Dim vMyob As Myob = Myob.GetMyobInstance(garroTia.globals.gMyobType)
            ' The transaction type is passed as its enum number in text form, so Purchase and
            ' Sales each select their own account set.
            vServiceCodes = vMyob.GetMyobCodes(CInt(TransactionType.Purchase).ToString, "service")

            vIncomeCodes = vMyob.GetMyobCodes(CInt(TransactionType.Sales).ToString, "service")

            'Cost of Sales
            For Each vRow As DataRow In vServiceCodes.Rows
                ' Makes the display text show the number and the name together. For example,
                ' number 5-1000 and name Cost become "5-1000 - Cost". The value column keeps the
                ' bare number.
                vRow("Account Name") = String.Format("{0} - {1}", vRow("Account Number"), vRow("Account Name"))
            Next vRow
            ' The blank placeholder row goes first. SaveConfiguration reads SelectedIndex 0 as "no
            ' account chosen" when GL mapping is on, so this row must stay at index 0.
            vServiceCodes.Rows.InsertAt(vServiceCodes.NewRow(), 0)
            vServiceCodes.Rows(0).Item("Account Number") = ""
            vServiceCodes.Rows(0).Item("Account Name") = "-- SELECT --"
            ' Marks the edited and inserted rows as unchanged before the table is bound.
            vServiceCodes.AcceptChanges()

            'Income
            For Each vRow As DataRow In vIncomeCodes.Rows
                vRow("Account Name") = String.Format("{0} - {1}", vRow("Account Number"), vRow("Account Name"))

            Next vRow
            vIncomeCodes.Rows.InsertAt(vIncomeCodes.NewRow(), 0)
            vIncomeCodes.Rows(0).Item("Account Number") = ""
            vIncomeCodes.Rows(0).Item("Account Name") = "-- SELECT --"
            vIncomeCodes.AcceptChanges()

            ' ValueMember is set before DataSource, so SelectedValue returns the account number;
            ' for the placeholder it returns an empty string.
            Me.cmbDefaultExpenseAccount.ValueMember = "Account Number"
            Me.cmbDefaultExpenseAccount.DisplayMember = "Account Name"
            Me.cmbDefaultExpenseAccount.DataSource = vServiceCodes
            Me.cmbDefaultIncomeAccount.ValueMember = "Account Number"
            Me.cmbDefaultIncomeAccount.DisplayMember = "Account Name"
            Me.cmbDefaultIncomeAccount.DataSource = vIncomeCodes

        Catch ex As Exception
            WriteLog(ex.ToString())
        End Try

    End Sub


#Region " form key press "
    Private Sub FormConfigITQuoter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub

#End Region

#Region " form load "
    ''' <summary>
    ''' Runs the setup steps in a fixed order. GetDefaultGLCodes must bind the account combos before
    ''' the config file is read, so that the saved account numbers can be applied through
    ''' SelectedValue. The combo lists are filled before their saved text is assigned. The grid
    ''' column items are fetched before each grid's rows are loaded.
    ''' </summary>
    Private Sub FormConfigITQuoter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim vSales As DataSet
            Dim vPurchase As DataSet
            Dim vItconfig As DataSet

            LoadMyobSettings()
            LoadConfiguration()
            GetDefaultGLCodes()
            ' These defaults are set before the file is read so that saved values override them.
            ' Checking a radio raises radioSyncTypeChanged, which disables nudDuration while
            ' manual import is selected.
            Me.radioBtnManualImport.Checked = True
            Me.radioBtnAutoImport.Checked = False
            Me.nudDuration.Value = 15

            cboInvoice.Items.Clear()
            cboInvoice.Items.Add("Quote ID")
            cboInvoice.Items.Add("Customer Order ID")
            cboInvoice.Items.Add("Auto Generate from MYOB")

            cboSalesDate.Items.Clear()
            cboSalesDate.Items.Add("Created Date")
            cboSalesDate.Items.Add("Closed Date")
            cboSalesDate.Items.Add("Current date")

            cboPurchase.Items.Clear()
            cboPurchase.Items.Add("Supplier Order ID")
            cboPurchase.Items.Add("Auto Generate from MYOB")

            cboPurchaseDate.Items.Clear()
            cboPurchaseDate.Items.Add("Created Date")
            cboPurchaseDate.Items.Add("Closed Date")
            cboPurchaseDate.Items.Add("Current date")

            ' With no config file, the defaults are applied and the method returns early. That
            ' skips GetITGlCodes and both allocation files, so the grids stay empty; the Finally
            ' block still sets the version default.
            If Not System.IO.File.Exists(ITConfigFileName) Then
                Me.cboInvoice.Text = "Quote ID"
                Me.cboSalesDate.Text = "Created Date"
                If Me.cboComments.Items.Count > 0 Then
                    Me.cboComments.SelectedIndex = 0
                End If
                cboPurchase.SelectedIndex = 0
                cboPurchaseDate.SelectedIndex = 0
                Return
            Else
                CheckAndEncryptFile(ITConfigFileName)
                vItconfig = New DataSet
                ' The config is a single-row table. Copy gives the new DataSet its own instance of
                ' the decrypted table.
                vItconfig.Tables.Add(DecryptDataTable(ITConfigFileName).Copy)
                vItconfig.AcceptChanges()
                ' Each field is read by column name from row 0. A missing column or an empty table
                ' throws, and the outer Catch then shows the message and skips the rest of the
                ' load.
                txtITServer.Text = vItconfig.Tables(0).Rows(0)("Server").ToString()
                txtITDB.Text = vItconfig.Tables(0).Rows(0)("Database").ToString()
                txtITUser.Text = vItconfig.Tables(0).Rows(0)("Username").ToString()
                txtITPassword.Text = vItconfig.Tables(0).Rows(0)("Password").ToString()
                cboVersion.Text = vItconfig.Tables(0).Rows(0)("Version").ToString()
                cboInvoice.Text = vItconfig.Tables(0).Rows(0)("InvoiceType").ToString()
                cboSalesDate.Text = vItconfig.Tables(0).Rows(0)("SaleDate").ToString()
                cboPurchase.Text = vItconfig.Tables(0).Rows(0)("PurchaseType").ToString()
                cboPurchaseDate.Text = vItconfig.Tables(0).Rows(0)("PurchaseDate").ToString()

                ''load comment select 
                FillComments()
                cboComments.Text = vItconfig.Tables(0).Rows(0)("Comments").ToString()

                ' Save writes Boolean.ToString, giving "True" or "False"; upper-casing the stored
                ' value means "true" in any case also counts as checked.
                ChkCustomerPO.Checked = vItconfig.Tables(0).Rows(0)("CustomerRefToPO").ToString().ToUpper = "TRUE"

                If (vItconfig.Tables(0).Columns.Contains("SyncLastDateTime")) Then
                    ' If the stored text cannot be parsed, TryParse sets prvLastSyncDateTime to
                    ' Date.MinValue.
                    Date.TryParse(vItconfig.Tables(0).Rows(0)("SyncLastDateTime").ToString(), prvLastSyncDateTime)
                Else
                    ' Older files lack this column. It is added here in memory only, and is
                    ' written to disk only if a later branch in this method calls EncryptDataTable
                    ' or the user saves.
                    vItconfig.Tables(0).Columns.Add("SyncLastDateTime")
                    vItconfig.Tables(0).AcceptChanges()
                    vItconfig.Tables(0).Rows(0)("SyncLastDateTime") = New Date().ToString()
                    vItconfig.Tables(0).AcceptChanges()
                End If

                ' The sync type is stored as the caption of the chosen radio button. If the stored
                ' text matches neither caption, both radios end up unchecked. A stored interval
                ' outside nudDuration's Minimum and Maximum makes the Value assignment throw, and
                ' the outer Catch handles it.
                If (vItconfig.Tables(0).Columns.Contains("SyncType") And vItconfig.Tables(0).Columns.Contains("SyncInterval")) Then
                    radioBtnManualImport.Checked = vItconfig.Tables(0).Rows(0)("SyncType").ToString.Equals(radioBtnManualImport.Text)
                    radioBtnAutoImport.Checked = vItconfig.Tables(0).Rows(0)("SyncType").ToString.Equals(radioBtnAutoImport.Text)
                    nudDuration.Value = Convert.ToDecimal(vItconfig.Tables(0).Rows(0)("SyncInterval").ToString())
                Else
                    ' Upgrades an older file: it adds the sync columns with manual import and an
                    ' interval of 15, then rewrites the encrypted file at once.
                    vItconfig.Tables(0).Columns.Add("SyncType")
                    vItconfig.Tables(0).Columns.Add("SyncInterval")
                    vItconfig.Tables(0).AcceptChanges()
                    vItconfig.Tables(0).Rows(0)("SyncType") = radioBtnManualImport.Text
                    vItconfig.Tables(0).Rows(0)("SyncInterval") = "15"
                    vItconfig.Tables(0).AcceptChanges()
                    globals.EncryptDataTable(vItconfig.Tables(0), ITConfigFileName)
                End If

                ' Mapping Settings 
                If (vItconfig.Tables(0).Columns.Contains("MappingType")) Then
                    ' Two mapping settings 

                    Me.rbtnGLMapping.Checked = vItconfig.Tables(0).Rows(0)("MappingType").ToString.Equals("glmapping", StringComparison.OrdinalIgnoreCase)
                    ' The mapping type is compared without regard to case. A value that is neither
                    ' "glmapping" nor "tablemapping" leaves both radios unchecked.
                    Me.rbtnTableMapping.Checked = vItconfig.Tables(0).Rows(0)("MappingType").ToString.Equals("tablemapping", StringComparison.OrdinalIgnoreCase)
                    ' The inner Try keeps a failure while applying the saved accounts from
                    ' aborting the grid loading that follows.
                    Try
                        Me.cmbDefaultExpenseAccount.SelectedValue = vItconfig.Tables(0).Rows(0)("DefaultExpenseAccount").ToString()
                        Me.cmbDefaultIncomeAccount.SelectedValue = vItconfig.Tables(0).Rows(0)("DefaultIncomeAccount").ToString()
                    Catch ex As Exception
                    End Try

                Else
                    ' Add Mapping Settings
                    ' Two mapping settings 
                    vItconfig.Tables(0).Columns.Add("MappingType")
                    ' Upgrades an older file with the mapping columns and writes it back. No value
                    ' from the file has set the radios or the account combos at this point, so the
                    ' current control state is what gets stored.
                    vItconfig.Tables(0).Columns.Add("DefaultExpenseAccount")
                    vItconfig.Tables(0).Columns.Add("DefaultIncomeAccount")

                    vItconfig.Tables(0).Rows(0)("MappingType") = IIf(Me.rbtnGLMapping.Checked, "GLMapping", "TableMapping")
                    vItconfig.Tables(0).Rows(0)("DefaultExpenseAccount") = Me.cmbDefaultExpenseAccount.SelectedValue
                    vItconfig.Tables(0).Rows(0)("DefaultIncomeAccount") = Me.cmbDefaultIncomeAccount.SelectedValue
                    vItconfig.Tables(0).AcceptChanges()
                    globals.EncryptDataTable(vItconfig.Tables(0), ITConfigFileName)

                End If

                vItconfig.Dispose()
            End If

            ' Column 0 must be a DataGridViewComboBoxColumn, or DirectCast throws. Its items are
            ' loaded before the rows, so that saved codes can match the list.
            GetITGlCodes(TransactionType.Sales, DirectCast(dgITAllocation.Columns(0), DataGridViewComboBoxColumn))

            If System.IO.File.Exists(ITAllocationFileName) Then
                CheckAndEncryptFile(ITAllocationFileName)
                vSales = New DataSet
                vSales.Tables.Add(DecryptDataTable(ITAllocationFileName).Copy)
                ' Older sales files lack the exclusion column; adding it ensures that Item(6)
                ' exists when the rows are copied below.
                If vSales.Tables(0).Columns("IsExcludedSale") Is Nothing Then
                    vSales.Tables(0).Columns.Add("IsExcludedSale")
                End If
                vSales.AcceptChanges()
                dgITAllocation.Rows.Clear()
                Dim vComboCell As DataGridViewComboBoxCell
                ' Rebuilds the grid one row at a time, copying the seven values in this order:
                ' code, GLCode, LayOut, Delivery, Mapping, Default, exclusion. That order must
                ' match the column order SaveConfiguration writes. A saved code that the database
                ' no longer returns is added to that cell's own items, so it still shows as the
                ' cell value.
                For vRowIndex As Integer = 0 To vSales.Tables(0).Rows.Count() - 1
                    dgITAllocation.Rows.Add()
                    vComboCell = dgITAllocation.Rows(vRowIndex).Cells(0)
                    If Not vComboCell.Items.Contains(vSales.Tables(0).DefaultView(vRowIndex).Item(0)) Then
                        vComboCell.Items.Insert(0, vSales.Tables(0).DefaultView(vRowIndex).Item(0))
                    End If
                    vComboCell.Value = vSales.Tables(0).DefaultView(vRowIndex).Item(0)
                    ' Assigning column 2 here raises CellValueChanged, which clears column 4;
                    ' column 4 is assigned afterwards, so the saved mapping code survives.
                    dgITAllocation.Rows(vRowIndex).Cells(1).Value = vSales.Tables(0).DefaultView(vRowIndex).Item(1)
                    dgITAllocation.Rows(vRowIndex).Cells(2).Value = vSales.Tables(0).DefaultView(vRowIndex).Item(2)
                    dgITAllocation.Rows(vRowIndex).Cells(3).Value = vSales.Tables(0).DefaultView(vRowIndex).Item(3)
                    dgITAllocation.Rows(vRowIndex).Cells(4).Value = vSales.Tables(0).DefaultView(vRowIndex).Item(4)
                    dgITAllocation.Rows(vRowIndex).Cells(5).Value = vSales.Tables(0).DefaultView(vRowIndex).Item(5)
                    dgITAllocation.Rows(vRowIndex).Cells(6).Value = vSales.Tables(0).DefaultView(vRowIndex).Item(6)

                Next
                vSales.Dispose()

            End If

            ' Loads the purchase grid the same way as the sales grid, using the supplier short
            ' names as the combo list.
            GetITGlCodes(TransactionType.Purchase, DirectCast(dgITAllocationPurchase.Columns(0), DataGridViewComboBoxColumn))

            If System.IO.File.Exists(ITAllocationPurchaseFileName) Then
                CheckAndEncryptFile(ITAllocationPurchaseFileName)
                vPurchase = New DataSet

                vPurchase.Tables.Add(DecryptDataTable(ITAllocationPurchaseFileName).Copy)
                ' Older purchase files lack the exclusion column; it is added so that Item(6)
                ' exists.
                If vPurchase.Tables(0).Columns("IsExcludedPurchase") Is Nothing Then
                    vPurchase.Tables(0).Columns.Add("IsExcludedPurchase")
                End If
                vPurchase.AcceptChanges()
                dgITAllocationPurchase.Rows.Clear()
                Dim vComboCell As DataGridViewComboBoxCell
                For vRowIndex As Integer = 0 To vPurchase.Tables(0).Rows.Count() - 1
                    dgITAllocationPurchase.Rows.Add()
                    vComboCell = dgITAllocationPurchase.Rows(vRowIndex).Cells(0)
                    If Not vComboCell.Items.Contains(vPurchase.Tables(0).DefaultView(vRowIndex).Item(0)) Then
                        vComboCell.Items.Insert(0, vPurchase.Tables(0).DefaultView(vRowIndex).Item(0))
                    End If
                    vComboCell.Value = vPurchase.Tables(0).DefaultView(vRowIndex).Item(0)
                    dgITAllocationPurchase.Rows(vRowIndex).Cells(1).Value = vPurchase.Tables(0).DefaultView(vRowIndex).Item(1)
                    dgITAllocationPurchase.Rows(vRowIndex).Cells(2).Value = vPurchase.Tables(0).DefaultView(vRowIndex).Item(2)
                    dgITAllocationPurchase.Rows(vRowIndex).Cells(3).Value = vPurchase.Tables(0).DefaultView(vRowIndex).Item(3)
                    dgITAllocationPurchase.Rows(vRowIndex).Cells(4).Value = vPurchase.Tables(0).DefaultView(vRowIndex).Item(4)
                    dgITAllocationPurchase.Rows(vRowIndex).Cells(5).Value = vPurchase.Tables(0).DefaultView(vRowIndex).Item(5)
                    dgITAllocationPurchase.Rows(vRowIndex).Cells(6).Value = vPurchase.Tables(0).DefaultView(vRowIndex).Item(6)

                Next
                vPurchase.Dispose()

            End If
        Catch ex As Exception
            ' Any failure during load shows its message and stops the remaining steps; the
            ' controls keep whatever was already assigned.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "garroTia")
        Finally

            ' Runs even after an early return or an error, so the version combo is never left
            ' blank.
            If Me.cboVersion.Text.Trim = "" Then
                Me.cboVersion.Text = "V5.4+"
            End If
        End Try
    End Sub

#End Region

#Region " Combo validate"

    ''' <summary>
    ''' Runs for every cell editor of both grids. Only combo editors are changed: DropDown style
    ''' lets the user type text that is not in the list.
    ''' </summary>
    Private Sub HandleEditShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        Dim vCombo As ComboBox = TryCast(e.Control, ComboBox)
        'Check to ensure that the combo box is the one being shown,
        'As EditingControlShowing events arise for all cell types
        If vCombo Is Nothing Then
            Exit Sub
        End If

        vCombo.DropDownStyle = ComboBoxStyle.DropDown

        'Remove the event handler to ensure only one Validating Handler is added 
        'Or the handler will run multiple times and create duplicate items
        RemoveHandler vCombo.Validating, AddressOf HandleComboBoxValidating
        'Add the validating event handler for combo's created in the column
        AddHandler vCombo.Validating, AddressOf HandleComboBoxValidating
    End Sub

    ''' <summary>
    ''' Accepts typed text that is not in the list. For example, typing NEW1 into a code cell
    ''' inserts NEW1 at the top of the editor's items and at the top of the column's items, then
    ''' makes it the current cell's value. Text that is already listed passes through unchanged.
    ''' </summary>
    Private Sub HandleComboBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim vEditControl As DataGridViewComboBoxEditingControl = TryCast(sender, DataGridViewComboBoxEditingControl)

        If vEditControl Is Nothing Then
            Exit Sub
        End If
        Dim vGrid As DataGridView = vEditControl.EditingControlDataGridView

        'Check the typed value in the list, if it isnt in the list, add it 
        If Not vEditControl.Items.Contains(vEditControl.Text) Then
            vEditControl.Items.Insert(0, vEditControl.Text)
            ' The column's items must also contain the value, or the grid rejects the cell value
            ' when editing ends.
            Dim vCbColumn As DataGridViewComboBoxColumn = TryCast(vGrid.Columns(vGrid.CurrentCell.ColumnIndex), DataGridViewComboBoxColumn)

            vCbColumn.Items.Insert(0, vEditControl.Text)
            vGrid.CurrentCell.Value = vEditControl.Text
        End If

    End Sub
#End Region

#Region " Button events "
    ''' <summary>
    ''' Saves and closes the form; the close happens only if SaveConfiguration completes without a
    ''' validation stop or an error.
    ''' </summary>
    Private Sub btnITSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnITSave.Click
        _closeOnSave = True
        SaveConfiguration()
    End Sub
#End Region

#Region " ITAllocation events "
    ''' <summary>
    ''' A new layout in column 2 clears the mapping code in column 4, because the code is chosen for
    ''' a specific layout (see ShowMyobCodes). The RowIndex check skips header cells.
    ''' </summary>
    Private Sub dgITAllocation_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgITAllocation.CellValueChanged

        If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
            dgITAllocation.Rows(e.RowIndex).Cells(4).Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Adds a sales row with starting values in columns 1 to 4; column 0, the code, is left for the
    ''' user to pick. Column 2 must be set before column 4, because the column 2 change clears
    ''' column 4 through CellValueChanged.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        dgITAllocation.Rows.Add()
        dgITAllocation.Rows(dgITAllocation.Rows.Count - 1).Cells(1).Value = "Text"
        dgITAllocation.Rows(dgITAllocation.Rows.Count - 1).Cells(2).Value = "Item"
        dgITAllocation.Rows(dgITAllocation.Rows.Count - 1).Cells(3).Value = "To Be Printed"
        dgITAllocation.Rows(dgITAllocation.Rows.Count - 1).Cells(4).Value = "1000"
    End Sub

#End Region

    Private Sub dgITAllocationPurchase_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dgITAllocationPurchase.CellToolTipTextNeeded
    End Sub

    ''' <summary>
    ''' Does for the purchase grid what dgITAllocation_CellValueChanged does for the sales grid: a
    ''' layout change clears the mapping code.
    ''' </summary>
    Private Sub dgITAllocationPurchase_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgITAllocationPurchase.CellValueChanged
        If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
            dgITAllocationPurchase.Rows(e.RowIndex).Cells(4).Value = ""
        End If

    End Sub

#Region " Validate "
    ''' <summary>
    ''' Checks one sales row: the code, the layout type and the quoter code must not be blank. The
    ''' first blank cell is made current, the problem is logged when LogConfiguration is on, a
    ''' message is shown, and the function returns 0, which converts to False. For the Professional,
    ''' Service and "Miscellaneous " layouts, the quoter code must also parse as an Integer and be
    ''' at most five characters long: "12345" passes, while "123456" and "12a" fail.
    ''' </summary>
    Private Function validateITLayout(ByVal index As Integer) As Boolean

        'SalesTab
        'check for ITQuoterCode
        'If no data for location in item part
        Dim isValueNullOrBlank As Boolean = dgITAllocation(0, index).Value Is Nothing
        ' The null test comes first, so ToString is called only on a value that exists.
        If Not isValueNullOrBlank Then isValueNullOrBlank = dgITAllocation(0, index).Value.ToString.Length <= 0

        If isValueNullOrBlank Then
            'Errormessage
            dgITAllocation.CurrentCell = dgITAllocation(0, index)
            If LogConfiguration Then WriteLog("Please provide an MYOB Work Type!")
            MsgBox("Please provide an MYOB Work Type!", MsgBoxStyle.Exclamation)
            Return 0
        End If

        'check for LayoutType
        'If no data for location in item part
        isValueNullOrBlank = dgITAllocation(1, index).Value Is Nothing
        If Not isValueNullOrBlank Then isValueNullOrBlank = dgITAllocation(1, index).Value.ToString.Length <= 0

        If isValueNullOrBlank Then
            'Errormessage
            dgITAllocation.CurrentCell = dgITAllocation(1, index)
            If LogConfiguration Then WriteLog("Please provide a Layout Type!")
            MsgBox("Please provide a Layout Type!", MsgBoxStyle.Exclamation)
            Return 0
        End If
        'Check for IT Quoter Code 
        isValueNullOrBlank = dgITAllocation(2, index).Value Is Nothing
        If isValueNullOrBlank = False Then isValueNullOrBlank = dgITAllocation(2, index).Value.ToString.Length <= 0

        If isValueNullOrBlank Then
            'Errormessage
            dgITAllocation.CurrentCell = dgITAllocation(2, index)
            If LogConfiguration Then WriteLog("Please provide an IT Quoter Code!")
            MsgBox("Please provide an IT Quoter Code!", MsgBoxStyle.Exclamation)
            Return 0

        End If


        Dim checkInt As Integer
        ' Reached only with a non-blank quoter code, because every blank case has already
        ' returned.
        If Not isValueNullOrBlank Then

            If dgITAllocation(1, index).Value.ToString() = "Professional" Or dgITAllocation(1, index).Value.ToString() = "Service" _
                Or dgITAllocation(1, index).Value.ToString() = "Miscellaneous " Then
                ' VB's Or evaluates both sides; that is harmless here, because column 2 is known
                ' to be non-null at this point.
                If Not Integer.TryParse(dgITAllocation(2, index).Value.ToString(), checkInt) Or dgITAllocation(2, index).Value.ToString().Length > 5 Then

                    dgITAllocation.CurrentCell = dgITAllocation(2, index)
                    If LogConfiguration Then WriteLog("IT Quoter code should be a number with maximum 5 digits")
                    MsgBox("IT Quoter code should be a number with maximum 5 digits")
                    Return 0
                Else
                    Return 1
                End If
            Else
                Return 1
            End If

        End If


    End Function
#End Region

#Region " Purchase grid utility "
    ''' <summary>
    ''' Adds a purchase row with the same starting values as cmdAdd_Click. The same ordering rule
    ''' applies: column 2 is set before column 4, so the CellValueChanged clearing does not wipe the
    ''' mapping.
    ''' </summary>
    Private Sub cmdPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPurchase.Click
        dgITAllocationPurchase.Rows.Add()
        dgITAllocationPurchase.Rows(dgITAllocationPurchase.Rows.Count - 1).Cells(1).Value = "Text"
        dgITAllocationPurchase.Rows(dgITAllocationPurchase.Rows.Count - 1).Cells(2).Value = "Item"
        dgITAllocationPurchase.Rows(dgITAllocationPurchase.Rows.Count - 1).Cells(3).Value = "To Be Printed"
        dgITAllocationPurchase.Rows(dgITAllocationPurchase.Rows.Count - 1).Cells(4).Value = "1000"
    End Sub

    ''' <summary>
    ''' Deletes the current purchase row only after Yes is chosen; an empty grid or no current row
    ''' does nothing.
    ''' </summary>
    Private Sub cmdDeletePurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeletePurchase.Click
        If dgITAllocationPurchase.Rows.Count > 0 Then
            If Not dgITAllocationPurchase.CurrentRow Is Nothing Then
                Dim vAns = MsgBox("Are you sure you want to delete the current row?", MsgBoxStyle.YesNo, "IT Quoter")
                If vAns = MsgBoxResult.Yes Then
                    dgITAllocationPurchase.Rows.Remove(dgITAllocationPurchase.CurrentRow)
                End If
            End If
        End If
    End Sub

#End Region

#Region " Sales grid utility "
    ''' <summary>
    ''' Deletes the current sales row only after confirmation, with the same guards as the purchase
    ''' delete.
    ''' </summary>
    Private Sub cmdDeleteSales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteSales.Click
        If dgITAllocation.Rows.Count > 0 Then
            If Not dgITAllocation.CurrentRow Is Nothing Then
                Dim vAns = MsgBox("Are you sure you want to delete the current row?", MsgBoxStyle.YesNo, "IT Quoter")
                If vAns = MsgBoxResult.Yes Then
                    dgITAllocation.Rows.Remove(dgITAllocation.CurrentRow)
                End If
            End If
        End If
    End Sub

#End Region

    Private Sub FormConfigITQuoter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the status text on the main form when this form closes, whether or not anything
        ' was saved.
        FormMain.MainStatus.Text = ""
        'closeMyobConnection needs to be done always.
        CloseMyobConnection()
    End Sub

#Region " Cell Event " 
    ''' <summary>
    ''' On a sales grid click, the edit in progress is committed first, so the values read below are
    ''' current. A click in column 4 opens the code picker for the row's layout and current code.
    ''' Column 5 acts like a radio: it marks one default row. The second block keeps "default"
    ''' (column 5) and "excluded" (column 6) apart within a row.
    ''' </summary>
    Private Sub dgITAllocation_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgITAllocation.CellClick

        dgITAllocation.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim cellX As Integer = dgITAllocation.CurrentCellAddress.X
        Dim cellY As Integer = dgITAllocation.CurrentCellAddress.Y
        Dim selectedCode As String
        Dim selectedValue As String

        If cellY >= 0 Then
            selectedValue = Convert.ToString(dgITAllocation.Rows(cellY).Cells(2).Value)
            selectedCode = Convert.ToString(dgITAllocation.Rows(cellY).Cells(4).Value)

            If cellX = 4 Then
                dgITAllocation.Rows(cellY).Cells(cellX).Value = ShowMyobCodes(TransactionType.Sales, selectedValue, selectedCode)
            End If

            If cellX = 5 Then
                Dim currentValue As Boolean
                ' A DBNull value counts as unchecked; a cell that has never been set holds
                ' Nothing, which also converts to False.
                currentValue = IIf(dgITAllocation(cellX, cellY).Value Is DBNull.Value, False, dgITAllocation(cellX, cellY).Value)

                If Not currentValue Then
                    ' Remove any other "default" markers in other rows.
                    For Each row As DataGridViewRow In dgITAllocation.Rows
                        row.Cells(cellX).Value = False
                    Next

                    dgITAllocation(cellX, cellY).Value = True
                Else
                    dgITAllocation(cellX, cellY).Value = True

                End If
                ' Make sure changes are commited to the cell
                dgITAllocation.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

        End If




        If Not dgITAllocation.CurrentCell Is Nothing Then
            Dim cellIndex As Integer = dgITAllocation.CurrentCell.ColumnIndex
            Dim rowIndex As Integer = dgITAllocation.CurrentCell.RowIndex

            If (cellIndex = 5) Or (cellIndex = 6) Then

                Dim colName As String
                Dim chkCell As DataGridViewCheckBoxCell

                chkCell = dgITAllocation.CurrentCell
                colName = dgITAllocation.Columns(cellIndex).Name
                ' ReadOnly is reset on every click, so an exclusion cell locked while its row was
                ' the default becomes editable again once it is not.
                chkCell.ReadOnly = False

                If cellIndex = 6 Then
                    Dim isDefault As Boolean
                    ' Parses the text form, so "True" and "true" count as set, and an empty or
                    ' missing value counts as not set.
                    boolean.TryParse(Convert.ToString(dgITAllocation.Rows(rowIndex).Cells(5).Value), isDefault)

                    ' A default row cannot be excluded: the exclusion box is forced off and
                    ' locked.
                    If isDefault Then
                        chkCell.Value = chkCell.FalseValue
                        chkCell.ReadOnly = True
                    End If

                End If

                If cellIndex = 5 Then
                    Dim isExcluded As Boolean
                    boolean.TryParse(Convert.ToString(dgITAllocation.Rows(rowIndex).Cells(6).Value), isExcluded)
                    Dim excludedCell As DataGridViewCheckBoxCell = dgITAllocation.Rows(rowIndex).Cells(6)

                    ' Marking a row as the default removes any exclusion already on that row.
                    If isExcluded Then
                        excludedCell.Value = excludedCell.FalseValue
                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the code picker modally and returns its MyobCode property after the dialog closes. The
    ''' result is not checked, so the caller's cell takes whatever that property holds.
    ''' </summary>
    Private Function ShowMyobCodes(ByVal transactionType As TransactionType, ByVal workType As String, ByVal myobcode As String) As String
        Dim mycodeFrm As FormMyobCodeSelect = New FormMyobCodeSelect(transactionType, workType, myobcode)
        mycodeFrm.ShowDialog()
        Return mycodeFrm.MyobCode
    End Function
#End Region

    ''' <summary>
    ''' Saves in stages. First the required text fields are checked, then a connection is opened as
    ''' a test, then the mapping mode's own rules are checked, and finally the three files are
    ''' deleted and rewritten. Each failed check shows a message and returns before any file is
    ''' touched. An exception shows its message and exits before the close step.
    ''' </summary>
    Private Sub SaveConfiguration()
        Try

            WriteLog("Entering btnITSave_Click")
            If txtITDB.Text Is DBNull.Value Or txtITDB.Text = "" Then
                If LogConfiguration Then WriteLog("Please enter a valid Database Name")
                MsgBox("Please enter a valid Database Name", MsgBoxStyle.Critical, "intoITQuoter")
                Return
            End If
            If txtITServer.Text Is DBNull.Value Or txtITServer.Text = "" Then
                If LogConfiguration Then WriteLog("Please enter a valid server name")
                MsgBox("Please enter a valid server name", MsgBoxStyle.Critical, "intoITQuoter")
                Return
            End If
            If txtITUser.Text Is DBNull.Value Or txtITUser.Text = "" Then
                If LogConfiguration Then WriteLog("Please enter a valid User Name")
                MsgBox("Please enter a valid User Name", MsgBoxStyle.Critical, "intoITQuoter")
                Return
            End If

            'Try the connection
            Dim vConn As SqlConnection
            Try
                ' Unlike GetITGlCodes, this connection string uses the text boxes untrimmed; the
                ' connection is opened only to prove that the settings work.
                vConn = New SqlConnection("Data Source=" & txtITServer.Text & ";Initial Catalog=" & txtITDB.Text & ";Persist Security Info=True;User ID=" & txtITUser.Text & ";Password=" & txtITPassword.Text)
                vConn.Open()
            Catch ex As Exception
                If LogConfiguration Then WriteLog("SQL Server Connection not valid for IT Quoter")
                MsgBox("SQL Server Connection not valid for IT Quoter", MsgBoxStyle.Critical, "intoITQuoter")
                Return
            End Try

            ' In GL mapping mode, index 0 is the placeholder row inserted by GetDefaultGLCodes, so
            ' a real account must be chosen in both combos.
            If Me.rbtnGLMapping.Checked Then
                ' Check the default accounts are selected
                If cmbDefaultExpenseAccount.SelectedIndex = 0 Then
                    If LogConfiguration Then WriteLog("Please select a default Cost of Sales account for GL Mapping")
                    MsgBox("Please select a default cost of sales account for GL Mapping", MsgBoxStyle.Critical, "intoITQuoter")
                    cmbDefaultExpenseAccount.Focus()
                    Return
                End If
                If cmbDefaultIncomeAccount.SelectedIndex = 0 Then
                    If LogConfiguration Then WriteLog("Please select a default Income account for GL Mapping")
                    MsgBox("Please select a default income account for GL Mapping", MsgBoxStyle.Critical, "intoITQuoter")
                    cmbDefaultIncomeAccount.Focus()
                    Return
                End If
            End If

            ' Table mapping needs at least one row in each grid, and every row needs a mapping
            ' code and a quoter code. The first missing value switches to its tab, selects the cell and
            ' stops the save.
            If Me.rbtnTableMapping.Checked Then
                ' Check for Valid Lines
                If dgITAllocation.Rows.Count <= 0 Then
                    If LogConfiguration Then WriteLog("Please enter an allocation list for sales")
                    MsgBox("Please enter an allocation list for sales", MsgBoxStyle.Critical, "intoITQuoter")
                    Return
                End If
                If dgITAllocationPurchase.Rows.Count <= 0 Then
                    If LogConfiguration Then WriteLog("Please enter an allocation list for purchase")
                    MsgBox("Please enter an allocation list for purchase", MsgBoxStyle.Critical, "intoITQuoter")
                    Return
                End If

                'First Sales Check 
                'Second Purchase Check 
                For Each row As DataGridViewRow In Me.dgITAllocation.Rows
                    ' Within each row, the mapping code in column 4 is checked before the code in
                    ' column 0. CurrentCell is set to Nothing before the cell is selected, so the
                    ' cell is highlighted without entering edit mode.
                    If String.IsNullOrEmpty(Convert.ToString(row.Cells(4).Value)) Then
                        'SelectTab: Sales
                        Me.SaleSPurchaseTab.SelectedIndex = 0 ' Sales Tab 

                        Me.dgITAllocation.Focus()
                        Me.dgITAllocation.ClearSelection()
                        Me.dgITAllocation.CurrentCell = Nothing
                        row.Cells(4).Selected = True

                        MsgBox("Please select a MYOB Code")
                        Return
                    End If
                    If String.IsNullOrEmpty(Convert.ToString(row.Cells(0).Value)) Then
                        Me.SaleSPurchaseTab.SelectedIndex = 0 ' Sales Tab 
                        Me.dgITAllocation.Focus()

                        Me.dgITAllocation.ClearSelection()
                        Me.dgITAllocation.CurrentCell = Nothing
                        row.Cells(0).Selected = True

                        MsgBox("Please select ITQuoter Code")
                        Return
                    End If
                Next row

                ' Checks the purchase rows with the same rules and switches to the purchase tab on
                ' the first missing value.
                For Each row As DataGridViewRow In Me.dgITAllocationPurchase.Rows
                    If String.IsNullOrEmpty(Convert.ToString(row.Cells(4).Value)) Then
                        'SelectTab: Purchases
                        Me.dgITAllocationPurchase.Focus()
                        Me.SaleSPurchaseTab.SelectedIndex = 1 ' Purchase Tab 

                        Me.dgITAllocationPurchase.ClearSelection()
                        Me.dgITAllocationPurchase.CurrentCell = Nothing
                        row.Cells(4).Selected = True

                        MsgBox("Please select a MYOB Code")
                        Return
                    End If
                    If String.IsNullOrEmpty(Convert.ToString(row.Cells(0).Value)) Then
                        'SelectTab: Purchases
                        Me.dgITAllocationPurchase.Focus()
                        Me.SaleSPurchaseTab.SelectedIndex = 1 ' Purchase Tab 

                        Me.dgITAllocationPurchase.ClearSelection()
                        Me.dgITAllocationPurchase.CurrentCell = Nothing
                        row.Cells(0).Selected = True

                        MsgBox("Please select ITQuoter Code")
                        Return
                    End If
                Next row
            End If


            'remove files
            If System.IO.File.Exists(ITConfigFileName) Then System.IO.File.Delete(ITConfigFileName)

            ' The config is rebuilt from scratch on every save. Its column names must match those
            ' Load reads by name. Columns that nothing on this form fills are written empty.
            Dim vItconfig As New DataTable("ITConfig")
            vItconfig.Columns.Add("Server")
            vItconfig.Columns.Add("Database")
            vItconfig.Columns.Add("Username")
            vItconfig.Columns.Add("Password")
            vItconfig.Columns.Add("Version")
            vItconfig.Columns.Add("key")
            vItconfig.Columns.Add("Country")
            vItconfig.Columns.Add("InvoiceType")
            vItconfig.Columns.Add("SaleDate")
            vItconfig.Columns.Add("Comments")
            'not yet used
            vItconfig.Columns.Add("MYOBDatabase")
            vItconfig.Columns.Add("MYOBExe")
            vItconfig.Columns.Add("MYOBUsername")
            vItconfig.Columns.Add("MYOBPassword")
            vItconfig.Columns.Add("MYOBODBCVersion")
            vItconfig.Columns.Add("PurchaseType")
            vItconfig.Columns.Add("PurchaseDate")
            vItconfig.Columns.Add("CustomerRefToPO")

            ' Sync Settings
            vItconfig.Columns.Add("SyncType")
            vItconfig.Columns.Add("SyncInterval")
            vItconfig.Columns.Add("SyncLastDateTime")

            'Mapping Settings
            vItconfig.Columns.Add("MappingType")
            vItconfig.Columns.Add("DefaultExpenseAccount")
            vItconfig.Columns.Add("DefaultIncomeAccount")

            vItconfig.AcceptChanges()
            ' The table holds exactly one row, which is row 0 as read by Load.
            vItconfig.Rows.Add()
            vItconfig.Rows(0)("Server") = txtITServer.Text
            vItconfig.Rows(0)("Database") = txtITDB.Text
            vItconfig.Rows(0)("Username") = txtITUser.Text
            vItconfig.Rows(0)("Password") = txtITPassword.Text
            vItconfig.Rows(0)("Version") = cboVersion.Text
            vItconfig.Rows(0)("key") = "613770529542.key"

            vItconfig.Rows(0)("InvoiceType") = cboInvoice.Text
            vItconfig.Rows(0)("SaleDate") = cboSalesDate.Text
            vItconfig.Rows(0)("Comments") = cboComments.Text

            vItconfig.Rows(0)("PurchaseType") = cboPurchase.Text
            vItconfig.Rows(0)("PurchaseDate") = cboPurchaseDate.Text

            ' Stored as "True" or "False"; Load compares the upper-cased text with "TRUE".
            vItconfig.Rows(0)("CustomerRefToPO") = ChkCustomerPO.Checked.ToString()

            'Sync settings
            vItconfig.Rows(0)("SyncType") = IIf(radioBtnManualImport.Checked, radioBtnManualImport.Text, radioBtnAutoImport.Text)
            vItconfig.Rows(0)("SyncInterval") = nudDuration.Value.ToString()
            ' Written with the current culture's date format, which is the format Date.TryParse in
            ' Load expects.
            vItconfig.Rows(0)("SyncLastDateTime") = Me.prvLastSyncDateTime.ToString()

            ' Mapping settings 
            vItconfig.Rows(0)("MappingType") = IIf(Me.rbtnGLMapping.Checked, "GLMapping", "TableMapping")
            ' These hold account numbers taken from ValueMember, or an empty string when the
            ' placeholder is selected.
            vItconfig.Rows(0)("DefaultExpenseAccount") = Me.cmbDefaultExpenseAccount.SelectedValue
            vItconfig.Rows(0)("DefaultIncomeAccount") = Me.cmbDefaultIncomeAccount.SelectedValue
            vItconfig.AcceptChanges()
            EncryptDataTable(vItconfig, ITConfigFileName)
            vItconfig.Dispose()


            'remove files
            Dim vItAllocation As New DataTable("ITAllocation")
            If System.IO.File.Exists(ITAllocationFileName) Then System.IO.File.Delete(ITAllocationFileName)

            vItAllocation.Columns.Add("ItQuoterCode")
            vItAllocation.Columns.Add("GLCode")
            vItAllocation.Columns.Add("LayOut")
            vItAllocation.Columns.Add("Delivery")
            vItAllocation.Columns.Add("Mapping")
            vItAllocation.Columns.Add("Default")
            vItAllocation.Columns.Add("IsExcludedSale")
            vItAllocation.AcceptChanges()
            Dim isChecked As Boolean
            Dim isItemExcludedForSale As Boolean

            ' Copies grid row i into table row i. The flags in columns 5 and 6 are normalised to
            ' "true" or "false". For example, a checked cell gives "True", which parses as True
            ' and is stored as "true"; Nothing, DBNull or any other text is stored as "false".
            For i As Integer = 0 To dgITAllocation.Rows.Count - 1
                vItAllocation.Rows.Add()
                vItAllocation.Rows(i)("ItQuoterCode") = dgITAllocation.Rows(i).Cells(0).Value
                vItAllocation.Rows(i)("GLCode") = dgITAllocation.Rows(i).Cells(1).Value
                vItAllocation.Rows(i)("LayOut") = dgITAllocation.Rows(i).Cells(2).Value
                vItAllocation.Rows(i)("Delivery") = dgITAllocation.Rows(i).Cells(3).Value
                vItAllocation.Rows(i)("Mapping") = dgITAllocation.Rows(i).Cells(4).Value
                boolean.TryParse(Convert.ToString(dgITAllocation.Rows(i).Cells(5).Value), isChecked)
                vItAllocation.Rows(i)("Default") = IIf(isChecked, "true", "false")

                boolean.TryParse(Convert.ToString(dgITAllocation.Rows(i).Cells(6).Value), isItemExcludedForSale)
                vItAllocation.Rows(i)("IsExcludedSale") = IIf(isItemExcludedForSale, "true", "false")

                vItAllocation.AcceptChanges()
            Next
            EncryptDataTable(vItAllocation, ITAllocationFileName)
            vItAllocation.Dispose()

            'remove files
            Dim vItAllocationPurchase As New DataTable("ITAllocationPurchase")
            ' The purchase file is rebuilt the same way, with IsExcludedPurchase as the seventh
            ' column.
            If System.IO.File.Exists(ITAllocationPurchaseFileName) Then System.IO.File.Delete(ITAllocationPurchaseFileName)
            vItAllocationPurchase.Columns.Add("ItQuoterCode")
            vItAllocationPurchase.Columns.Add("GLCode")
            vItAllocationPurchase.Columns.Add("LayOut")
            vItAllocationPurchase.Columns.Add("Delivery")
            vItAllocationPurchase.Columns.Add("Mapping")
            vItAllocationPurchase.Columns.Add("Default")
            vItAllocationPurchase.Columns.Add("IsExcludedPurchase")
            vItAllocationPurchase.AcceptChanges()
            Dim isDefault As Boolean
            Dim isPurchaseexcluded As Boolean
            ' Writes the purchase rows with the same normalisation of the default and exclusion
            ' flags.
            For i As Integer = 0 To dgITAllocationPurchase.Rows.Count - 1
                vItAllocationPurchase.Rows.Add()
                vItAllocationPurchase.Rows(i)("ItQuoterCode") = dgITAllocationPurchase.Rows(i).Cells(0).Value

                vItAllocationPurchase.Rows(i)("GLCode") = dgITAllocationPurchase.Rows(i).Cells(1).Value
                vItAllocationPurchase.Rows(i)("LayOut") = dgITAllocationPurchase.Rows(i).Cells(2).Value
                vItAllocationPurchase.Rows(i)("Delivery") = dgITAllocationPurchase.Rows(i).Cells(3).Value
                vItAllocationPurchase.Rows(i)("Mapping") = dgITAllocationPurchase.Rows(i).Cells(4).Value
                Boolean.TryParse(Convert.ToString(dgITAllocationPurchase.Rows(i).Cells(5).Value), isDefault)
                vItAllocationPurchase.Rows(i)("Default") = IIf(isDefault, "true", "false")
                Boolean.TryParse(Convert.ToString(dgITAllocationPurchase.Rows(i).Cells(6).Value), isPurchaseexcluded)
                vItAllocationPurchase.Rows(i)("IsExcludedPurchase") = IIf(isPurchaseexcluded, "true", "false")
                vItAllocationPurchase.AcceptChanges()
            Next
            EncryptDataTable(vItAllocationPurchase, ITAllocationPurchaseFileName)
            vItAllocationPurchase.Dispose()
        Catch ex As Exception
            ' Any exception while validating or writing shows its message and leaves the form
            ' open.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "IT Quoter")
            Exit Sub
        End Try
        'close form
        If _closeOnSave Then
            ' Reached only after every file is written; validation stops return earlier. The
            ' message and the close happen only when the save came from btnITSave.
            MsgBox("IT Quoter configuration saved successfully", MsgBoxStyle.Information, "IT Quoter")
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' The purchase grid's version of the first half of dgITAllocation_CellClick. It commits the
    ''' edit, opens the code picker for column 4 and keeps a single default row in column 5. It runs
    ''' on the grid's Click event and uses CurrentCellAddress, so it acts on the current cell.
    ''' </summary>
    Private Sub dgITAllocationPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgITAllocationPurchase.Click
        dgITAllocationPurchase.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim cellX As Integer = dgITAllocationPurchase.CurrentCellAddress.X
        Dim cellY As Integer = dgITAllocationPurchase.CurrentCellAddress.Y
        Dim selectedCode As String
        Dim selectedValue As String

        If cellY >= 0 Then
            selectedValue = Convert.ToString(dgITAllocationPurchase.Rows(cellY).Cells(2).Value)
            selectedCode = Convert.ToString(dgITAllocationPurchase.Rows(cellY).Cells(4).Value)

            If cellX = 4 Then
                dgITAllocationPurchase.Rows(cellY).Cells(cellX).Value = ShowMyobCodes(TransactionType.Purchase, selectedValue, selectedCode)
            End If

            If cellX = 5 Then
                Dim currentValue As Boolean
                ' A DBNull value is treated as unchecked; a value that has never been set converts
                ' to False.
                currentValue = IIf(dgITAllocationPurchase(cellX, cellY).Value Is DBNull.Value, False, dgITAllocationPurchase(cellX, cellY).Value)

                If Not currentValue Then
                    ' Remove any other "default" markers in other rows.
                    For Each row As DataGridViewRow In dgITAllocationPurchase.Rows
                        row.Cells(cellX).Value = False
                    Next

                    dgITAllocationPurchase(cellX, cellY).Value = True
                Else
                    dgITAllocationPurchase(cellX, cellY).Value = True

                End If
                ' Make sure changes are commited to the cell
                dgITAllocationPurchase.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Saves without closing. The button is disabled while the save runs and re-enabled afterwards,
    ''' because SaveConfiguration handles its own errors and returns normally.
    ''' </summary>
    Private Sub cmdSaveOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveOnly.Click
        Me.cmdSaveOnly.Enabled = False
        _closeOnSave = False
        SaveConfiguration()
        Me.cmdSaveOnly.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies the same rule as the sales grid, so that the default flag in column 5 and the
    ''' exclusion flag in column 6 cannot both be set on one purchase row.
    ''' </summary>
    Private Sub dgITAllocationPurchase_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgITAllocationPurchase.CellClick
        If Not dgITAllocationPurchase.CurrentCell Is Nothing Then
            Dim cellIndex As Integer = dgITAllocationPurchase.CurrentCell.ColumnIndex
            Dim rowIndex As Integer = dgITAllocationPurchase.CurrentCell.RowIndex

            If (cellIndex = 5) Or (cellIndex = 6) Then

                Dim colName As String
                Dim chkCell As DataGridViewCheckBoxCell

                chkCell = dgITAllocationPurchase.CurrentCell
                colName = dgITAllocationPurchase.Columns(cellIndex).Name
                ' Unlocked first, so a row that has stopped being the default can be excluded
                ' again.
                chkCell.ReadOnly = False

                If cellIndex = 6 Then
                    Dim isDefault As Boolean
                    boolean.TryParse(Convert.ToString(dgITAllocationPurchase.Rows(rowIndex).Cells(5).Value), isDefault)

                    ' A default row has its exclusion forced off and locked.
                    If isDefault Then
                        chkCell.Value = chkCell.FalseValue
                        chkCell.ReadOnly = True
                    End If

                End If

                If cellIndex = 5 Then
                    Dim isExcluded As Boolean
                    boolean.TryParse(Convert.ToString(dgITAllocationPurchase.Rows(rowIndex).Cells(6).Value), isExcluded)
                    Dim excludedCell As DataGridViewCheckBoxCell = dgITAllocationPurchase.Rows(rowIndex).Cells(6)

                    ' Setting a row as the default clears its exclusion.
                    If isExcluded Then
                        excludedCell.Value = excludedCell.FalseValue
                    End If

                End If

            End If

        End If
    End Sub

    Private Sub dgITAllocation_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgITAllocation.CellContentClick

    End Sub

    Private Sub dgITAllocationPurchase_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgITAllocationPurchase.CellContentClick

    End Sub


#Region "Sync setting Radio Btn Changed event"

    ''' <summary>
    ''' Handles both sync radios; the interval box is enabled only while automatic import is
    ''' selected.
    ''' </summary>
    Private Sub radioSyncTypeChanged() Handles radioBtnAutoImport.CheckedChanged, radioBtnManualImport.CheckedChanged
        Me.nudDuration.Enabled = Me.radioBtnAutoImport.Checked
    End Sub
#End Region

#Region "Mapping change event"
    ''' <summary>
    ''' Handles both mapping radios, so either change reapplies the layout based on whether table
    ''' mapping is checked.
    ''' </summary>
    Private Sub rbtnGLMapping_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnGLMapping.CheckedChanged, rbtnTableMapping.CheckedChanged
        Me.SetupMappingGrid(Me.rbtnTableMapping.Checked)
    End Sub

    ''' <summary>
    ''' With table mapping, both grids and their add and delete buttons are enabled and the default
    ''' account combos are disabled; with GL mapping, it is the other way round. Changing a grid's
    ''' Enabled raises dgITAllocation_EnabledChanged, which restyles it.
    ''' </summary>
    Private Sub SetupMappingGrid(ByVal show As Boolean)
        If show Then
            ' disable the GL code combo boxes and Enable the item code mapping grid 
            Me.cmbDefaultExpenseAccount.Enabled = False
            Me.cmbDefaultIncomeAccount.Enabled = False
            Me.dgITAllocation.Enabled = True
            Me.dgITAllocationPurchase.Enabled = True
            Me.cmdAdd.Enabled = True
            Me.cmdDeleteSales.Enabled = True
            Me.cmdPurchase.Enabled = True
            Me.cmdDeletePurchase.Enabled = True
        Else
            'enable the GL code combo boxes and disable the item code mapping grid 
            Me.cmbDefaultExpenseAccount.Enabled = True
            Me.cmbDefaultIncomeAccount.Enabled = True
            Me.dgITAllocation.Enabled = False
            Me.dgITAllocationPurchase.Enabled = False
            Me.cmdAdd.Enabled = False
            Me.cmdDeleteSales.Enabled = False
            Me.cmdPurchase.Enabled = False
            Me.cmdDeletePurchase.Enabled = False

        End If
    End Sub

#End Region

#Region "Control utility methods"

    ' Grey out the dataGridView when disabled
    Private Sub dgITAllocation_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgITAllocation.EnabledChanged, dgITAllocationPurchase.EnabledChanged
        ' Handles both grids through the sender. When disabled, a grid gets Control and GrayText
        ' colours, and its current cell is cleared. When enabled, Window and ControlText are
        ' restored.
        Dim dataGrid As DataGridView = DirectCast(sender, DataGridView)
        If dataGrid Is Nothing Then Return

        If Not dataGrid.Enabled Then
            dataGrid.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
            dataGrid.DefaultCellStyle.ForeColor = System.Drawing.SystemColors.GrayText
            dataGrid.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Control
            dataGrid.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.SystemColors.GrayText
            dataGrid.CurrentCell = Nothing
            ' Header visual styles must be off for the custom header colours to show; they are
            ' turned back on when the grid is enabled.
            dataGrid.EnableHeadersVisualStyles = False
        Else
            dataGrid.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Window
            dataGrid.DefaultCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
            dataGrid.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Window
            dataGrid.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
            dataGrid.EnableHeadersVisualStyles = True
        End If

    End Sub

    ''' <summary>
    ''' Handling DataError for both grids, even with an empty body, stops the grid from showing its
    ''' default error dialog for invalid cell values.
    ''' </summary>
    Private Sub dgITAllocation_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgITAllocationPurchase.DataError, dgITAllocation.DataError

    End Sub
#End Region

End Class
