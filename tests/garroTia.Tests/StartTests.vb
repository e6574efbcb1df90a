Public Class StartTests

    <Fact>
    Public Sub FormMainOpensWithItsMenusOnAnEmptyConfigFolder()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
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
                   gstrAutoTaskApiImportDuration = "Last Week"
                   gblnShowContact = True
                   gstrInvoiceNbTag = "INV"
                   XML_Write()
                   gstrAutoTaskDataSource = "xml"
                   gstrAutoTaskApiUserName = ""
                   gstrAutoTaskApiImportDuration = ""
                   gblnShowContact = False
                   gstrInvoiceNbTag = ""
                   LoadConfiguration()
                   Assert.Equal("api", gstrAutoTaskDataSource)
                   Assert.Equal("user@example.com", gstrAutoTaskApiUserName)
                   Assert.Equal("Last Week", gstrAutoTaskApiImportDuration)
                   Assert.True(gblnShowContact)
                   Assert.Equal("INV", gstrInvoiceNbTag)
               End Sub)
    End Sub
End Class
