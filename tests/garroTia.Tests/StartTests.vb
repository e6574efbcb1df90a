''' <summary>
''' Checks start-up and the Autotask settings round trip on a fresh temp config folder. One test
''' shows FormMain and reads its top-level menu captions. The other sets the Autotask globals,
''' writes them with XML_Write next to a two-line codes CSV, blanks the globals, and calls
''' LoadConfiguration to read them back.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FormMainOpensWithItsMenusOnAnEmptyConfigFolder()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
                   ' The ampersands that mark access keys are removed before the captions are
                   ' compared.
                   Dim menus = main.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text.Replace("&", "")).ToList()
                   Assert.True(main.MenuStrip1.Visible)
                   Assert.Equal({"File", "Configuration", "Reports", "Help"}, menus)
               End Sub)
    End Sub

    <Fact>
    Public Sub AutotaskSettingsWrittenAreLoadedBack()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   gstrAutoTaskDataSource = "api"
                   gstrAutoTaskApiUserName = "user@example.com"
                   gstrAutoTaskApiPassword = "pässwörd"
                   gstrAutoTaskApiImportDuration = "Last Week"
                   gblnShowContact = True
                   gstrInvoiceNbTag = "INV"
                   XML_Write()
                   ' A line with fewer fields after the default line is not the default.
                   File.WriteAllLines(gstrCodesFileName, {"Hardware,Role Name,Item,To Be Printed,HW-100,False,Z,True", "Remote Support,Allocation Code Name,Service"})
                   gstrAutoTaskDataSource = "xml"
                   gstrAutoTaskApiUserName = ""
                   gstrAutoTaskApiPassword = ""
                   gstrAutoTaskApiImportDuration = ""
                   gblnShowContact = False
                   gstrInvoiceNbTag = ""
                   LoadConfiguration()
                   Assert.Equal("api", gstrAutoTaskDataSource)
                   Assert.Equal("user@example.com", gstrAutoTaskApiUserName)
                   Assert.Equal("pässwörd", gstrAutoTaskApiPassword)
                   Assert.Equal("Last Week", gstrAutoTaskApiImportDuration)
                   Assert.True(gblnShowContact)
                   Assert.Equal("INV", gstrInvoiceNbTag)
                   ' The first CSV line ends in "True", so it sets the default code and layout,
                   ' HW-100 and Item.
                   Assert.Equal({"HW-100", "Item"}, {gstrDefault, gstrLayoutType})
                   Assert.False(DirectCast(ghstItems("Remote Support"), MyobLayoutAndCode).isDefault)
               End Sub)
    End Sub
End Class
