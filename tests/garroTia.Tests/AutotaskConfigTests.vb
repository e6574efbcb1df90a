''' <summary>Configuration > Autotask: mapping rows with the MYOB code picker, options, Save.</summary>
Public Class AutotaskConfigTests

    <Fact>
    Public Sub MappingAndOptionsSavedThroughTheFormAreReadBack()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   AutotaskKit.SaveMyobSettings()
                   Dim f = OpenConfig()
                   AddRow(f, "Remote Support", "Allocation Code Name", "Service", "41000")
                   AddRow(f, "Hardware", "Role Name", "Item", "HW-100")
                   ' Clicking column 6 of the Hardware row makes it the default, which is read
                   ' back below as gstrDefault HW-100 and gstrLayoutType Item.
                   f.dgAllocation.CurrentCell = f.dgAllocation(6, 1)
                   Click(f, "dgAllocation")
                   f.rbXmlDataFile.Checked = True
                   f.ckbUseContact.Checked = True
                   f.cboMapTo.Text = "Journal Memo"
                   f.cbxInvoiceNbTag.SelectedItem = "Invoice Number"
                   Click(f, "btnSave")
                   Assert.Equal({"Autotask Configuration saved succcessfully"}, Messages)
                   Assert.True(f.IsDisposed)
                   ' The globals are cleared so that the values checked after LoadConfiguration
                   ' can only come from what Save wrote.
                   ghstItems.Clear()
                   gstrDefault = ""
                   gblnShowContact = False
                   gstrMapTo = ""
                   gstrInvoiceNbTag = ""
                   gstrAutoTaskDataSource = ""
                   LoadConfiguration()
                   Dim service = DirectCast(ghstItems("Remote Support"), MyobLayoutAndCode)
                   Assert.Equal({"Allocation Code Name", "Service", "41000", "To Be Printed"}, {service.strWorkType, service.strLayout, service.strCode, service.strDelStat})
                   Assert.Equal({"HW-100", "Item"}, {gstrDefault, gstrLayoutType})
                   ' The XML data file option is stored as xml, and the Invoice Number tag as
                   ' invoice_number.
                   Assert.Equal({"xml", "Journal Memo", "invoice_number"}, {gstrAutoTaskDataSource, gstrMapTo, gstrInvoiceNbTag})
                   Assert.True(gblnShowContact)
                   ' Reopening the form shows the saved code in the MYOB Code column of the second
                   ' row.
                   Assert.Equal("HW-100", OpenConfig().dgAllocation(4, 1).Value)
                   Global.garroTia.My.MyProject.Forms.FormConfigAutotask.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub RowWithoutMyobCodeIsRefused()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   UseOdbcMyob()
                   AutotaskKit.SaveMyobSettings()
                   Dim codes = "Hardware,Role Name,Item,To Be Printed,HW-100,False,Z,True" & vbCrLf
                   File.WriteAllText(gstrCodesFileName, codes)
                   Dim f = OpenConfig()
                   ' The picker is cancelled, which keeps the row's (empty) code.
                   AddRow(f, "Remote Support", "Allocation Code Name", "Service", Nothing)
                   Click(f, "btnSaveOnly")
                   Assert.Equal({"Please provide a MYOB Code!"}, Messages)
                   ' Nothing is written while a row has no code, so the configuration file does
                   ' not exist yet.
                   Assert.False(File.Exists(gstrConfigFileName))
                   ' A saved row whose code is cleared is refused too, and the saved codes stay.
                   f.dgAllocation(4, 0).Value = ""
                   Click(f, "btnSaveOnly")
                   ' The codes file still holds the row written at the start of the test,
                   ' unchanged.
                   Assert.Equal(codes, File.ReadAllText(gstrCodesFileName))
                   f.Close()
               End Sub)
    End Sub

    Private Function OpenConfig() As FormConfigAutotask
        Dim main = Global.garroTia.My.MyProject.Forms.FormMain
        main.Show()
        Click(main, "AutoTaskToolStripMenuItem1")
        Return Global.garroTia.My.MyProject.Forms.FormConfigAutotask
    End Function

    ''' <summary>Adds a mapping row and clicks its MYOB Code cell; the picker chooses the code (Nothing: Cancel).</summary>
    Private Sub AddRow(f As FormConfigAutotask, code As String, workType As String, layout As String, myobCode As String)
        Dim r = f.dgAllocation.Rows.Add(code, workType, layout, "To Be Printed")
        ' Declared first so the lambda can remove itself from FormHandlers after its one use; by
        ' returning False for any other form it leaves that form to other handlers.
        Dim handler As Func(Of Form, Boolean) = Nothing
        handler = Function(dlg As Form) As Boolean
                             If TypeOf dlg IsNot FormMyobCodeSelect Then Return False
                             FormHandlers.Remove(handler)
                             Dim grid = CType(Field(dlg, "grdCodes"), DataGridView)
                             If myobCode Is Nothing Then
                                 Click(dlg, "btnCancel")
                             Else
                                 ' First throws if no row of the picker has that code in its first
                                 ' cell.
                                 grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(row) CStr(row.Cells(0).Value) = myobCode).Cells(0)
                                 Click(dlg, "btnOK")
                             End If
                             Return True
                         End Function
        FormHandlers.Add(handler)
        f.dgAllocation.CurrentCell = f.dgAllocation(4, r)
        Click(f, "dgAllocation")
        ' Once the picker closes, the MYOB Code cell holds the chosen code, or stays empty after
        ' Cancel.
        Assert.Equal(If(myobCode, ""), CStr(f.dgAllocation(4, r).Value))
    End Sub
End Class
