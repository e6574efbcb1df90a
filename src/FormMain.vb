''' <summary>
''' Main window that hosts every other form as an MDI child and gates the two tool windows behind
''' license and configuration checks. On load it initialises regHandler, then either hides the menu
''' and shows only the path setup form, or runs the configuration path check and loads the
''' configuration. Every menu item opens its form through OpenForm. The two tool handlers run the
''' same sequence: a license check (only when RequireLicense is set), then a check that both of the
''' tool's files exist, sending the user to that tool's configuration form when either is missing.
''' </summary>
Public Class FormMain

    Private Sub AutoTaskToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoTaskToolStripMenuItem1.Click
        Call OpenForm(FormConfigAutotask)
    End Sub

    Private Sub ITQuoteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ITQuoteToolStripMenuItem.Click
        Call OpenForm(FormConfigITQuoter)
    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs while the main window is closing; nothing in this handler cancels the close, so the
        ' connection is always released on exit.
        CloseMyobConnection()
    End Sub

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs first so regHandler is ready before any menu handler calls GetLicenseInfo.
        regHandler.Initialize()
        MainStatus.Text = ""
        ' The app counts as unconfigured only when all three folders (current, previous and old
        ' locations) are missing; if any one exists, loading is attempted.
        If Not System.IO.Directory.Exists(strAppDir) And Not System.IO.Directory.Exists(strConfigFolderPrev) And Not System.IO.Directory.Exists(strConfigFolderOld) Then
            ' With the menu hidden, the path form is the only thing the user can reach, so no tool
            ' opens before a path is set.
            Me.MenuStrip1.Visible = False
            OpenForm(FormConfigPath)
        Else
            Me.MenuStrip1.Visible = True
            Try
                ' CheckForNewConfigPath runs before LoadConfiguration; an exception from either is
                ' shown as a warning and the window stays usable with the menu visible.
                CheckForNewConfigPath()
                LoadConfiguration()
            Catch ex As Exception
                MsgBox("Configuration could not be loaded." & Environment.NewLine & ex.Message, MsgBoxStyle.Exclamation, "Configuration")

            End Try
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Call OpenForm(frmAbout)
    End Sub

    ''' <summary>
    ''' Every menu item goes through this method: it clears the status text, makes frm a child of
    ''' this window and shows it centred. Default form instances are passed as they are, while the
    ''' register item builds a new frmEnable on each click.
    ''' </summary>
    Private Sub OpenForm(ByVal frm As Form)
        Me.MainStatus.Text = ""
        frm.MdiParent = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ControlBox = True
        frm.Show()
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Call OpenForm(New frmEnable(LicenseType.AutoTask, False, False))
    End Sub

    Private Sub AutoTaskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoTaskToolStripMenuItem.Click

        ' The license is fetched even when RequireLicense is off, but it is only read inside the
        ' If.
        Dim al As LicenseInfo = regHandler.GetLicenseInfo(LicenseType.AutoTask)
        If RequireLicense Then
            If al Is Nothing Then
                Dim rlt As DialogResult = MsgBox("You do not have a valid license for garroTia AutoTask" & Environment.NewLine & _
                                 "To activate a new license, click [YES]. To start a trial, click [NO]", _
                                 MsgBoxStyle.YesNoCancel, "License not found")
                ' Cancel aborts. Yes and No both open frmEnable, and its second argument is True
                ' only for No, the trial choice.
                If rlt = DialogResult.Cancel Then Exit Sub
                Dim lic As New frmEnable(LicenseType.AutoTask, If(rlt = DialogResult.No, True, False), True)
                ' Shown directly rather than through OpenForm, so it is not a child of this
                ' window; the handler then exits without opening the tool, so the user must pick
                ' the menu item again.
                lic.Show()
                Exit Sub
            Else
                ' Built before the expiry test; the word "trial " is inserted only for trial
                ' licenses, e.g. "Your trial license has been expired...".
                Dim message = String.Format("Your {0}license has been expired. Please purchase a new license at http://www.licensing.example", _
                            IIf(al.IsTrial, "trial ", ""))
                If al.IsExpired Then
                    MsgBox(message, MsgBoxStyle.OkOnly, "License Expired")
                    Exit Sub
                Else

                    Dim remainingDays = al.RemainingDays
                    ' Warnings appear only below 5 days: 5 shows nothing, 3 shows "3 day(s)" and 0
                    ' or less shows the "ends today" text. After any of these warnings the tool
                    ' still opens.
                    If remainingDays < 5 Then
                        If al.IsTrial Then
                            If remainingDays <= 0 Then
                                MsgBox("Your free trial ends today. Please purchase a new license.", _
                                       MsgBoxStyle.OkOnly, "Trial")
                            Else
                                MsgBox("You have " & remainingDays & " day(s) remaining in your free trial period. Please register before the trial period ends", _
                                      MsgBoxStyle.OkOnly, "Trial")
                            End If
                        Else
                            If remainingDays <= 0 Then
                                MsgBox("Your license ends today. Please purchase a new license.", _
                                       MsgBoxStyle.OkOnly, "garroTia AutoTask")
                            Else
                                MsgBox("Your garroTia AutoTask license will be expired in " & remainingDays & " day(s)", _
                                       MsgBoxStyle.OkOnly, "garroTia AutoTask")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Both the config file and the codes file are required; if either is missing the user is
        ' sent to the configuration form instead of the tool.
        If Not My.Computer.FileSystem.FileExists(gstrConfigFileName) _
        Or Not My.Computer.FileSystem.FileExists(gstrCodesFileName) Then
            MsgBox("Configuration not defined. Please define it now!", MsgBoxStyle.Information, "Autotask")
            OpenForm(FormConfigAutotask)
        Else
            ' Configuration is reloaded before gstrAutoTaskDataSource is read; only the exact
            ' value "xml" opens FormAutotask, and any other value, including an empty one, opens
            ' FormAutotaskApi.
            Call LoadConfiguration()
            If gstrAutoTaskDataSource = "xml" Then
                OpenForm(FormAutotask)
            Else
                OpenForm(FormAutotaskApi)
            End If

        End If
    End Sub

    Private Sub ITQuoterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ITQuoterToolStripMenuItem.Click
        ' Same license sequence as the other tool, keyed on the ITQuoter license type and with its
        ' own message titles.
        Dim al As LicenseInfo = regHandler.GetLicenseInfo(LicenseType.ITQuoter)
        If RequireLicense Then
            If al Is Nothing Then
                Dim rlt As DialogResult = MsgBox("You do not have a valid license for garroTia ITQuoter" & Environment.NewLine & _
                                 "To activate a new license, click [YES]. To start a trial, click [NO]", _
                                 MsgBoxStyle.YesNoCancel, "License not found")
                If rlt = DialogResult.Cancel Then Exit Sub
                ' Same mapping as the other tool: No starts a trial, Yes activates, Cancel has
                ' already exited.
                Dim lic As New frmEnable(LicenseType.ITQuoter, IIf(rlt = DialogResult.No, True, False), True)
                lic.Show()
                Exit Sub
            Else
                Dim message = String.Format("Your {0}license has been expired. Please purchase a new license at http://www.licensing.example", _
                            IIf(al.IsTrial, "trial ", ""))
                If al.IsExpired Then
                    MsgBox(message, MsgBoxStyle.OkOnly, "License Expired")
                    Exit Sub
                Else

                    Dim remainingDays = al.RemainingDays
                    ' Same thresholds: below 5 days a trial or expiry warning is shown, and the
                    ' tool still opens afterwards.
                    If remainingDays < 5 Then
                        If al.IsTrial Then
                            If remainingDays <= 0 Then
                                MsgBox("Your free trial ends today. Please purchase a new license.", _
                                       MsgBoxStyle.OkOnly, "Trial")
                            Else
                                MsgBox("You have " & remainingDays & " day(s) remaining in your free trial period. Please register before the trial period ends", _
                                      MsgBoxStyle.OkOnly, "Trial")
                            End If
                        Else
                            If remainingDays <= 0 Then
                                MsgBox("Your license ends today. Please purchase a new license.", _
                                       MsgBoxStyle.OkOnly, "garroTia ITQuoter")
                            Else
                                MsgBox("Your garroTia ITQuoter license will be expired in " & remainingDays & " day(s)", _
                                       MsgBoxStyle.OkOnly, "garroTia ITQuoter")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Unlike the other tool, nothing is reloaded here; once both files exist FormITQuoter
        ' opens directly.
        If Not My.Computer.FileSystem.FileExists(ITConfigFileName) _
        Or Not My.Computer.FileSystem.FileExists(ITAllocationFileName) Then

            MsgBox("Configuration not defined. Please define it now!", MsgBoxStyle.Information, "IT Quoter")
            OpenForm(FormConfigITQuoter)
        Else
            OpenForm(FormITQuoter)
        End If

    End Sub

    Private Sub AutotaskToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutotaskToolStripMenuItem2.Click
        Call OpenForm(FormAutotaskReport)
    End Sub

    Private Sub ITQuoterToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ITQuoterToolStripMenuItem1.Click
        OpenForm(FormITQuoterReport)
    End Sub

    Private Sub PathConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathConfigurationToolStripMenuItem.Click
        OpenForm(FormConfigPath)
    End Sub

    Private Sub MYOBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MYOBToolStripMenuItem.Click
        OpenForm(FormConfigMyob)
    End Sub
End Class
