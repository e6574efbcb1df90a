' Moves the configuration folder: the form shows the current one, lets the user pick another by
' dialog, and on save checks it, optionally copies the config files, stores the path and reloads
' configuration.
Imports System.IO

Public Class FormConfigPath

    Private Sub btnBrowse_Click(sender As System.Object, e As System.EventArgs) Handles btnBrowse.Click
        Dim folderDialog As New FolderBrowserDialog
        Dim result As DialogResult = folderDialog.ShowDialog()

        If result = DialogResult.OK Then
            txtFolder.Text = folderDialog.SelectedPath
        End If
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Both sides are trimmed and upper-cased, so " C:\Cfg" and "c:\cfg" count as the same
        ' folder and are refused.
        If txtFolder.Text.Trim.ToUpper = txtCurrentPath.Text.Trim.ToUpper Then
            MsgBox("Cannot use new path as the same as current path. Please browse for a different path", MsgBoxStyle.Information, "garroTia")
        Else
            If Directory.Exists(txtFolder.Text.Trim) = True Then
                ' Without the tick, only the stored path changes and no files are copied.
                If chkOverWrite.Checked = True Then
                    CopyAndOverwriteConfigFiles(txtCurrentPath.Text, txtFolder.Text.Trim)
                End If

                ' The path is stored and the main menu shown before LoadConfiguration runs.
                SavePath(txtFolder.Text.Trim)
                FormMain.MenuStrip1.Visible = True
                LoadConfiguration()

                Me.Close()
            Else
                MsgBox("Cannot use new path that does not exists. Please fill-in the correct path", MsgBoxStyle.Information, "garroTia")
            End If

        End If

    End Sub


    Private Sub FormConfigPath_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' This shown value is what the new path is compared against on save.
        txtCurrentPath.Text = strConfigFolder
    End Sub

    Private Sub FormConfigPath_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormMain.MainStatus.Text = ""
    End Sub
End Class
