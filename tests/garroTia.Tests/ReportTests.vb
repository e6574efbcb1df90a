Imports System.Reflection

''' <summary>Reports > Autotask over the report rows an import wrote.</summary>
Public Class ReportTests

    <Fact>
    Public Sub AutotaskReportShowsExportsAndDeletesAnImport()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   ' The mapping is written first so the import can place both lines. Close shuts
                   ' the form that Import returns.
                   AutotaskKit.WriteMapping()
                   AutotaskKit.Import(AutotaskKit.Export("Acme Pty Ltd", "INV9", AutotaskKit.Line("Remote Support", "", "1.5", "", "150"),
                                                         AutotaskKit.Line("Engineer", "Engineer", "2", "", "240"))).Close()
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
                   ' This is the Reports > Autotask entry.
                   Click(main, "AutotaskToolStripMenuItem2")
                   Dim f = Global.garroTia.My.MyProject.Forms.FormAutotaskReport
                   Dim list = CType(Field(f, "grdReportList"), DataGridView)
                   Dim details = CType(Field(f, "grdDetails"), DataGridView)
                   ' One import gives one saved report, whose name contains "EXPORT - ".
                   Assert.Equal(1, list.Rows.Count)
                   Assert.Contains("EXPORT - ", CStr(list.Rows(0).Cells(1).Value))
                   f.cbxLayoutType.Text = "Service"
                   Click(f, "btnShow")
                   ' With the Service layout, the details show one row for each imported line.
                   Assert.Equal(2, details.Rows.Count)

                   Dim csv = Path.Combine(strAppDir, "report.csv")
                   ' The save dialog's answer must be registered before the click that opens it.
                   AnswerFileDialog(csv)
                   Click(f, "cmdExportCSV")
                   Dim lines = File.ReadAllLines(csv)
                   Assert.Contains("EXPORT - ", lines(0))
                   Assert.Equal(5, lines.Length)
                   Assert.Equal(lines(2).Split(","c).Length, lines(3).Split(","c).Length)
                   Assert.Contains(",Acme Pty Ltd,", lines(3))
                   Assert.Contains(",240,", lines(4))

                   Dim pdf = Path.Combine(strAppDir, "report.pdf")
                   AnswerFileDialog(pdf)
                   Click(f, "cmdExportPDF")
                   ' A PDF file starts with the "%PDF" header, and the file must also parse with
                   ' at least one page.
                   Assert.Equal("%PDF", File.ReadAllText(pdf).Substring(0, 4))
                   Assert.True(New iTextSharp.text.pdf.PdfReader(pdf).NumberOfPages >= 1)

                   ' The Delete button column of the report list, clicked and confirmed.
                   Answers.Enqueue(DialogResult.Yes)
                   ' CellClick is raised directly for column 0, row 0, which is the delete button
                   ' column, and the confirmation is answered Yes.
                   GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {New DataGridViewCellEventArgs(0, 0)})
                   Assert.StartsWith("Are you sure you want to delete the report ", Messages.Last())
                   Assert.Equal(0, list.Rows.Count)
                   ' Deleting removes the report from the stored report names, not only from the
                   ' grid.
                   Assert.Equal(0, GetReportNames("Autotask").Rows.Count)
                   f.Close()
               End Sub)
    End Sub
End Class
