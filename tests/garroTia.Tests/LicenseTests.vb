''' <summary>
''' Drives the program's licence screens the way a user would. Each test runs its body on the shared
''' UI thread through Ui.Run. StartMain gives it a new empty config folder, a fresh read of the
''' licences through regHandler.Initialize, and the default FormMain. Message boxes are answered
''' from Answers while Click is still running, and their texts are collected in Messages. The
''' Finally blocks call CloseScreens so that FormMain stays open while every other form is closed
''' before the next test.
''' </summary>
Public Class LicenseTests

    ''' <summary>FormMain shown on a fresh config folder with the licences the machine holds.</summary>
    Private Shared Function StartMain() As FormMain
        ' UseTempConfigFolder also empties Messages, Answers and FormHandlers, which is what lets
        ' each test assert Messages.Single().
        UseTempConfigFolder()
        regHandler.Initialize()
        ' The My.Forms default instance is reused until it is disposed, so every test gets the
        ' same FormMain that CloseScreens leaves open.
        Dim main = Global.garroTia.My.MyProject.Forms.FormMain
        main.Show()
        Return main
    End Function

    ''' <summary>Closes every screen the test opened, so the next test starts from FormMain alone.</summary>
    Private Shared Sub CloseScreens(main As Form)
        ' ToList takes a snapshot first, because closing a form removes it from
        ' Application.OpenForms while the loop runs.
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot main).ToList()
            f.Close()
        Next
    End Sub

    <Theory>
    <InlineData("AutoTaskToolStripMenuItem", "AutoTask", DialogResult.Cancel)>
    <InlineData("AutoTaskToolStripMenuItem", "AutoTask", DialogResult.Yes)>
    <InlineData("AutoTaskToolStripMenuItem", "AutoTask", DialogResult.No)>
    <InlineData("ITQuoterToolStripMenuItem", "ITQuoter", DialogResult.Cancel)>
    <InlineData("ITQuoterToolStripMenuItem", "ITQuoter", DialogResult.Yes)>
    <InlineData("ITQuoterToolStripMenuItem", "ITQuoter", DialogResult.No)>
    Public Sub FileMenuWithoutLicencePromptsAndYesOrNoOpenRegistration(menu As String, product As String, answer As DialogResult)
        Ui.Run(Sub()
                   Dim main = StartMain()
                   Try
                       ' The answer is queued before the click because the box is modal: the UI
                       ' thread's timer dequeues it while Click has not yet returned.
                       Answers.Enqueue(answer)
                       Click(main, menu)
                       Assert.StartsWith("You do not have a valid license for garroTia " & product, Messages.Single())
                       ' No MDI child opened, so the product screen stays shut whatever the
                       ' answer.
                       Assert.Empty(main.MdiChildren)
                       ' The lookup covers every open form, not only MdiChildren. SingleOrDefault
                       ' gives Nothing when Cancel opened nothing.
                       Dim enable = Application.OpenForms.OfType(Of frmEnable).SingleOrDefault()
                       If answer = DialogResult.Cancel Then
                           Assert.Null(enable)
                       Else
                           ' Tab 0 is asked for AutoTask and tab 1 for ITQuoter.
                           Assert.Equal(If(product = "AutoTask", 0, 1), enable.TabControl1.SelectedIndex)
                           ' Yes registers a key; No starts a trial, so key entry is locked.
                           Assert.Equal(answer = DialogResult.Yes, enable.btnRegister.Enabled)
                           Assert.Equal(answer = DialogResult.Yes, enable.btnITRegister.Enabled)
                           ' Both trial buttons must be enabled for Yes and for No alike.
                           Assert.True(enable.btnAtTrial.Enabled And enable.btnItTrial.Enabled)
                       End If
                   Finally
                       CloseScreens(main)
                   End Try
               End Sub)
    End Sub

    <Theory>
    <InlineData("txtName", "txtCode", "btnRegister", LicenseType.AutoTask)>
    <InlineData("txtName", "", "btnAtTrial", LicenseType.AutoTask)>
    <InlineData("txtITName", "txtITCode", "btnITRegister", LicenseType.ITQuoter)>
    <InlineData("txtITName", "", "btnItTrial", LicenseType.ITQuoter)>
    Public Sub RegisterShowsTheServersRefusalAndKeepsNoLicence(emailBox As String, keyBox As String, button As String, product As LicenseType)
        Ui.Run(Sub()
                   Dim main = StartMain()
                   Try
                       Click(main, "RegisterToolStripMenuItem")
                       Dim enable = main.MdiChildren.OfType(Of frmEnable).Single()
                       ' Field finds the designer field named "_" & the given name, so these names
                       ' are the controls' own names.
                       Field(enable, emailBox).Text = "user@example.com"
                       ' An empty keyBox marks a trial row, which only fills in the email.
                       If keyBox <> "" Then Field(enable, keyBox).Text = "AAAA-BBBB-CCCC"
                       Click(enable, button)
                       Assert.Contains("refused", Messages.Single())
                       ' The form must stay open after the refusal.
                       Assert.False(enable.IsDisposed)
                       Assert.Null(regHandler.GetLicenseInfo(product))
                       ' The licences are read again, so that a licence kept only in memory or one
                       ' written to disk would both show up.
                       regHandler.Initialize()
                       Assert.Null(regHandler.GetLicenseInfo(product))
                   Finally
                       CloseScreens(main)
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' A blank email and a single space are both rejected. A register button also needs a key.
    ''' </summary>
    <Theory>
    <InlineData("", "", "btnRegister", "Please enter a valid email address")>
    <InlineData("user@example.com", "", "btnRegister", "Please enter a valid license key")>
    <InlineData(" ", "", "btnAtTrial", "Please enter a valid email address")>
    <InlineData("", "", "btnITRegister", "Please enter a valid email address")>
    <InlineData("user@example.com", "", "btnITRegister", "Please enter a valid license key")>
    <InlineData(" ", "", "btnItTrial", "Please enter a valid email address")>
    Public Sub RegisterWithAnEmptyEmailOrKeyShowsTheFormsMessage(email As String, key As String, button As String, expected As String)
        Ui.Run(Sub()
                   Dim main = StartMain()
                   Try
                       Click(main, "RegisterToolStripMenuItem")
                       Dim enable = main.MdiChildren.OfType(Of frmEnable).Single()
                       ' A "btnI" prefix, ignoring case, picks the IT tab: btnITRegister and
                       ' btnItTrial match, but btnRegister and btnAtTrial do not.
                       Dim it = button.StartsWith("btnI", StringComparison.OrdinalIgnoreCase)
                       Field(enable, If(it, "txtITName", "txtName")).Text = email
                       Field(enable, If(it, "txtITCode", "txtCode")).Text = key
                       Click(enable, button)
                       ' Comparing against a one-element array checks that exactly one box was
                       ' shown and that its text is exact.
                       Assert.Equal({expected}, Messages)
                   Finally
                       CloseScreens(main)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsProductVersionAndCopyright()
        Ui.Run(Sub()
                   Dim main = StartMain()
                   Try
                       Click(main, "AboutToolStripMenuItem")
                       Dim about = main.MdiChildren.OfType(Of frmAbout).Single()
                       Assert.Equal("garroTia", about.lblProductName.Text)
                       Assert.Equal("Version 1.0.0.0", about.lblVersion.Text)
                       Assert.Equal("Copyright © garroTia", about.lblCopyright.Text)
                       Assert.Equal("About garroTia", about.Text)
                   Finally
                       CloseScreens(main)
                   End Try
               End Sub)
    End Sub
End Class
