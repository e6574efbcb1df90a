' A Windows form that lets the user either pick an existing customer from the list returned by the
' Myob object or enter a new one. On load, the combo box is bound to that list and the text boxes
' are filled from the shared global customer fields. Toggling chkNew switches between editable
' entry fields and the combo box. On save, a new customer is added unless one with the name
' already exists. A chosen existing customer is instead written to an XML file as a mapping from
' the current gstrCustomer value, then copied into the globals.
Imports System.Data.Odbc

Public Class frmNewCustomers

    Private strConnect As String = ""
    Private objTrans As OdbcTransaction = Nothing
    Private cmdCommand As New OdbcCommand
    Private CustomersTbl As New List(Of Customer)
    Private _objMyob As Myob
    Private _addNew As Boolean


    ''' <summary>
    ''' Keeps the Myob instance used for customer lookup and creation, and the addNew flag, which
    ''' the Load handler applies to chkNew.
    ''' </summary>
    Sub New(ByVal objMyob As Myob, ByVal addNew As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        _objMyob = objMyob
        _addNew = addNew
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Checks only the control that matters for the current mode; a name made only of whitespace
    ''' counts as empty.
    ''' </summary>
    Private Function ValidateInput() As Boolean

        If Not chkNew.Checked Then
            If cboCustName.SelectedIndex = -1 Then
                MsgBox("Please select a customer")
                cboCustName.Focus()
                Return False
            End If
        Else
            If String.IsNullOrWhiteSpace(txtCustName.Text) Then
                MsgBox("Please enter customer name")
                txtCustName.Focus()
                Return False
            End If
        End If

        Return True
    End Function
    Public Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim strCust As String
        Dim Addr1 As String
        Dim strAddr2 As String
        Dim strAddr3 As String
        Dim strAddr4 As String
        Dim strPhone As String
        Dim strCity As String
        Dim strState As String
        Dim strPostcode As String
        Dim strCountry As String
        Dim strEmail As String
        Dim isIndividual As Boolean


        If ValidateInput() = False Then Return

        ' IIf evaluates both arguments, so RequiredFormatString runs on both the text box and the
        ' combo text whichever mode is active.
        strCust = IIf(chkNew.Checked, RequiredFormatString(txtCustName.Text), RequiredFormatString(cboCustName.Text)).ToString

        If chkNew.Checked Then ' user wants to add new customer
            Addr1 = RequiredFormatString(txtAddress1.Text)
            strAddr2 = RequiredFormatString(txtAddress2.Text)
            strAddr3 = RequiredFormatString(txtAddress3.Text)
            strAddr4 = RequiredFormatString(txtAddress4.Text)
            strPhone = RequiredFormatString(txtPhone.Text)
            strCity = RequiredFormatString(txtCity.Text)
            strState = RequiredFormatString(txtState.Text)
            strPostcode = RequiredFormatString(txtPostCode.Text)
            strCountry = RequiredFormatString(txtCountry.Text)
            strEmail = RequiredFormatString(txtEmail.Text)
            isIndividual = chkIndividual.Checked


            ' Single quotes are doubled only when gMyobType is not MyobOdbc. The escaped name is
            ' used only for the existence check; AddCustomer receives strCust unescaped.
            Dim custName = IIf(globals.gMyobType = MyobType.MyobOdbc, strCust, strCust.Replace("'", "''")).ToString


            Dim existingCustomer As Boolean
            ' The lookup key is upper-cased, URL-encoded and then trimmed.
            existingCustomer = _objMyob.IsExistingCustomer(DevDefined.OAuth.Framework.UriUtility.UrlEncode(UCase(custName)).Trim())

            Dim reply As Boolean = False

            If (existingCustomer = False) Then
                Dim response As String = _objMyob.AddCustomer(strCust, isIndividual, Addr1, strAddr2, strAddr3, strAddr4, strCity, strState, strPostcode, _
                                                          strCountry, strPhone, gstrGSTcode, strEmail)
                ' Only the exact response "success" counts; any other response leaves the form
                ' open and custValid unchanged.
                reply = (response = "success")
            Else
                ' A matching customer is treated as success without calling AddCustomer, so no
                ' second record with that name is added.
                reply = True
            End If


            If reply = True Then
                ' Close does not end this handler, so the assignments after it still run.
                Me.Close()
                custValid = True
                gstrCustomer = strCust
            End If

        Else
            ' user wants to choose from existing list' so doesn't want to save a new customer
            Close()

            Dim ds As DataSet
            Dim xmlReader As Xml.XmlTextReader
            Dim dr1 As DataRow
            Dim dr As DataRow
            Dim tblSub As DataTable

            If IO.File.Exists(CustomerMappingList) Then

                ds = New DataSet("CustomerMap")
                xmlReader = New Xml.XmlTextReader(CustomerMappingList)
                ' With DTD processing prohibited, ReadXml throws if the file contains a DTD.
                xmlReader.DtdProcessing = Xml.DtdProcessing.Prohibit
                ds.ReadXml(xmlReader)
                xmlReader.Close()

                ' The file must yield at least one table with CustomerSource and CustomerMYOB
                ' columns. Rows are only appended, so choosing again for the same source name adds
                ' another row. gstrCustomer here still holds the source name, before it is
                ' overwritten below.
                dr1 = ds.Tables(0).NewRow
                dr1("CustomerSource") = gstrCustomer
                dr1("CustomerMYOB") = strCust

                ds.Tables(0).Rows.Add(dr1)
                ds.AcceptChanges()
                ds.WriteXml(CustomerMappingList)
            Else
                ' When no mapping file exists yet, a one-row table with the same two columns is
                ' created and written.
                tblSub = New DataTable("CustomerMap")
                tblSub.Columns.Add("CustomerSource")
                tblSub.Columns.Add("CustomerMYOB")
                tblSub.AcceptChanges()
                dr = tblSub.NewRow
                dr("CustomerSource") = gstrCustomer
                dr("CustomerMYOB") = strCust
                tblSub.Rows.Add(dr)
                tblSub.AcceptChanges()
                tblSub.WriteXml(CustomerMappingList)

            End If

            ' This must follow the mapping write, because the mapping code reads gstrCustomer as
            ' the source name.
            gstrCustomer = strCust
            ' The four address lines are joined with single spaces. For example, "1 Main St" with
            ' three empty lines gives "1 Main St" followed by three spaces. gstrAddr2 is not
            ' updated here.
            gstrAddr1 = txtAddress1.Text & " " & txtAddress2.Text & " " & txtAddress3.Text & " " & txtAddress4.Text
            gstrCity = txtCity.Text
            gstrCountry = txtCountry.Text
            gstrPhone = txtPhone.Text
            gstrPostCode = txtPostCode.Text
            gstrState = txtState.Text
            gblnIndividual = chkIndividual.Checked
            gstrEmail = txtEmail.Text
            custValid = True
        End If

    End Sub

    Public Sub frmNewCustomers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' DataSource is cleared before ValueMember and DisplayMember are set, then the list is
        ' rebound.
        CustomersTbl = _objMyob.GetCustomers()

        cboCustName.DataSource = Nothing
        cboCustName.ValueMember = "CustomerName"
        cboCustName.DisplayMember = "CustomerName"
        cboCustName.DataSource = CustomersTbl

        txtCustName.Text = gstrCustomer
        txtAddress1.Text = gstrAddr1
        txtAddress2.Text = gstrAddr2
        txtPhone.Text = gstrPhone
        txtCity.Text = gstrCity
        txtState.Text = gstrState
        txtPostCode.Text = gstrPostCode
        txtCountry.Text = gstrCountry
        chkIndividual.Checked = gblnIndividual
        txtEmail.Text = gstrEmail

        ' CheckedChanged fires only if this differs from the current state, so the enable and
        ' visibility settings update only then.
        chkNew.Checked = _addNew
        ' Selecting index 0 raises SelectedIndexChanged, which overwrites the text boxes just
        ' filled from the globals with that customer's data.
        If cboCustName.Visible = True And cboCustName.Items.Count > 0 Then
            cboCustName.SelectedIndex = 0
        End If

    End Sub

    Private Sub chkNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNew.CheckedChanged

        ' In new mode the fields are refilled from the globals, discarding values copied from the
        ' combo; txtAddress3 and txtAddress4 are not reset.
        If chkNew.Checked = True Then
            txtCustName.Text = gstrCustomer
            txtAddress1.Text = gstrAddr1
            txtAddress2.Text = gstrAddr2
            txtPhone.Text = gstrPhone
            txtCity.Text = gstrCity
            txtState.Text = gstrState
            txtPostCode.Text = gstrPostCode
            txtCountry.Text = gstrCountry
            chkIndividual.Checked = gblnIndividual
            txtEmail.Text = gstrEmail

        ElseIf cboCustName.SelectedIndex >= 0 Then 'reSEt custName if chkNew is unchecked, so that only the selected cbo 

            ' When unchecked with a selection, the fields show the selected Customer so that the
            ' saved name comes from the combo.
            Dim customer As Customer = CType(cboCustName.SelectedItem, Customer)
            If Not customer Is Nothing Then
                txtAddress1.Text = customer.StreetLine1
                txtAddress2.Text = customer.StreetLine2
                txtAddress3.Text = customer.StreetLine3
                txtAddress4.Text = customer.StreetLine4
                txtPhone.Text = customer.Phone1
                txtCity.Text = customer.City
                txtState.Text = customer.State
                txtPostCode.Text = customer.PostCode
                txtCustName.Text = customer.CustomerName
                txtCountry.Text = customer.Country
                chkIndividual.Checked = customer.IsIndividual
                txtEmail.Text = customer.Email
            End If
        End If

        ' Entry fields are editable only in new mode. In existing mode they just display the
        ' selected customer.
        txtAddress1.Enabled = chkNew.Checked
        txtAddress2.Enabled = chkNew.Checked
        txtAddress3.Enabled = chkNew.Checked
        txtAddress4.Enabled = chkNew.Checked
        txtPhone.Enabled = chkNew.Checked
        txtCity.Enabled = chkNew.Checked
        txtState.Enabled = chkNew.Checked
        txtPostCode.Enabled = chkNew.Checked
        txtCountry.Enabled = chkNew.Checked
        ' Exactly one of txtCustName and cboCustName is visible at a time.
        txtCustName.Visible = chkNew.Checked

        cboCustName.Visible = Not chkNew.Checked

        chkIndividual.Enabled = chkNew.Checked
        txtEmail.Enabled = chkNew.Checked

    End Sub


    ''' <summary>
    ''' This also fires during binding and when Load selects index 0, so the fields follow the
    ''' selection then too. A Nothing selection leaves them unchanged.
    ''' </summary>
    Private Sub cboCustName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCustName.SelectedIndexChanged


        Dim customer As Customer = CType(cboCustName.SelectedItem, Customer)
        If customer Is Nothing Then
            Return
        End If

        txtCustName.Text = customer.CustomerName
        txtAddress1.Text = customer.StreetLine1
        txtAddress2.Text = customer.StreetLine2
        txtAddress3.Text = customer.StreetLine3
        txtAddress4.Text = customer.StreetLine4
        txtPhone.Text = customer.Phone1
        txtCity.Text = customer.City
        txtState.Text = customer.State
        txtPostCode.Text = customer.PostCode
        txtCustName.Text = customer.CustomerName
        txtCountry.Text = customer.Country
        chkIndividual.Checked = customer.IsIndividual
        txtEmail.Text = customer.Email
    End Sub

End Class
