' Provides the MYOB connection settings form, in either ODBC mode (a company data file, an
' executable and credentials) or API mode (an API URL, optional cloud credentials and a company
' file picked from a list fetched through MyobApi). On load, the country list is bound first, and
' then the saved settings are pushed into the controls. Every edit raises connectionChanged, which
' blocks Test Connection until a save and reload clear it. Saving validates the visible mode and
' writes one encrypted settings row. The mode handlers compare cboMyobType.SelectedIndex with
' MyobType values, so the combo's item order must match that enum.
Imports System.Data.Odbc
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Services

Public Class FormConfigMyob

    ''' <summary>
    ''' Set by the two save buttons just before SaveConfiguration runs. When True, a successful save
    ''' shows a confirmation message and then closes the form.
    ''' </summary>
    Private _closeOnSave As Boolean = False
    Private odbcVersion As String = "V9"
    Private _companyFileId As String = String.Empty

    Private Const LocalApiUrl = "http://localhost:8080/accountright"
    Private Const LiveApiUrl = "https://api.myob.com/accountright"

    ''' <summary>
    ''' Set True by any edit of a connection field and cleared only as the last step of
    ''' LoadConfiguration. While it is True, cmdTestConnection_Click refuses to test.
    ''' </summary>
    Private connectionChanged As Boolean = False

    Private Sub FormConfigMyob_Load(sender As Object,
                                    e As EventArgs) _
        Handles MyBase.Load
        ' LoadCountries must run first, because LoadConfiguration selects a country by key and
        ' that needs the bound country list.
        Try
            LoadCountries()
            LoadConfiguration()
        Catch ex As Exception
            WriteLog(ex.ToString())
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub cboMyobType_SelectedIndexChanged(sender As Object,
                                                 e As EventArgs) _
        Handles cboMyobType.SelectedIndexChanged

        Select Case cboMyobType.SelectedIndex

            ' ODBC mode returns here, so the company file list is not cleared or fetched.
            Case MyobType.MyobOdbc
                'MYOB ODBC version
                gOdbc.Visible = True
                gAPI.Visible = False
                Exit Sub

            ' Setting txtApiUrl.Text fires ConnectionInfoChanged, so any switch into an API mode
            ' marks the connection as changed.
            Case MyobType.MyobApiLive
                'MYOB 2012+ Live
                gAPI.Visible = True
                gOdbc.Visible = False
                txtApiUrl.Text = LiveApiUrl
                txtMyobLivePassword.Enabled = True
                txtMyobLiveUserId.Enabled = True

            Case MyobType.MyobApiLocal
                'MYOB 2012+ Desktop
                gAPI.Visible = True
                gOdbc.Visible = False
                txtApiUrl.Text = LocalApiUrl
                ' A local install takes no cloud credentials, so they are blanked and locked. This
                ' also stops LoadCompanyFiles from picking up typed values.
                txtMyobLivePassword.Text = String.Empty
                txtMyobLiveUserId.Text = String.Empty
                txtMyobLivePassword.Enabled = False
                txtMyobLiveUserId.Enabled = False

            ' An unmatched index still reaches the reload below, but LoadCompanyFiles then binds
            ' nothing.
            Case Else

        End Select
        ' The list is unbound and emptied before the refetch, so entries from the previous mode
        ' cannot stay selectable.
        cboCompanyFile.DataSource = Nothing
        cboCompanyFile.Refresh()
        cboCompanyFile.Items.Clear()
        LoadCompanyFiles() 'load company files
    End Sub

    Private Sub cboCountry_SelectedIndexChanged(sender As Object,
                                                e As EventArgs) _
        Handles cboCountry.SelectedIndexChanged

        ' The old list is unbound first, so the selection change from the rebuild does not refer
        ' to stale entries.
        cboODBCVersion.DataSource = Nothing
        Dim odbcVersions As New Dictionary(Of String, String)
        ' Index 0 selects Australia. Any other index, including -1 when the selection is cleared,
        ' builds the NZ list. For example, AUS gives three entries keyed MYOAU0901, MYOAU1001 and
        ' MYOAU2011, which display as V9, V10 and V2011.
        If cboCountry.SelectedIndex = 0 Then
            'AU version
            gstrCountryDB = "AUS"
            odbcVersions.Add("MYOAU0901", "V9")
            odbcVersions.Add("MYOAU1001", "V10")
            odbcVersions.Add("MYOAU2011", "V2011")
        Else
            'NZ version
            gstrCountryDB = "NZ"
            odbcVersions.Add("MYONZ0801", "V8")
            odbcVersions.Add("MYONZ0901", "V9")
        End If

        cboODBCVersion.ValueMember = "Key"
        cboODBCVersion.DisplayMember = "Value"
        cboODBCVersion.DataSource = New BindingSource(odbcVersions, Nothing)
        ' No version is preselected after a country change. ValidateOdbcSettings rejects -1, so
        ' the user must pick a driver version again.
        cboODBCVersion.SelectedIndex = -1
        connectionChanged = True
    End Sub

    Private Sub cmdBrowseDatabase_Click(sender As Object,
                                        e As EventArgs) _
        Handles cmdBrowseDatabase.Click

        dlgFileBrowse.FileName = ""
        dlgFileBrowse.InitialDirectory = "c:\"
        dlgFileBrowse.Filter = "MYO files (*.myo;*.myox)|*.myo;*myox"

        If dlgFileBrowse.ShowDialog() = DialogResult.OK Then
            ' Writing the path fires ConnectionInfoChanged.
            txtDatabaseLocation.Text = dlgFileBrowse.FileName
        End If
    End Sub

    Private Sub cmdBrowseExe_Click(sender As Object,
                                   e As EventArgs) _
        Handles cmdBrowseExe.Click

        dlgFileBrowse.FileName = ""
        dlgFileBrowse.InitialDirectory = "c:\"
        dlgFileBrowse.Filter = "EXE files (*.exe)|*.exe"

        If dlgFileBrowse.ShowDialog() = DialogResult.OK Then
            txtExeLocation.Text = dlgFileBrowse.FileName
        End If
    End Sub

    Private Sub LoadConfiguration()
        LoadMyobSettings()

        ' Changing the index runs cboMyobType_SelectedIndexChanged. For API modes, that handler
        ' writes the default URL and fetches company files, and the saved URL then replaces the
        ' default below.
        cboMyobType.SelectedIndex = gMyobType

        If gMyobType = MyobType.MyobOdbc Then
            'Connection type = ODBC
            gOdbc.Visible = True
            txtDatabaseLocation.Text = gstrDatabase
            txtExeLocation.Text = gstrExe
            txtMYOBUsername.Text = gstrUser
            txtMYOBPassword.Text = gstrPassword
            ' Selecting the country fires cboCountry_SelectedIndexChanged, which fills the version
            ' list. The next line can therefore select the saved version by its driver key.
            cboCountry.SelectedValue = gstrCountry
            cboODBCVersion.SelectedValue = gstrVersionDB
        Else
            'Connection type = API
            txtApiUrl.Text = gstrMyobApiUrl
            txtMyobLiveUserId.Text = gstrMyobLiveUserId
            txtMyobLivePassword.Text = gstrMyobLivePassword
            LoadCompanyFiles()

            ' _companyFileId is assigned only after LoadCompanyFiles, so that call matches against
            ' the previous id (empty on first load). The loop below then selects the saved file.
            ' This comparison is case sensitive, unlike the one in LoadCompanyFiles.
            _companyFileId = gstrMyobApiCompanyId

            For Each item As CompanyFile In cboCompanyFile.Items
                If item.Id.ToString.Equals(_companyFileId) Then
                    cboCompanyFile.SelectedItem = item
                    Exit For
                End If
            Next
            txtFileUserId.Text = gstrMyobFileUserId
            txtFilePassword.Text = gstrMyobFilePassword
        End If

        ' Filling the controls above fires ConnectionInfoChanged, so this reset has to stay last.
        connectionChanged = False
    End Sub

    Private Function SaveConfiguration() As Boolean
        Try
            WriteLog("Saving MYOB Settings")

            Dim table As DataTable = CreateSettingsTable()
            table.Rows.Add() 'one blank row

            ' The branch is chosen by which panel is visible, not by the combo index. If neither
            ' panel is visible, nothing is written and the function still returns True.
            If gOdbc.Visible Then
                If ValidateOdbcSettings() Then
                    ' Every column is a string column, so the index is stored as text. Columns for
                    ' the other mode stay DBNull in the single row.
                    table.Rows(0)("MyobType") = Convert.ToString(cboMyobType.SelectedIndex)
                    table.Rows(0)("MYOBDatabase") = txtDatabaseLocation.Text
                    table.Rows(0)("MYOBExe") = txtExeLocation.Text
                    table.Rows(0)("MYOBUsername") = txtMYOBUsername.Text
                    table.Rows(0)("MYOBPassword") = txtMYOBPassword.Text
                    table.Rows(0)("Country") = cboCountry.SelectedValue
                    table.Rows(0)("MYOBODBCVersion") = cboODBCVersion.SelectedValue

                    'values set in code, so accept the values
                    table.AcceptChanges()

                    globals.EncryptDataTable(table,
                                             globals.MyobSettingsFileName)
                Else
                    ' A failed validation has already shown its message and focused the field. The
                    ' existing settings file is left untouched.
                    Return False
                End If

            ElseIf gAPI.Visible Then
                If ValidateApiSettings() Then
                    table.Rows(0)("MyobType") = Convert.ToString(cboMyobType.SelectedIndex)
                    table.Rows(0)("ApiUrl") = txtApiUrl.Text
                    table.Rows(0)("MyobLiveUserId") = txtMyobLiveUserId.Text
                    table.Rows(0)("MyobLivePassword") = txtMyobLivePassword.Text
                    If cboCompanyFile.SelectedValue Is Nothing Then
                        table.Rows(0)("CompanyFileId") = String.Empty
                    Else
                        ' ValueMember is "Id", so this stores the selected CompanyFile's Id.
                        table.Rows(0)("CompanyFileId") = cboCompanyFile.SelectedValue
                    End If

                    table.Rows(0)("FileUserId") = txtFileUserId.Text
                    table.Rows(0)("FilePassword") = txtFilePassword.Text

                    table.AcceptChanges()

                    globals.EncryptDataTable(table,
                                             globals.MyobSettingsFileName)
                Else
                    Return False
                End If

            End If

        Catch ex As Exception

            MsgBox(ex.Message,
                   MsgBoxStyle.Critical,
                   "MYOB")
            ' After an error the form stays open even when _closeOnSave is set.
            Return False
        End Try

        If _closeOnSave Then
            MsgBox("MYOB configuration saved successfully",
                   MsgBoxStyle.Information,
                   "MYOB")
            Me.Close()
        End If

        Return True
    End Function

    Private Function CreateSettingsTable() As DataTable
        ' The column names are the keys of the saved settings. Both modes share one schema, so
        ' each save writes all thirteen columns.
        Dim dt As New DataTable("MyobSettings")
        dt.Columns.Add("MyobType")
        dt.Columns.Add("Country")
        dt.Columns.Add("MYOBDatabase")
        dt.Columns.Add("MYOBExe")
        dt.Columns.Add("MYOBUsername")
        dt.Columns.Add("MYOBPassword")
        dt.Columns.Add("MYOBODBCVersion")
        dt.Columns.Add("ApiUrl")
        dt.Columns.Add("MyobLiveUserId")
        dt.Columns.Add("MyobLivePassword")
        dt.Columns.Add("CompanyFileId")
        dt.Columns.Add("FileUserId")
        dt.Columns.Add("FilePassword")
        dt.AcceptChanges()
        Return dt
    End Function

    Private Sub cmdTestConnection_Click(sender As Object,
                                        e As EventArgs) _
        Handles cmdTestConnection.Click

        If connectionChanged Then
            MsgBox("Connection information has been changed. Please first save the settings")
            Exit Sub
        End If

        ' The selected index is cast straight to MyobType, which relies on the combo order
        ' matching the enum.
        Dim myobInstance As Myob = Myob.GetMyobInstance(CType(cboMyobType.SelectedIndex,
                                                              MyobType))

        If myobInstance.CanConnect(True) = True Then
            MsgBox("Connection established")
        End If

    End Sub


#Region "Save methods"


    Private Sub btnSaveExit_Click(sender As Object,
                                  e As EventArgs) _
        Handles btnSaveExit.Click

        ' The button stays disabled while the save runs, which stops a second click from starting
        ' another save.
        btnSaveExit.Enabled = False
        _closeOnSave = True
        SaveConfiguration()

        btnSaveExit.Enabled = True
    End Sub

    Private Function ValidateOdbcSettings() As Boolean

        ' The checks run in field order, and the first failure focuses its control. The ODBC
        ' password may be blank.
        If String.IsNullOrWhiteSpace(txtDatabaseLocation.Text) Then
            MsgBox("Please specify MYOB company data file")
            txtDatabaseLocation.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtExeLocation.Text) Then
            MsgBox("Please specify MYOB Application executable file")
            txtExeLocation.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtMYOBUsername.Text) Then
            MsgBox("Please specify MYOB user name")
            txtMYOBUsername.Focus()
            Return False
        End If

        If cboCountry.SelectedIndex = -1 Then
            MsgBox("Please select country")
            cboCountry.Focus()
            Return False
        End If

        If cboODBCVersion.SelectedIndex = -1 Then
            MsgBox("Please select ODBC driver version")
            cboODBCVersion.Focus()
            Return False
        End If

        Return True
    End Function

    Private Function ValidateApiSettings() As Boolean

        If String.IsNullOrWhiteSpace(txtApiUrl.Text) Then
            MsgBox("Please specify MYOB API URL")
            txtApiUrl.Focus()
            Return False
        End If

        ' The cloud user id and password are required only in MyobApiLive mode. In local mode,
        ' LoadCompanyFiles may fall back to the saved values.
        If String.IsNullOrWhiteSpace(txtMyobLiveUserId.Text) And
           cboMyobType.SelectedIndex = MyobType.MyobApiLive Then
            MsgBox("Please specify MYOB Live User Id")
            txtMyobLiveUserId.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtMyobLivePassword.Text) And
           cboMyobType.SelectedIndex = MyobType.MyobApiLive Then
            MsgBox("Please specify MYOB Live password")
            txtMyobLivePassword.Focus()
            Return False
        End If

        ' The file password is not checked, so a blank one is accepted.
        If cboCompanyFile.SelectedIndex = -1 Then
            MsgBox("Please select company file")
            cboCompanyFile.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(txtFileUserId.Text) Then
            MsgBox("Please specify user id for company file")
            txtFileUserId.Focus()
            Return False
        End If

        Return True
    End Function


    Private Sub btnSaveOnly_Click(sender As Object,
                                  e As EventArgs) _
        Handles btnSaveOnly.Click

        btnSaveOnly.Enabled = False
        _closeOnSave = False
        Dim saved As Boolean = SaveConfiguration()

        btnSaveOnly.Enabled = True
        If saved Then
            ' The reload re-reads the saved settings and clears connectionChanged, which allows
            ' Test Connection right after Save.
            LoadConfiguration()
        End If
    End Sub

#End Region

    Public Sub LoadCountries()
        Try
            cboCountry.Items.Clear()
            Dim countries As New Dictionary(Of String, String)
            countries.Add("AUS",
                   "Australia")
            countries.Add("NZ",
                   "New Zealand")
            cboCountry.ValueMember = "Key"
            cboCountry.DisplayMember = "Value"
            cboCountry.DataSource = New BindingSource(countries,
                                                      Nothing)
            ' No country is preselected, so LoadConfiguration or the user must choose one.
            cboCountry.SelectedIndex = -1
        Catch ex As Exception

        End Try

    End Sub

    Public Sub LoadCompanyFiles()
        Try
            cboCompanyFile.DataSource = Nothing
            ' This lets the emptied combo repaint before a fetch that may be slow.
            Application.DoEvents()

            Dim url As String = txtApiUrl.Text
            ' A typed credential takes precedence over the saved one. Saved values are used only
            ' while the text box for that field is blank.
            Dim strUsername As String = If(String.IsNullOrWhiteSpace(txtMyobLiveUserId.Text),
                                           gstrMyobLiveUserId,
                                           txtMyobLiveUserId.Text)
            Dim strPassword As String = If(String.IsNullOrWhiteSpace(txtMyobLivePassword.Text),
                                           gstrMyobLivePassword,
                                           txtMyobLivePassword.Text)

            Dim datasource As Object

            Select Case cboMyobType.SelectedIndex

                ' The local fetch uses only the URL. Credentials are not sent.
                Case MyobType.MyobApiLocal
                    'Myob Locally installed company file
                    datasource = MyobApi.GetCompanyFilesLocal(url)
                    cboCompanyFile.ValueMember = "Id"
                    cboCompanyFile.DisplayMember = "Name"
                    cboCompanyFile.DataSource = datasource
                Case MyobType.MyobApiLive
                    'Myob Cloud - Live company file
                    If String.IsNullOrWhiteSpace(
                            strUsername) And
                       String.IsNullOrWhiteSpace(strPassword) Then
                        MsgBox("UserID & Password required to get company files list",
                               MsgBoxStyle.Information)

                        ' Leaving here keeps the combo unbound, so ValidateApiSettings will reject
                        ' the save.
                        Exit Sub
                    End If
                    datasource = MyobApi.GetCompanyFilesCloud(url,
                                                              strUsername,
                                                              strPassword)

                    cboCompanyFile.ValueMember = "Id"
                    cboCompanyFile.DisplayMember = "Name"
                    cboCompanyFile.DataSource = datasource
                Case Else

            End Select

            ' The saved file is reselected case-insensitively. For example, a stored id that
            ' differs from the fetched Id only in letter case still matches. When _companyFileId
            ' is empty, no item matches.
            For Each x In cboCompanyFile.Items
                Dim items = CType(x,
                                  CompanyFile)

                If items IsNot Nothing Then
                    If items.Id.ToString.ToLower.Equals(_companyFileId.ToLower) Then
                        cboCompanyFile.SelectedItem = items
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any failure in the fetch or binding is reported with the full exception text. The
            ' list stays empty.
            MsgBox(ex.ToString(),
                   MsgBoxStyle.Critical,
                   "garroTia")
        End Try
    End Sub

    Private Sub btnRefreshCompanies_Click(sender As Object,
                                          e As EventArgs) _
        Handles btnRefreshCompanies.Click

        ' A manual refetch, for example after typing cloud credentials that were blank when the
        ' mode was chosen.
        LoadCompanyFiles()
    End Sub

    ''' <summary>
    ''' Country changes set the flag in cboCountry_SelectedIndexChanged instead. A mode change sets
    ''' it only through the URL text box in the API modes.
    ''' </summary>
    Private Sub ConnectionInfoChanged(sender As Object,
                                      e As EventArgs) _
        Handles txtApiUrl.TextChanged,
                txtMyobLiveUserId.TextChanged,
                txtMyobLivePassword.TextChanged,
                cboCompanyFile.SelectedIndexChanged,
                txtFileUserId.TextChanged,
                txtFilePassword.TextChanged,
                txtExeLocation.TextChanged,
                txtDatabaseLocation.TextChanged,
                txtDatabaseLocation.TextChanged,
                txtMYOBUsername.TextChanged,
                txtMYOBPassword.TextChanged,
                cboODBCVersion.SelectedIndexChanged
        connectionChanged = True
    End Sub


End Class
