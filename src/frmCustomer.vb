' Records which chosen customer a source customer maps to, then loads that customer's address into
' shared globals. On confirm, the source-to-chosen pair is appended to the XML mapping file, or
' the file is created if missing. Next, gstrCustomer is replaced by the chosen name, the address
' is queried, custValid is set and the form closes. On load, the combo box is filled from
' garrNames.
Imports System.Xml

Public Class frmCustomer

    Private Sub cmdUse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUse.Click

        ' An existing file is read into a DataSet and the row goes into its first table, so the
        ' file must hold at least one table with both columns.
        If System.IO.File.Exists(CustomerMappingList) Then

            Dim CustomerMapDs As New DataSet("CustomerMap")

            Dim CustomerMapXmlReader As New XmlTextReader(CustomerMappingList)

            'merge customer mapping
            CustomerMapDs.ReadXml(CustomerMapXmlReader)

            'close customer map reader
            CustomerMapXmlReader.Close()

            'add customer to mapping
            Dim CustomerMapRow As DataRow

            CustomerMapRow = CustomerMapDs.Tables(0).NewRow

            ' gstrCustomer still holds the source name here, because it is overwritten with the
            ' chosen name only after the mapping is saved.
            CustomerMapRow("CustomerSource") = gstrCustomer
            CustomerMapRow("CustomerMYOB") = cmbCustomers.Text

            'add to table
            CustomerMapDs.Tables(0).Rows.Add(CustomerMapRow)

            CustomerMapDs.AcceptChanges()

            'add new map to file
            CustomerMapDs.WriteXml(CustomerMappingList)

        Else

            'create customer mapping table
            Dim CustomerMapTable As New DataTable("CustomerMap")

            'create columns
            CustomerMapTable.Columns.Add("CustomerSource")
            ' The table is named CustomerMap with these two columns, matching what the other
            ' branch expects to read back.
            CustomerMapTable.Columns.Add("CustomerMYOB")

            CustomerMapTable.AcceptChanges()

            Dim CustomerMapRow As DataRow

            CustomerMapRow = CustomerMapTable.NewRow

            'add arguments
            CustomerMapRow("CustomerSource") = gstrCustomer
            CustomerMapRow("CustomerMYOB") = cmbCustomers.Text

            'add row
            CustomerMapTable.Rows.Add(CustomerMapRow)

            CustomerMapTable.AcceptChanges()

            'write to file
            CustomerMapTable.WriteXml(CustomerMappingList)

        End If

        ''store customer code
        gstrCustomer = cmbCustomers.Text

        Dim objDt1 As New DataTable
        ' Both sides are uppercased and the input trimmed and apostrophes doubled, so "ab'c " is
        ' sent as 'AB''C'.
        Dim strQuery As String = "SELECT UPPER(NAME) as CustomerName, B.StreetLine1, B.StreetLine2, B.StreetLine3, B.StreetLine4, B.Phone1, B.City, B.State, B.PostCode, B.Country FROM Customers A INNER JOIN Address B ON A.CardRecordID = B.CardRecordID WHERE UPPER(NAME) = '" & UCase(cmbCustomers.Text).Trim.Replace("'", "''") & "'"


        objDt1 = Myob.GetMyobInstance(gMyobType).GetDataTableByQuery(strQuery)
        ' With no match the address globals are cleared; with several matches only the
        ' first row is used.
        If objDt1.Rows.Count > 0 Then
            gstrAddr1 = objDt1.Rows(0).Item("StreetLine1").ToString
            ' Lines two to four are joined with single spaces, so empty parts leave spaces, e.g.
            ' "Unit 3","","" gives "Unit 3  ".
            gstrAddr2 = objDt1.Rows(0).Item("StreetLine2").ToString & " " & objDt1.Rows(0).Item("StreetLine3").ToString & " " & objDt1.Rows(0).Item("StreetLine4").ToString
            gstrPhone = objDt1.Rows(0).Item("Phone1").ToString
            gstrCity = objDt1.Rows(0).Item("City").ToString
            gstrState = objDt1.Rows(0).Item("State").ToString
            gstrPostCode = objDt1.Rows(0).Item("PostCode").ToString
            gstrCountry = objDt1.Rows(0).Item("Country").ToString
        Else
            gstrAddr1 = ""
            gstrAddr2 = ""
            gstrPhone = ""
            gstrCity = ""
            gstrState = ""
            gstrPostCode = ""
            gstrCountry = ""
        End If
        ' Set even when no address row was found.
        custValid = True
        Me.Close()

    End Sub

    Private Sub frmCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Reads indices 0 to gintMax-1, so gintMax must be non-negative and within the array's
        ' length.
        Dim k As Integer = 0

        cmbCustomers.Items.Clear()
        While Not k = gintMax
            cmbCustomers.Items.Add(garrNames(k))
            k = k + 1
        End While

    End Sub
End Class
