' Lets the user either pick an existing supplier from the accounting file or enter a new one, and
' passes the result back through shared global variables. On load, the combo box is bound to the
' supplier list from the Myob object and the text boxes are prefilled from the globals. The
' checkbox switches between the two modes: it swaps the combo box for a free-text name and enables
' the address fields. Saving validates the input for the active mode. A new supplier is added
' through the Myob object unless one already matches, while a chosen supplier is appended to the
' XML mapping file against the source name held in gstrCustomer. On success both paths set
' custValid and gstrCustomer.
#Region "Imports"
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Extensions
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Services
Imports System
Imports System.IO
Imports System.Web
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports Newtonsoft.Json
Imports System.Runtime.Serialization.Json
Imports RestSharp
Imports System.Data.Odbc
Imports System.Linq
#End Region

Public Class frmNewSupplier
    Private strConnect As String = ""
    Private objTrans As OdbcTransaction = Nothing
    Private cmdCommand As New OdbcCommand
    ''' <summary>
    ''' Holds the list bound to the combo box; the SelectedItem casts below rely on its elements
    ''' being Supplier objects.
    ''' </summary>
    Private SuppliersTbl As New List(Of Supplier)
    Dim _objMyob As Myob
    ''' <summary>
    ''' Initial state of the checkbox, applied in the Load handler.
    ''' </summary>
    Dim _addNew As Boolean

    Public Sub New(objMyob As Myob, addNew As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        _objMyob = objMyob
        _addNew = addNew
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Checks only the control that is active in the current mode: a selected combo item when
    ''' picking an existing supplier, or a non-blank name when adding one. On failure it focuses
    ''' that control and returns False, so cmdSave_Click stops before touching the account file or
    ''' the mapping file.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        'Validate supplier field
        If chkNew.Checked = False Then
            If cboCustName.SelectedIndex = -1 Then
                MsgBox("Please select a supplier", MsgBoxStyle.OkOnly)
                cboCustName.Focus()
                Return False
            End If
        Else
            If String.IsNullOrWhiteSpace(txtCustName.Text) Then
                MsgBox("Please enter supplier name", MsgBoxStyle.OkOnly)
                txtCustName.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    Public Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim strCustomer As String

        If ValidateInput() = False Then
            Exit Sub
        End If

        ' IIf evaluates both branches, so RequiredFormatString runs on both names before one is
        ' chosen, and the Object result is turned into a String. With chkNew unchecked, the
        ' combo's display text, its SupplierName, is used.
        strCustomer = IIf(chkNew.Checked, RequiredFormatString(txtCustName.Text), RequiredFormatString(cboCustName.Text)).ToString

        If chkNew.Checked = True Then
            'If this is a new supplier we need to add it to MYOB

            Dim strCName As String
            Dim blnIndividual As Boolean
            Dim blnCustomerExist As Boolean
            Dim address1 As String = RequiredFormatString(txtAddress1.Text)
            Dim address2 As String = RequiredFormatString(txtAddress2.Text)
            Dim address3 As String = RequiredFormatString(txtAddress3.Text)
            Dim address4 As String = RequiredFormatString(txtAddress4.Text)
            Dim address5 As String
            Dim phone As String = RequiredFormatString(txtPhone.Text)
            Dim city As String = RequiredFormatString(txtCity.Text)
            Dim state As String = RequiredFormatString(txtState.Text)
            Dim postCode As String = RequiredFormatString(txtPostCode.Text)
            Dim country As String = RequiredFormatString(txtCountry.Text)
            Dim email As String = RequiredFormatString(txtEmail.Text)

            blnIndividual = False
            address5 = ""

            ' GetSupplier doubles apostrophes for its filter itself, so the name is passed as is.
            strCName = strCustomer

            ' The existence check receives the name upper-cased and trimmed, whereas AddSupplier
            ' below receives strCustomer unchanged.
            blnCustomerExist = _objMyob.IsExistingSupplier(UCase(strCName).Trim)

            Dim blnCustSuccess As Boolean = False

            ' A supplier that already exists counts as success, so the form still closes and
            ' reports the name back instead of adding it again.
            If Not blnCustomerExist Then
                Dim status As String = _objMyob.AddSupplier(strCustomer, blnIndividual, address1, address2, address3, address4, city, state, postCode, country, phone, gstrGSTcode, email)
                ' Only the exact status text "success" counts; any other text leaves the form open
                ' and no globals set.
                blnCustSuccess = (status = "success")
            Else
                blnCustSuccess = True
            End If

            If blnCustSuccess Then
                ' Close does not end this handler, so the lines that follow still set the globals
                ' after the form has closed.
                Me.Close()
                custValid = True
                gstrCustomer = strCustomer
            End If

        Else
            'Record the chosen supplier in the mapping file
            Me.Close()

            If IO.File.Exists(SupplierMappingList) Then
                Dim SupplierMapDS As New DataSet("SupplierMap")
                Dim objXml As New XmlTextReader(SupplierMappingList)
                SupplierMapDS.ReadXml(objXml)
                objXml.Close()

                ' Tables(0) is taken to carry the SupplierSource and SupplierMYOB columns that the
                ' other branch writes on the first save.
                Dim dataRecord As DataRow = SupplierMapDS.Tables(0).NewRow
                ' gstrCustomer still holds the incoming source name here and is overwritten with
                ' the chosen MYOB name only further down, so this row must be built first.
                dataRecord.Item("SupplierSource") = gstrCustomer
                dataRecord.Item("SupplierMYOB") = strCustomer
                SupplierMapDS.Tables(0).Rows.Add(dataRecord)
                SupplierMapDS.AcceptChanges()
                ' The whole DataSet is rewritten to the same path with the new row appended;
                ' existing pairs are not checked, so saving the same pair twice leaves two rows.
                SupplierMapDS.WriteXml(SupplierMappingList)
            Else
                ' The first save creates the file with a table named SupplierMap and two untyped
                ' string columns.
                Dim SupplierMapDT As New DataTable("SupplierMap")
                SupplierMapDT.Columns.Add("SupplierSource")
                SupplierMapDT.Columns.Add("SupplierMYOB")
                SupplierMapDT.AcceptChanges()

                Dim dataRecord As DataRow = SupplierMapDT.NewRow
                dataRecord.Item("SupplierSource") = gstrCustomer
                dataRecord.Item("SupplierMYOB") = strCustomer
                SupplierMapDT.Rows.Add(dataRecord)
                SupplierMapDT.AcceptChanges()
                SupplierMapDT.WriteXml(SupplierMappingList)
            End If

            gstrCustomer = strCustomer
            ' The address lines are joined with single spaces, so blank boxes leave trailing
            ' spaces: "1 Main St" with three empty boxes becomes "1 Main St" followed by three
            ' spaces.
            gstrAddr1 = txtAddress1.Text & " " & txtAddress2.Text & " " & txtAddress3.Text & " " & txtAddress4.Text
            gstrCity = txtCity.Text
            gstrCountry = txtCountry.Text
            gstrPhone = txtPhone.Text
            gstrPostCode = txtPostCode.Text
            gstrState = txtState.Text
            gblnIndividual = False
            gstrEmail = txtEmail.Text

            custValid = True
        End If
    End Sub

    Public Sub frmNewSupplier_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuppliersTbl = _objMyob.GetSuppliers()
        ' The data source is cleared before the members are set, so the binding uses SupplierName
        ' when the list is attached again.
        cboCustName.DataSource = Nothing
        cboCustName.ValueMember = "SupplierName"
        cboCustName.DisplayMember = "SupplierName"
        cboCustName.DataSource = SuppliersTbl
        txtCustName.Text = gstrCustomer
        txtAddress1.Text = gstrAddr1
        txtAddress2.Text = gstrAddr2
        txtPhone.Text = gstrPhone
        txtCity.Text = gstrCity
        txtState.Text = gstrState
        txtPostCode.Text = gstrPostCode
        txtCountry.Text = gstrCountry
        txtEmail.Text = gstrEmail

        ' CheckedChanged fires only when this actually changes the value; it then refills the
        ' boxes and toggles which name control is shown.
        chkNew.Checked = _addNew
        ' Selecting the first supplier raises SelectedIndexChanged, which overwrites the prefilled
        ' boxes with that supplier's stored details.
        If cboCustName.Visible = True And cboCustName.Items.Count > 0 Then
            cboCustName.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' In new mode the boxes return to the caller's global values; in pick mode they show the
    ''' selected supplier's details. The Enabled/Visible block after the If runs in both cases.
    ''' </summary>
    Private Sub chkNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNew.CheckedChanged
        If chkNew.Checked Then
            txtCustName.Text = gstrCustomer
            txtAddress1.Text = gstrAddr1
            txtAddress2.Text = gstrAddr2
            txtPhone.Text = gstrPhone
            txtCity.Text = gstrCity
            txtState.Text = gstrState
            txtPostCode.Text = gstrPostCode
            txtCountry.Text = gstrCountry
            txtEmail.Text = gstrEmail
        Else
            If cboCustName.SelectedIndex >= 0 Then
                Dim objSupplierSelect As Supplier = cboCustName.SelectedItem
                If objSupplierSelect IsNot Nothing Then
                    txtAddress1.Text = objSupplierSelect.StreetLine1
                    txtAddress2.Text = objSupplierSelect.StreetLine2
                    txtAddress3.Text = objSupplierSelect.StreetLine3
                    txtAddress4.Text = objSupplierSelect.StreetLine4
                    txtPhone.Text = objSupplierSelect.Phone1
                    txtCity.Text = objSupplierSelect.City
                    txtState.Text = objSupplierSelect.State
                    txtPostCode.Text = objSupplierSelect.PostCode
                    txtCustName.Text = objSupplierSelect.SupplierName
                    txtCountry.Text = objSupplierSelect.Country
                    txtEmail.Text = objSupplierSelect.Email
                End If
            End If
        End If

        txtAddress1.Enabled = chkNew.Checked
        txtAddress2.Enabled = chkNew.Checked
        txtAddress3.Enabled = chkNew.Checked
        txtAddress4.Enabled = chkNew.Checked
        txtPhone.Enabled = chkNew.Checked
        txtCity.Enabled = chkNew.Checked
        txtState.Enabled = chkNew.Checked
        txtPostCode.Enabled = chkNew.Checked
        txtCountry.Enabled = chkNew.Checked
        ' Only one name control is visible at a time, matching the control that ValidateInput and
        ' cmdSave_Click read in each mode.
        txtCustName.Visible = chkNew.Checked
        cboCustName.Visible = Not chkNew.Checked
        txtEmail.Enabled = chkNew.Checked
    End Sub

    Private Sub cboCustName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustName.SelectedIndexChanged
        ' The combo is bound to a list of Supplier objects, so SelectedItem is either a Supplier
        ' or Nothing when no item is selected.
        Dim objSupplierSelect As Supplier = cboCustName.SelectedItem
        If objSupplierSelect Is Nothing Then
            Exit Sub
        End If

        ' This also writes txtCustName, so picking a supplier replaces any typed new name, even
        ' though that box is hidden in pick mode.
        txtCustName.Text = objSupplierSelect.SupplierName
        txtAddress1.Text = objSupplierSelect.StreetLine1
        txtAddress2.Text = objSupplierSelect.StreetLine2
        txtAddress3.Text = objSupplierSelect.StreetLine3
        txtAddress4.Text = objSupplierSelect.StreetLine4
        txtPhone.Text = objSupplierSelect.Phone1
        txtCity.Text = objSupplierSelect.City
        txtState.Text = objSupplierSelect.State
        txtPostCode.Text = objSupplierSelect.PostCode
        txtCustName.Text = objSupplierSelect.SupplierName
        txtCountry.Text = objSupplierSelect.Country
        txtEmail.Text = objSupplierSelect.Email

    End Sub

End Class
