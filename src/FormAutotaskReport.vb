' Windows form that lists the saved reports for ReportPrefix, shows the selected report's details
' in the layout chosen in cbxLayoutType, and exports those details to CSV or PDF. Control runs
' through btnRefresh_Click, which rebuilds the report list and then calls btnShow_Click, so the
' details grid always follows the list. Both exports read the report name from column 1 of the
' list's current row. They skip detail column 0, the same column btnShow_Click hides.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Text

Public Class FormAutotaskReport

    ''' <summary>The report files read here are named ReportPrefix &amp; layout, e.g. AutotaskItem.xml.</summary>
    Protected ReportPrefix As String = "Autotask"

    ''' <summary>
    ''' Refresh already runs btnShow_Click with whatever layout the combo holds. Setting the layout
    ''' to Item and showing again ensures the first view uses that layout.
    ''' </summary>
    Private Sub FormAutotaskReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call btnRefresh_Click(sender, e)

        cbxLayoutType.Text = "Item"
        Call btnShow_Click(sender, e)
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Clearing first means an empty list or an unmatched layout leaves the grid empty rather
        ' than showing the previous report's rows.
        grdDetails.DataSource = Nothing
        If grdReportList.Rows.Count <= 0 Then Exit Sub

        Dim i As Integer
        ' Layout text is compared in upper case, so its casing does not matter. Any text outside
        ' these five cases assigns nothing. The report name from column 1 is also upper-cased
        ' before it is passed on.
        Select Case cbxLayoutType.Text.ToUpper
            Case "TIME BILLING"
                grdDetails.DataSource = GetTimeBillingDT(ReportPrefix, grdReportList.CurrentRow.Cells(1).Value.ToString.ToUpper)
            Case "SERVICE"
                grdDetails.DataSource = GetServiceDT(ReportPrefix, grdReportList.CurrentRow.Cells(1).Value.ToString.ToUpper)
            Case "ITEM"
                grdDetails.DataSource = GetItemDT(ReportPrefix, grdReportList.CurrentRow.Cells(1).Value.ToString.ToUpper)
            Case "PROFESSIONAL"
                grdDetails.DataSource = GetProfessionalDT(ReportPrefix, grdReportList.CurrentRow.Cells(1).Value.ToString.ToUpper)
            Case "MISCELLANEOUS"
                grdDetails.DataSource = GetMiscellaneousDT(ReportPrefix, grdReportList.CurrentRow.Cells(1).Value.ToString.ToUpper)
        End Select
        ' Column 0 is hidden here, and both export loops start at index 1, so that column never
        ' reaches a file.
        If grdDetails.Rows.Count > 0 Then
            grdDetails.Columns(0).Visible = False
            For i = 0 To grdDetails.Columns.Count - 1
                grdDetails.Columns(i).HeaderText = PutSpaces(grdDetails.Columns(i).HeaderText)
            Next
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        grdReportList.DataSource = Nothing
        ' Passing ReportPrefix limits the list to reports of this form's prefix.
        grdReportList.DataSource = GetReportNames(ReportPrefix)
        If grdReportList.Rows.Count > 0 Then
            grdReportList.Rows(0).Selected = True

            Dim i As Integer
            For i = 0 To grdReportList.Columns.Count - 1
                grdReportList.Columns(i).HeaderText = PutSpaces(grdReportList.Columns(i).HeaderText)
            Next
        End If
        ' Reloads the details so they match the rebuilt list.
        Call btnShow_Click(sender, e)
    End Sub

    Private Sub cbxLayoutType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxLayoutType.SelectedIndexChanged
        Call btnShow_Click(sender, e)
    End Sub

    Private Sub grdReportList_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdReportList.CellClick
        ' Column 0 of the list acts as the delete button. Header clicks arrive with RowIndex -1
        ' and are ignored.
        If e.ColumnIndex <> 0 OrElse e.RowIndex < 0 Then Exit Sub
        If MsgBox("Are you sure you want to delete the report " & grdReportList.Rows(e.RowIndex).Cells(1).Value.ToString & "?", MsgBoxStyle.YesNo, ReportPrefix) = MsgBoxResult.Yes Then
            DeleteAutotaskRptByRName(grdReportList.Rows(e.RowIndex).Cells(1).Value.ToString, ReportPrefix)
            ' Rebuilds the list after the delete, and through it the details.
            Call btnRefresh_Click(sender, e)
        End If
    End Sub

    Private Sub cmdExportCSV_Click(sender As Object, e As EventArgs) Handles cmdExportCSV.Click
        If grdDetails.Rows.Count <= 0 Or grdReportList.Rows.Count <= 0 Then
            MsgBox("Cannot export to CSV, there should be a report selected and details to import", vbOKOnly, ReportPrefix)
            Exit Sub
        End If

        SaveFileDialog.Filter = "CSV Files|*.csv"

        If SaveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveFileDialog.FileName.Trim = "" Then Exit Sub

        Dim strCSVLine As New StringBuilder

        strCSVLine.Append("Report Name:" & grdReportList.Rows(grdReportList.CurrentRow.Index).Cells(1).Value.ToString.Trim)
        strCSVLine.Append(Environment.NewLine)
        strCSVLine.Append(Environment.NewLine)

        Dim i As Integer
        Dim j As Integer

        For i = 1 To grdDetails.Columns.Count - 1
            strCSVLine.Append(PutSpaces(grdDetails.Columns(i).Name.Replace(",", "")) & ",")
        Next
        strCSVLine.Remove(strCSVLine.Length - 1, 1)

        strCSVLine.Append(Environment.NewLine)

        For i = 0 To grdDetails.Rows().Count - 1
            For j = 1 To grdDetails.Columns.Count - 1
                ' Commas are removed from each value so it cannot split into extra fields; for
                ' example, 1,250 becomes 1250.
                strCSVLine.Append(grdDetails.Rows(i).Cells(j).Value.ToString.Replace(",", "") & ",")
            Next
            strCSVLine.Remove(strCSVLine.Length - 1, 1)
            strCSVLine.Append(Environment.NewLine)
        Next
        File.WriteAllText(SaveFileDialog.FileName, strCSVLine.ToString)
    End Sub

    Private Sub cmdExportPDF_Click(sender As Object, e As EventArgs) Handles cmdExportPDF.Click
        If grdDetails.Rows.Count <= 0 Or grdReportList.Rows.Count <= 0 Then
            MsgBox("Cannot export PDF, there should be a report selected and details to import", vbOKOnly, ReportPrefix)
            Exit Sub
        End If

        SaveFileDialog.Filter = "PDF Files|*.pdf"

        If SaveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        If SaveFileDialog.FileName.Trim = "" Then Exit Sub

        ' A0 page with zero margins, so the wide table gets the whole page.
        Dim newDoc As Document = New Document(PageSize.A0, 0, 0, 0, 0)
        Dim writer As PdfWriter = PdfWriter.GetInstance(newDoc, New FileStream(SaveFileDialog.FileName, FileMode.Create))
        newDoc.Open()

        ' The style argument is an iTextSharp bit mask. Here 7 is bold, italic and underline for
        ' the title, 1 is bold for the headers, and 0 is normal for the data.
        Dim lFontTitle As iTextSharp.text.Font = New iTextSharp.text.Font(iTextSharp.text.Font.TIMES_ROMAN, 8, 7, BaseColor.BLACK)
        Dim lFontHead As iTextSharp.text.Font = New iTextSharp.text.Font(iTextSharp.text.Font.TIMES_ROMAN, 8, 1, BaseColor.BLACK)
        Dim lFontData As iTextSharp.text.Font = New iTextSharp.text.Font(iTextSharp.text.Font.TIMES_ROMAN, 8, 0, BaseColor.BLACK)

        Dim P As New iTextSharp.text.Phrase(New iTextSharp.text.Chunk("Report Name: " & grdReportList.Rows(grdReportList.CurrentRow.Index).Cells(1).Value.ToString, lFontTitle))
        newDoc.Add(P)

        ' One table column for each detail column except the hidden first one.
        Dim aTable As PdfPTable = New PdfPTable(grdDetails.Columns.Count - 1)
        Dim Width As Single = PageSize.A0.Width * 2
        aTable.TotalWidth = Width
        aTable.LockedWidth = False
        Dim aCol(0 To grdDetails.Columns.Count - 2) As Single
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        For i = 0 To grdDetails.Columns.Count - 2
            aCol(i) = 4
        Next
        aTable.SetTotalWidth(aCol)
        aTable.HorizontalAlignment = Element.ALIGN_CENTER
        aTable.SpacingBefore = 0

        Dim cell As PdfPCell = Nothing

        ' PdfPTable fills cells left to right and wraps after its column count. The first cells
        ' added therefore form the header row, and each grid row then fills exactly one table row.
        For j = 1 To grdDetails.Columns.Count - 1
            cell = New PdfPCell(New Phrase(New Chunk(PutSpaces(grdDetails.Columns(j).Name.Trim), lFontHead)))
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            aTable.AddCell(cell)
        Next

        For j = 0 To grdDetails.Rows.Count - 1
            For k = 1 To grdDetails.Columns.Count - 1
                cell = New PdfPCell(New Phrase(grdDetails.Rows(j).Cells(k).Value.ToString, lFontData))
                cell.HorizontalAlignment = Element.ALIGN_CENTER
                aTable.AddCell(cell)
            Next
        Next

        newDoc.Add(aTable)

        newDoc.Close()
    End Sub

    Private Sub FormAutotaskReport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the main form's status text when this form closes.
        FormMain.MainStatus.Text = ""
    End Sub
End Class
