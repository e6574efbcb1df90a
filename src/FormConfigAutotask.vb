''' <summary>
''' A settings form that edits the import options and a grid of allocation rows, and saves them in
''' two places. Form_Load fills the controls from globals and rebuilds the grid from the
''' comma-separated codes file. SaveConfiguration first checks the API fields when the web-service
''' option is chosen, then validates and writes the grid rows to a temporary file. It then calls
''' Configure, which copies the controls into globals and checks the database connection, and only
''' after that replaces the codes file and calls XML_Write and LoadConfiguration. The grid's click
''' handlers fill the code column (4) from a picker dialog and keep at most one row flagged as
''' default (column 6).
''' </summary>
Public Class FormConfigAutotask
    Dim databaseChanged As Boolean = False
    ''' <summary>
    ''' True when the save came from btnSave, which shows a success message and closes the form
    ''' afterwards; btnSaveOnly sets it False so the form stays open.
    ''' </summary>
    Private _closeOnSave As Boolean = False

    Private Sub btnSave_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles btnSave.Click
        _closeOnSave = True
        WriteLog("Entering btnSave_Click")

        SaveConfiguration()
    End Sub

    ''' <summary>
    ''' Runs in this order: API field checks, write the rows to a temp file, Configure, replace the
    ''' codes file, XML_Write, LoadConfiguration. Any failing step shows a message and returns
    ''' before the later steps run, so the codes file on disk is replaced only once Configure has
    ''' succeeded.
    ''' </summary>
    Private Sub SaveConfiguration()
        ' The credential and schedule checks apply only to the web-service source. With the XML
        ' source chosen, the flow goes straight to the grid.
        If rbWebServiceApi.Checked Then

            If String.IsNullOrEmpty(txtWebApiUserName.Text) Then
                Me.TabControl1.SelectedIndex = 1
                Me.txtWebApiUserName.Focus()
                If LogConfiguration Then WriteLog("Please enter AutoTask Web Services API user name")
                MsgBox("Please enter AutoTask Web Services API user name", MsgBoxStyle.Critical, "garroTia")
                Return
            End If

            If String.IsNullOrEmpty(txtWebApiPassword.Text) Then
                Me.TabControl1.SelectedIndex = 1
                Me.txtWebApiPassword.Focus()
                If LogConfiguration Then WriteLog("Please enter AutoTask Web Services API password")
                MsgBox("Please enter AutoTask Web Services API password", MsgBoxStyle.Critical, "garroTia")
                Return
            End If

            If String.IsNullOrEmpty(Convert.ToString(Me.dtImportTime.Value)) Then
                Me.TabControl1.SelectedIndex = 1
                Me.dtImportTime.Focus()
                If LogConfiguration Then WriteLog("Please enter time when to auto import data")
                MsgBox("Please enter time when to auto import data", MsgBoxStyle.Critical, "garroTia")
                Return
            End If
        End If

        'This Function will loop thru the dgAllocation gridview and calls to function validateLayout to do some basic checks
        Dim fsCodes As IO.FileStream
        Dim swCodes As IO.StreamWriter
        Dim strTemp As String = ""

        ' The codes are written to a temporary file first. The old codes file is replaced only
        ' after every row has been written, so an incomplete save leaves it as it was.
        Dim strTempCodesFileName As String = gstrCodesFileName & ".tmp"
        ' FileMode.Create truncates a temp file left behind by an earlier save that stopped part
        ' way, so rows from that attempt are never kept.
        fsCodes = New IO.FileStream(strTempCodesFileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Write)
        swCodes = New IO.StreamWriter(fsCodes)
        Try
            ' Stops one row short of the last grid row, which a DataGridView that lets users add
            ' rows keeps as its blank new-row line. With 4 rows in the grid, idx runs 0 to 2.
            For idx As Int32 = 0 To dgAllocation.Rows.Count - 2
                Dim blnAnyDefaultRow As Boolean
                Dim isWorkTypeNull As Boolean = (dgAllocation(0, idx).Value Is Nothing)
                If isWorkTypeNull = False Then isWorkTypeNull = (dgAllocation(0, idx).Value.ToString.Length <= 0)
                Dim blnIsRoleNameNull As Boolean = (dgAllocation(1, idx).Value Is Nothing)
                If blnIsRoleNameNull = False Then blnIsRoleNameNull = (dgAllocation(1, idx).Value.ToString.Length <= 0)
                Dim blnIsLayoutNull As Boolean = (dgAllocation(2, idx).Value Is Nothing)
                If blnIsLayoutNull = False Then blnIsLayoutNull = (dgAllocation(2, idx).Value.ToString.Length <= 0)
                Dim blnIsDeliveryStatusNull As Boolean = (dgAllocation(3, idx).Value Is Nothing)
                If blnIsDeliveryStatusNull = False Then blnIsDeliveryStatusNull = (dgAllocation(3, idx).Value.ToString.Length <= 0)
                Dim blnIsMyobCodeNull As Boolean = (dgAllocation(4, idx).Value Is Nothing)
                If blnIsMyobCodeNull = False Then blnIsMyobCodeNull = (dgAllocation(4, idx).Value.ToString.Length <= 0)
                ' Scans every row of the grid, not just row idx, so the result is the same on each
                ' pass. It is True as soon as any row has its column-6 default flag set.
                For Each row As DataGridViewRow In dgAllocation.Rows
                    If CBool(row.Cells(6).Value) Then
                        blnAnyDefaultRow = True
                        Exit For
                    End If
                Next
                ' A row whose five text and choice cells are all blank is skipped only when no row
                ' in the grid is flagged default. Otherwise the row goes to validateLayout, which
                ' stops at its first blank cell.
                If isWorkTypeNull And blnIsRoleNameNull And blnIsMyobCodeNull _
                        And blnIsLayoutNull And blnIsDeliveryStatusNull And Not blnAnyDefaultRow Then
                    Continue For
                End If
                ' validateLayout shows its own message and selects the bad cell. The Else branch
                ' only has to stop the save.
                If validateLayout(idx) Then
                    If dgAllocation.Rows(idx).Cells(4).Value Is Nothing Then dgAllocation.Rows(idx).Cells(4).Value = False
                    If dgAllocation.Rows(idx).Cells(5).Value Is Nothing Then dgAllocation.Rows(idx).Cells(5).Value = False
                    If dgAllocation.Rows(idx).Cells(6).Value Is Nothing Then dgAllocation.Rows(idx).Cells(6).Value = False
                    ' Writes eight fields, with a literal Z placed between the two checkbox
                    ' values. For example, "Labour", "Role Name", "Service", "To Be Printed",
                    ' "CODE1", True, False gives "Labour,Role Name,Service,To Be
                    ' Printed,CODE1,True,Z,False". Form_Load reads the default flag back from
                    ' field 7 for that reason.
                    strTemp = dgAllocation.Rows(idx).Cells(0).Value.ToString & "," & dgAllocation.Rows(idx).Cells(1).Value.ToString & "," &
                              dgAllocation.Rows(idx).Cells(2).Value.ToString & "," & dgAllocation.Rows(idx).Cells(3).Value.ToString & "," &
                              dgAllocation.Rows(idx).Cells(4).Value.ToString & "," & dgAllocation.Rows(idx).Cells(5).Value.ToString & ",Z," &
                              dgAllocation.Rows(idx).Cells(6).Value.ToString
                    If LogConfiguration Then WriteLog("Writing to config layout " & idx + 1 & " , " & strTemp)
                    swCodes.WriteLine(strTemp)
                Else
                    ' Returns before Configure and before the move, so the existing codes file and
                    ' the globals are left as they were.
                    If LogConfiguration Then WriteLog("Invalid layout - exiting the function")
                    swCodes.Close()
                    swCodes.Dispose()
                    Exit Sub
                End If
            Next idx
        Catch ex As Exception
            ' A write error closes both streams before returning, and the temp file is left in
            ' place. The next save truncates it through FileMode.Create.
            swCodes.Close()
            swCodes.Dispose()
            fsCodes.Close()
            fsCodes.Dispose()
            WriteLog("Error - " & ex.Message)
            MsgBox("Error - " & ex.Message, MsgBoxStyle.Critical, "garroTia")
            Exit Sub
        End Try
        ' Both streams must be closed before the move below, because a file still held open by
        ' this stream cannot be moved.
        swCodes.Close()
        swCodes.Dispose()
        fsCodes.Close()
        fsCodes.Dispose()
        ' Configure sets the globals and tests the connection. If it returns False, the newly
        ' written temp file is not moved into place.
        If Not Configure() Then
            WriteLog("Configuration not saved")
            MsgBox("Configuration not saved", MsgBoxStyle.Critical, "garroTia")
            Exit Sub
        End If
        ' My.Computer.FileSystem.MoveFile throws when the destination already exists. The old file
        ' is therefore deleted first so that the move can take its name.
        If My.Computer.FileSystem.FileExists(gstrCodesFileName) Then
            If LogConfiguration Then WriteLog("Deleting file " & gstrCodesFileName)
            My.Computer.FileSystem.DeleteFile(gstrCodesFileName)
            If LogConfiguration Then WriteLog("File Deleted")
        End If
        My.Computer.FileSystem.MoveFile(strTempCodesFileName, gstrCodesFileName)
        If LogConfiguration Then WriteLog("XML write")
        ' Runs after Configure has copied the control values into the globals. LoadConfiguration
        ' then reloads the settings that XML_Write has just saved.
        XML_Write()
        WriteLog("Load configuration")
        LoadConfiguration()
        If _closeOnSave Then
            MsgBox("Autotask Configuration saved succcessfully")
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies every control value into its global in turn, then asks the Myob instance for
    ''' gMyobType whether it can connect. It returns False on a failed connection or on any
    ''' exception. Globals assigned before that point keep their new values either way.
    ''' </summary>
    Public Function Configure() As Boolean
        Try
            ' Get the key
            gstrKey = "613770529542.key"
            gstrMapTo = cboMapTo.Text
            gblnShowContact = ckbUseContact.Checked
            gblnShowEngineer = ckbUseEngineer.Checked
            gblnShowWorkDate = chkWorkDate.Checked
            gblnImportInvoiceNumber = ckbImportInvoiceNumber.Checked
            ' Maps the combo text to a tag name. "Invoice Number" in any letter case gives
            ' "invoice_number"; any other item gives "invoice_id". Form_Load reverses this
            ' mapping.
            gstrInvoiceNbTag = IIf(cbxInvoiceNbTag.SelectedItem.ToString.ToUpper() = "INVOICE NUMBER", "invoice_number", "invoice_id").ToString()
            gblnSummaryNotes = ckbSummaryNotes.Checked
            gblnTicketNumber = cbxTicketNumber.Checked
            gblnTicketTitle = cbxTicketTitle.Checked
            gblnLabelTicketNumber = cbxLabelTicketNumber.Checked
            gblnLabelTicketTitle = cbxLabelTicketTitle.Checked
            gblnCostDescription = CbxCostDescription.Checked
            gblnSavePrepaidNull = ckbSavePrepaidNull.Checked

            gblnDirectDeaultAlloc = ckbDefaultAllocDirect.Checked
            If rbWebServiceApi.Checked = True Then
                gstrAutoTaskDataSource = "api"
                gstrAutoTaskApiUserName = txtWebApiUserName.Text
                gstrAutoTaskApiPassword = txtWebApiPassword.Text
                ' Only the time of day is stored, as a tick count in text form (1 tick = 100 ns).
                ' For example, 14:30 is 14.5 h × 36,000,000,000 ticks per hour, which is stored as
                ' "522000000000".
                gstrAutoTaskApiScheduledTime = Convert.ToString(dtImportTime.Value.TimeOfDay.Ticks)
            Else
                gstrAutoTaskDataSource = "xml"
            End If

            ' Check connection to the database.
            WriteLog("Checking connection to the database")
            Dim myobInstance As Myob = Myob.GetMyobInstance(gMyobType)
            If Not myobInstance.CanConnect(True) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Also catches a missing combo selection: with no item chosen in cbxInvoiceNbTag,
            ' SelectedItem is Nothing, the ToString call throws, and the save stops with
            ' "Configuration not saved".
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks columns 0 to 4 of the row in order. It stops at the first empty or Nothing cell,
    ''' makes that cell current so the user lands on it, and shows a message. A row with several
    ''' blanks therefore reports only the leftmost one.
    ''' </summary>
    Private Function validateLayout(ByVal index As Int32) As Boolean
        Dim blnIsWorkTypeNull As Boolean = (dgAllocation(0, index).Value Is Nothing)
        If Not blnIsWorkTypeNull Then blnIsWorkTypeNull = (dgAllocation(0, index).Value.ToString.Length <= 0)
        If blnIsWorkTypeNull Then
            dgAllocation.CurrentCell = dgAllocation(0, index)
            If LogConfiguration Then WriteLog("Please provide an Autotask Work Type!")
            MsgBox("Please provide an Autotask Work Type!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim blnIsRoleNameNull As Boolean = (dgAllocation(1, index).Value Is Nothing)
        If Not blnIsRoleNameNull Then blnIsRoleNameNull = (dgAllocation(1, index).Value.ToString.Length <= 0)
        If blnIsRoleNameNull Then
            dgAllocation.CurrentCell = dgAllocation(1, index)
            If LogConfiguration Then WriteLog("Please provide a Work Type!")
            MsgBox("Please provide a Work Type!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim blnIsLayoutNull As Boolean = (dgAllocation(2, index).Value Is Nothing)
        If Not blnIsLayoutNull Then blnIsLayoutNull = (dgAllocation(2, index).Value.ToString.Length <= 0)
        If blnIsLayoutNull Then
            dgAllocation.CurrentCell = dgAllocation(2, index)
            If LogConfiguration Then WriteLog("Please provide a Layout Type!")
            MsgBox("Please provide a Layout Type!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim blnIsDeliveryStatusNull As Boolean = (dgAllocation(3, index).Value Is Nothing)
        If Not blnIsDeliveryStatusNull Then blnIsDeliveryStatusNull = (dgAllocation(3, index).Value.ToString.Length <= 0)
        If blnIsDeliveryStatusNull Then
            dgAllocation.CurrentCell = dgAllocation(3, index)
            If LogConfiguration Then WriteLog("Please provide a Delivery Status!")
            MsgBox("Please provide a Delivery Status!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim blnIsMyobCodeNull As Boolean = (dgAllocation(4, index).Value Is Nothing)
        If Not blnIsMyobCodeNull Then blnIsMyobCodeNull = (dgAllocation(4, index).Value.ToString.Length <= 0)
        If blnIsMyobCodeNull Then
            dgAllocation.CurrentCell = dgAllocation(4, index)
            If LogConfiguration Then WriteLog("Please provide a MYOB Code!")
            MsgBox("Please provide a MYOB Code!", MsgBoxStyle.Exclamation)
            Return False
        End If
        ' This check covers the whole grid, so a row passes only if some row, not necessarily this
        ' one, has its default flag set. CBool of an unset (Nothing) cell gives False.
        Dim blnAnyDefaultRow As Boolean
        For Each row As DataGridViewRow In dgAllocation.Rows
            If CBool(row.Cells(6).Value) Then
                blnAnyDefaultRow = True
                Exit For
            End If
        Next
        If Not blnAnyDefaultRow Then
            dgAllocation.CurrentCell = dgAllocation(6, index)
            If LogConfiguration Then WriteLog("Please select a default mapping!")
            MsgBox("Please select a default mapping!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub FormConfigAutotask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This function loads the configuration.
        'Imports, Import Layout, Default Allocation Codes, Import Layout Configuration
        Dim srCodes As IO.StreamReader

        ' The globals must be filled by these two loads before any control below reads them.
        LoadMyobSettings()
        LoadConfiguration()

        ' An empty or blank saved mapping falls back to the first item in the combo.
        If gstrMapTo.Trim <> "" Then
            cboMapTo.Text = gstrMapTo
        Else
            cboMapTo.SelectedIndex = 0
        End If

        ' The source radio button is checked before the credential boxes are filled, because the
        ' CheckedChanged handlers empty those boxes when the API option is off. Credentials and
        ' schedule are restored only when the source is "api".
        If Not String.IsNullOrEmpty(gstrAutoTaskDataSource) Then
            If gstrAutoTaskDataSource = "xml" Then
                rbXmlDataFile.Checked = True
            ElseIf gstrAutoTaskDataSource = "api" Then
                rbWebServiceApi.Checked = True
                If Not String.IsNullOrEmpty(gstrAutoTaskApiUserName) Then txtWebApiUserName.Text = gstrAutoTaskApiUserName
                If Not String.IsNullOrEmpty(gstrAutoTaskApiPassword) Then txtWebApiPassword.Text = gstrAutoTaskApiPassword
                If Not String.IsNullOrEmpty(gstrAutoTaskApiImportDuration) Then SetImportDuration(gstrAutoTaskApiImportDuration)
                If Not String.IsNullOrEmpty(gstrAutoTaskApiScheduledTime) Then
                    Try
                        ' The stored text is converted to Long implicitly and added to today's
                        ' date, since only the time part matters. Text that does not convert is
                        ' ignored, and the picker keeps its current value.
                        Dim ticks As Long = gstrAutoTaskApiScheduledTime
                        dtImportTime.Value = DateTime.Now.Date.AddTicks(ticks)
                    Catch ex As Exception
                    End Try
                End If
                ' The label shows the stored last-import text exactly as saved.
                If Not String.IsNullOrEmpty(gstrAutoTaskApiLastImportDate) Then lblLastImportDate.Text = gstrAutoTaskApiLastImportDate
            End If
        End If

        ckbUseContact.Checked = gblnShowContact
        ' Reverses Configure's mapping: "invoice_number" in any letter case selects "Invoice
        ' Number", and anything else, including an empty tag, selects "Invoice Id".
        cbxInvoiceNbTag.SelectedItem = IIf( _
           gstrInvoiceNbTag.ToUpper() = "INVOICE_NUMBER",
           "Invoice Number",
           "Invoice Id"
        ).ToString()
        ckbUseEngineer.Checked = gblnShowEngineer
        chkWorkDate.Checked = gblnShowWorkDate
        ckbImportInvoiceNumber.Checked = gblnImportInvoiceNumber
        ckbSummaryNotes.Checked = gblnSummaryNotes
        cbxTicketNumber.Checked = gblnTicketNumber
        cbxLabelTicketNumber.Checked = gblnLabelTicketNumber
        ' Each label checkbox is usable only when its matching ticket option is on. This is the
        ' same rule the two CheckedChanged handlers keep at run time.
        cbxLabelTicketNumber.Enabled = gblnTicketNumber
        cbxTicketTitle.Checked = gblnTicketTitle
        cbxLabelTicketTitle.Checked = gblnLabelTicketTitle
        cbxLabelTicketTitle.Enabled = gblnTicketTitle
        CbxCostDescription.Checked = gblnCostDescription
        ckbDefaultAllocDirect.Checked = gblnDirectDeaultAlloc
        ckbSavePrepaidNull.Checked = gblnSavePrepaidNull
        ' Clears the grid and adds one row per valid line of the codes file, using the eight-field
        ' layout that SaveConfiguration writes. If the file is missing, the grid keeps its
        ' design-time rows.
        If My.Computer.FileSystem.FileExists(gstrCodesFileName) Then
            srCodes = New IO.StreamReader(gstrCodesFileName)
            Dim strTemp As String = "ZZZ"
            Dim intColumnNbr As Integer = 0
            Dim intRowNbr As Integer = 0
            Dim intColNbr As Integer = 0
            Dim strColHeader As String = ""
            Dim strRawRead As String = ""
            dgAllocation.Rows.Clear()
            Try
                ' ReadLine returns Nothing at end of file, and VB's = treats Nothing as equal to
                ' "". So both end of file and the first blank line end the load, through Exit Sub.
                Do While Not strTemp = ""
                    strTemp = srCodes.ReadLine()
                    If strTemp = "" Then Exit Sub
                    Dim delim As String() = New String() {","}
                    ' RemoveEmptyEntries drops empty fields, which moves the fields after them to
                    ' lower indexes. A line written with an empty first field would have every
                    ' later value read one column early.
                    Dim fields As String() = strTemp.Split(delim, StringSplitOptions.RemoveEmptyEntries)
                    Dim row As New DataGridViewRow()
                    ' Lines with fewer than five non-empty fields are skipped and produce no row.
                    ' The Length checks inside this block that are below 5 always hold here.
                    If fields.Length >= 5 Then
                        Dim cellText As New DataGridViewTextBoxCell()
                        If fields.Length > 0 Then cellText.Value = fields(0)
                        row.Cells.Add(cellText)
                        Dim cellRoleName As New DataGridViewComboBoxCell()
                        cellRoleName.Items.Add("Allocation Code Name")
                        cellRoleName.Items.Add("Role Name")
                        If fields.Length > 1 Then cellRoleName.Value = fields(1)
                        row.Cells.Add(cellRoleName)
                        Dim cellLayout As New DataGridViewComboBoxCell()
                        cellLayout.Items.Add("Professional")
                        cellLayout.Items.Add("Item")
                        cellLayout.Items.Add("Time Billing")
                        cellLayout.Items.Add("Service")
                        cellLayout.Items.Add("Miscellaneous")
                        If fields.Length > 2 Then cellLayout.Value = fields(2)
                        row.Cells.Add(cellLayout)
                        Dim cellDeliveryStatus As New DataGridViewComboBoxCell()
                        cellDeliveryStatus.Items.Add("To Be Printed")
                        cellDeliveryStatus.Items.Add("To be E-mailed")
                        cellDeliveryStatus.Items.Add("To Be Printed and E-mailed")
                        cellDeliveryStatus.Items.Add("Already Printed or Sent")
                        If fields.Length > 3 Then cellDeliveryStatus.Value = fields(3)
                        row.Cells.Add(cellDeliveryStatus)
                        Dim cellMyobCode As New TextAndImageCell()
                        If fields.Length > 4 Then cellMyobCode.Value = fields(4)
                        row.Cells.Add(cellMyobCode)
                        ' Column 4 cannot be typed into. Its value is set only by the picker that
                        ' dgAllocation_Click opens, or cleared when the layout changes.
                        cellMyobCode.ReadOnly = True
                        Dim cellExtendedPrice As New DataGridViewCheckBoxCell()
                        ' Field 5 is the first checkbox. Any text other than "true" in any letter
                        ' case loads as unchecked.
                        If fields.Length > 5 Then cellExtendedPrice.Value = fields(5).ToUpper = "TRUE"
                        row.Cells.Add(cellExtendedPrice)
                        Dim cellIsDefault As New DataGridViewCheckBoxCell()
                        ' Field 6 holds the Z separator and is not read. The default flag is field
                        ' 7. For "…,True,Z,False" the row loads with extended price checked and
                        ' default unchecked.
                        If fields.Length > 7 Then
                            ' gstrDefault takes the text of a true flag. A line with no field 7
                            ' sets it to "False", and a line whose field 7 is false leaves it
                            ' unchanged.
                            If fields(7).ToUpper.Equals("TRUE") Then gstrDefault = fields(7)
                            cellIsDefault.Value = fields(7).ToUpper.Equals("TRUE")
                        Else
                            cellIsDefault.Value = False
                            gstrDefault = "False"
                        End If
                        row.Cells.Add(cellIsDefault)
                        dgAllocation.Rows.Add(row)
                    End If
                Loop
            Catch ex As Exception
                MsgBox("Error - " & ex.Message, MsgBoxStyle.Critical, "garroTia")
            Finally
                ' Finally also runs when the loop leaves through Exit Sub, so the reader is closed
                ' on every path.
                srCodes.Close()
                srCodes.Dispose()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Commits any edit in progress first, so that the values read here match what the user sees.
    ''' It then acts only on clicks in column 4 (code picker) or column 6 (default flag) of a data
    ''' row; a header click gives r = -1 and is ignored.
    ''' </summary>
    Private Sub dgAllocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgAllocation.Click

        Dim strLayout As String
        Dim strMyobCode As String
        Dim c As Integer
        Dim r As Integer

        dgAllocation.CommitEdit(DataGridViewDataErrorContexts.Commit)
        c = dgAllocation.CurrentCellAddress.X
        r = dgAllocation.CurrentCellAddress.Y
        If r >= 0 Then
            strLayout = Convert.ToString(dgAllocation.Rows(r).Cells(2).Value)
            strMyobCode = Convert.ToString(dgAllocation.Rows(r).Cells(4).Value)
            ' The layout in column 2 is passed to the picker along with the current code. Whatever
            ' the dialog returns, including an empty result, replaces the cell.
            If c = 4 Then dgAllocation.Rows(r).Cells(c).Value = ShowMyobCodes(TransactionType.Sales, strLayout, strMyobCode)
            If c = 6 Then
                Dim isDefault As Boolean = CBool(dgAllocation(c, r).Value)
                Dim row As DataGridViewRow
                ' Makes the default flag act like a radio button. Clicking an unset flag clears it
                ' on every row, then sets this one. Clicking a set flag sets it True again, so a
                ' click never leaves the grid with no default.
                If Not isDefault Then
                    For Each row In dgAllocation.Rows
                        row.Cells(c).Value = False
                    Next
                    dgAllocation(c, r).Value = True
                Else
                    dgAllocation(c, r).Value = True
                End If

                dgAllocation.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turning the API option off empties both credential boxes and disables the credential and
    ''' schedule groups. Switching back on therefore starts with blank credentials.
    ''' </summary>
    Private Sub rbWebServiceApi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWebServiceApi.CheckedChanged
        If rbWebServiceApi.Checked Then
            gbWebApiCredentials.Enabled = True
            grImportSchedule.Enabled = True
            txtWebApiUserName.Focus()
        Else
            gbWebApiCredentials.Enabled = False
            grImportSchedule.Enabled = False
            txtWebApiUserName.Text = ""
            txtWebApiPassword.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Both branches disable the credential group. Only the API handler above enables it again and
    ''' manages the schedule group.
    ''' </summary>
    Private Sub rbXmlDataFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbXmlDataFile.CheckedChanged
        If rbXmlDataFile.Checked Then
            gbWebApiCredentials.Enabled = False
            txtWebApiUserName.Text = ""
            txtWebApiPassword.Text = ""
        Else
            gbWebApiCredentials.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A new layout in column 2 empties the code in column 4, because the picker chooses codes for
    ''' a given layout. The row then fails validateLayout until a code is picked again.
    ''' </summary>
    Private Sub dgAllocation_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgAllocation.CellValueChanged
        If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
            dgAllocation.Rows(e.RowIndex).Cells(4).Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the picker as a modal dialog and returns its MyobCode once the dialog closes. The
    ''' caller stores that result without checking it.
    ''' </summary>
    Private Function ShowMyobCodes(ByVal transactionType As TransactionType, ByVal workType As String, ByVal myobcode As String) As String
        Dim FormMyobMap As New FormMyobCodeSelect(transactionType, workType, myobcode)
        FormMyobMap.ShowDialog()
        Return FormMyobMap.MyobCode
    End Function

    Private Sub FormConfigAutotask_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'This function handles the formclosing event.
        FormMain.MainStatus.Text = ""
        ' Closes the connection that the connection checks in Configure and the test button leave
        ' open.
        CloseMyobConnection()
    End Sub

    Private Sub btnTestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Test the connection and bring a messagebox/status if the connection is successfull.
        Dim myobInstance As Myob = Myob.GetMyobInstance(gMyobType)
        If myobInstance.CanConnect(True) Then
            MsgBox("Success!")
        End If
        CloseMyobConnection()
    End Sub

    ''' <summary>
    ''' Unticking the ticket option also unticks and disables its label checkbox, so the label
    ''' option is never left on without the ticket option.
    ''' </summary>
    Private Sub cbxTicketNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxTicketNumber.CheckedChanged
        If (cbxTicketNumber.Checked) Then
            cbxLabelTicketNumber.Enabled = True
        Else
            cbxLabelTicketNumber.Checked = False
            cbxLabelTicketNumber.Enabled = False
        End If
    End Sub

    Private Sub cbxTicketTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxTicketTitle.CheckStateChanged
        If (cbxTicketTitle.Checked) Then
            cbxLabelTicketTitle.Enabled = True
        Else
            cbxLabelTicketTitle.Checked = False
            cbxLabelTicketTitle.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The button is disabled for the whole save so that a second click cannot start another save.
    ''' Finally turns it back on even if SaveConfiguration throws. No success message is shown,
    ''' because _closeOnSave is False.
    ''' </summary>
    Private Sub btnSaveOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOnly.Click
        Try
            btnSaveOnly.Enabled = False
            _closeOnSave = False
            SaveConfiguration()
        Catch ex As Exception
            WriteLog("Error - " & ex.Message)
            MsgBox("Error - " & ex.Message, MsgBoxStyle.Critical, "garroTia")
        Finally
            btnSaveOnly.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Tests the credentials as typed, trimmed, rather than the saved globals. They can therefore
    ''' be checked before saving.
    ''' </summary>
    Private Sub cmdTestApiConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestApiConnection.Click
        Try
            cmdTestApiConnection.Enabled = False
            Dim api = New AutotaskApi(txtWebApiUserName.Text.Trim(), txtWebApiPassword.Text.Trim())
            If api.CanConnect(True) Then
                MsgBox("Success!")
            End If
        Catch ex As Exception
            MsgBox("An error occured!" & Environment.NewLine & ex.Message)
        Finally
            cmdTestApiConnection.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The invoice-number settings panel can be edited only while invoice-number import is ticked.
    ''' </summary>
    Private Sub ckbImportInvoiceNumber_CheckedChanged(sender As Object, e As EventArgs) Handles ckbImportInvoiceNumber.CheckedChanged
        panelInvNumberSettings.Enabled = ckbImportInvoiceNumber.Checked
    End Sub

    ''' <summary>
    ''' One handler serves all six duration radio buttons. Changing the selection raises the event
    ''' for both the button turned off and the button turned on, and only the one now checked writes
    ''' its Tag text to the global.
    ''' </summary>
    Private Sub SetImportDuration(sender As Object, e As EventArgs) Handles _
        rbYesterDay.CheckedChanged, rbToday.CheckedChanged, rbLastMonth.CheckedChanged _
        , rbThisMonth.CheckedChanged _
        , rbLastWeek.CheckedChanged _
        , rbThisWeek.CheckedChanged
        Dim rb As RadioButton = DirectCast(sender, RadioButton)
        ' A button with no Tag stores "" as the duration.
        If rb.Checked Then gstrAutoTaskApiImportDuration = IIf(rb.Tag Is Nothing, "", Convert.ToString(rb.Tag))
    End Sub

    ''' <summary>
    ''' Restores the saved duration by checking its radio button. That raises the handler above,
    ''' which writes the button's Tag back into the global. An empty value changes nothing.
    ''' </summary>
    Private Sub SetImportDuration(ByVal importDuration As String)
        If String.IsNullOrEmpty(importDuration) Then Return

        Select Case importDuration
            Case "thisweek" : rbThisWeek.Checked = True
                Exit Sub
            Case "lastweek" : rbLastWeek.Checked = True
                Exit Sub
            Case "thismonth" : rbThisMonth.Checked = True
                Exit Sub
            Case "lastmonth" : rbLastMonth.Checked = True
                Exit Sub
            Case "yesterday" : rbYesterDay.Checked = True
                Exit Sub
            Case "today"
            ' An unrecognised duration text selects rbToday.
            Case Else : rbToday.Checked = True
        End Select

    End Sub

    Private Sub dgAllocation_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgAllocation.CellContentClick

    End Sub

    Private Sub ckbUseContact_CheckedChanged(sender As Object, e As EventArgs) Handles ckbUseContact.CheckedChanged

    End Sub
End Class
