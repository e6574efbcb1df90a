''' <summary>
''' These tests drive Configuration &gt; Configuration Path and the start-up move of settings files,
''' then check where strAppDir and the configured file names point. UsePath opens the screen from
''' FormMain on a fresh temp config folder. It asks the caller's function for the new folder, which
''' may also prepare files in the current one, then clicks Use New Path and passes the current
''' folder and the form to a check. Its Finally closes every MDI child and puts
''' ConfigurationPath.txt back, or deletes it if none existed. The migration test saves
''' strConfigFolderPrev and strConfigFolderOld and restores them in its own Finally.
''' </summary>
Public Class ConfigPathTests

    ''' <summary>
    ''' Opens Configuration > Configuration Path on a fresh config folder, enters a folder and
    ''' clicks Use New Path. SavePath writes ConfigurationPath.txt beside the running program (the
    ''' test runner's folder here); it is put back as it was afterwards.
    ''' </summary>
    Private Shared Sub UsePath(folder As Func(Of String, String), copy As Boolean, check As Action(Of String, FormConfigPath))
        Dim marker = Path.Combine(Application.StartupPath, "ConfigurationPath.txt")
        ' A Nothing here means the marker did not exist, so Finally deletes it rather than
        ' rewriting it.
        Dim before = If(File.Exists(marker), File.ReadAllText(marker), Nothing)
        Dim main = Global.garroTia.My.MyProject.Forms.FormMain
        Try
            Dim current = UseTempConfigFolder()
            main.Show()
            Click(main, "PathConfigurationToolStripMenuItem")
            Dim form = main.MdiChildren.OfType(Of FormConfigPath).Single()
            ' The folder function runs before Save, so it can write the files the copy is expected
            ' to carry.
            form.txtFolder.Text = folder(current)
            form.chkOverWrite.Checked = copy
            Click(form, "cmdSave")
            check(current, form)
        Finally
            ' The screens are closed even when a check fails, so the next test does not find them
            ' open.
            For Each f In main.MdiChildren
                f.Close()
            Next
            If before Is Nothing Then File.Delete(marker) Else File.WriteAllText(marker, before)
        End Try
    End Sub

    <Fact>
    Public Sub NewFolderWithCopyGetsTheFilesAndTheProgramUsesIt()
        ' A fresh GUID-named folder exists and differs from the current one, so neither refusal
        ' message applies.
        Dim target = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "garroTiaNew" & Guid.NewGuid().ToString("N"))).FullName
        Dim files = {"Hashtable.csv", "MYImportParameters.xml", "ITConfig.xml", "ITAllocation.xml", "ITAllocationPurchase.xml",
                     "Customer.xml", "Supplier.xml", "MyobSettings.xml"}
        Ui.Run(Sub()
                   UsePath(Function(current)
                               ' The user name is saved and then cleared in memory. Reading it
                               ' back after the move proves the settings were reloaded from the
                               ' copied files.
                               gstrAutoTaskApiUserName = "old@example.com"
                               XML_Write()
                               ' The first two names are skipped here; the codes file and
                               ' XML_Write produce them. Each other file holds its own name as
                               ' content.
                               For Each f In files.Skip(2)
                                   File.WriteAllText(Path.Combine(current, f), f)
                               Next
                               File.WriteAllText(gstrCodesFileName, "Service,100,4-1000")
                               gstrAutoTaskApiUserName = ""
                               Return target
                           End Function, True,
                           Sub(current, form)
                               Assert.Empty(Messages)
                               Assert.True(form.IsDisposed)
                               For Each f In files
                                   Assert.Equal(File.ReadAllText(Path.Combine(current, f)), File.ReadAllText(Path.Combine(target, f)))
                               Next
                               Assert.Equal(target, File.ReadAllText(Path.Combine(Application.StartupPath, "ConfigurationPath.txt")))
                               Assert.Equal("old@example.com", gstrAutoTaskApiUserName)
                               Assert.Equal(target, strAppDir)
                               For Each name In {gstrCodesFileName, gstrConfigFileName, ITConfigFileName, ITAllocationFileName,
                                                 ITAllocationPurchaseFileName, CustomerMappingList, SupplierMappingList, MyobSettingsFileName}
                                   Assert.Equal(target, Path.GetDirectoryName(name))
                               Next
                           End Sub)
               End Sub)
    End Sub

    <Theory>
    <InlineData(True, "Cannot use new path as the same as current path. Please browse for a different path")>
    <InlineData(False, "Cannot use new path that does not exists. Please fill-in the correct path")>
    Public Sub SameOrMissingFolderShowsTheFormsMessageAndKeepsThePath(same As Boolean, expected As String)
        Ui.Run(Sub()
                   ' The "missing" subfolder is never created, which gives the message for a
                   ' folder that does not exist.
                   UsePath(Function(current) If(same, current, Path.Combine(current, "missing")), True,
                           Sub(current, form)
                               Assert.Equal({expected}, Messages)
                               Assert.False(form.IsDisposed)
                               Assert.Equal(current, strAppDir)
                               Assert.Equal(current, Path.GetDirectoryName(gstrConfigFileName))
                           End Sub)
               End Sub)
    End Sub

    ''' <summary>
    ''' CheckForNewConfigPath, as FormMain runs it at start, moves the files of an earlier folder (the
    ''' program's own folder or the roaming one) into the config folder, over files of the same name.
    ''' From the program's folder only the .xml and .csv files move; an emptied folder is removed.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SettingsOfAnEarlierFolderMoveToTheConfigFolder(programFolder As Boolean)
        Dim prev = strConfigFolderPrev, old = strConfigFolderOld
        Try
            Dim current = UseTempConfigFolder()
            Dim earlier = Directory.CreateDirectory(current & "Earlier").FullName
            ' Exactly one of the two points at earlier; the other names a folder that does not
            ' exist. When programFolder is True, earlier plays the program's folder, so
            ' garroTia.exe stays and the folder survives. Otherwise earlier is emptied and
            ' removed.
            strConfigFolderPrev = If(programFolder, current & "None", earlier)
            strConfigFolderOld = If(programFolder, earlier, current & "None")
            For Each f In {"MYImportParameters.xml", "Hashtable.csv", "garroTia.exe"}
                File.WriteAllText(Path.Combine(earlier, f), "earlier")
            Next
            ' This file is overwritten with the earlier copy, as the assert on Hashtable.csv
            ' shows.
            File.WriteAllText(Path.Combine(current, "Hashtable.csv"), "current")
            CheckForNewConfigPath()
            Assert.Equal("earlier", File.ReadAllText(Path.Combine(current, "MYImportParameters.xml")))
            Assert.Equal("earlier", File.ReadAllText(Path.Combine(current, "Hashtable.csv")))
            Assert.Equal(programFolder, File.Exists(Path.Combine(earlier, "garroTia.exe")))
            Assert.Equal(programFolder, Directory.Exists(earlier))
        Finally
            strConfigFolderPrev = prev
            strConfigFolderOld = old
        End Try
    End Sub
End Class
