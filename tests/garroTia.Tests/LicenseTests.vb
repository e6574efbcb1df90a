Public Class LicenseTests

    <Fact>
    Public Sub AutotaskMenuWithoutLicenceShowsThePromptAndCancelOpensNothing()
        Ui.Run(Sub()
                   UseTempConfigFolder()
                   regHandler.Initialize()
                   Dim main = Global.garroTia.My.MyProject.Forms.FormMain
                   main.Show()
                   Answers.Enqueue(DialogResult.Cancel)
                   Click(main, "AutoTaskToolStripMenuItem")
                   Assert.Single(Messages)
                   Assert.StartsWith("You do not have a valid license for garroTia AutoTask", Messages(0))
                   Assert.Empty(main.MdiChildren)
               End Sub)
    End Sub
End Class
