''' <summary>
''' Shows license activation for two products, AutoTask and ITQuoter, each on its own tab with an
''' email box, a key box, a register button and a trial button. The constructor stores which product
''' to show and whether this is a new trial, and the Load handler reads those values to pick the
''' tab, lock the inputs or fill them from regHandler. Each click handler checks the needed inputs
''' and then calls regHandler.ActivateLicense or regHandler.ActivateTrial. On a "success" status it
''' closes the form, and on any other status it shows the returned message.
''' </summary>
Public Class frmEnable

    Private _licenseType As LicenseType
    Private _isTrial As Boolean = True
    Private _isNew As Boolean = False

    ''' <summary>
    ''' The stored fields are only read in frmEnable_Load, so they must be set before the form is
    ''' shown. All three parameters are optional, so a call with no arguments opens the AutoTask tab
    ''' as a non-trial, non-new case.
    ''' </summary>
    Public Sub New(Optional licType As LicenseType = LicenseType.AutoTask, Optional isTrial As Boolean = False, Optional isNew As Boolean = False)
        InitializeComponent()
        _licenseType = licType
        _isTrial = isTrial
        _isNew = isNew
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the email before the key, so only the first empty box gets focus. Text made only of
    ''' spaces counts as empty.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        If String.IsNullOrWhiteSpace(txtName.Text) Then
            MsgBox("Please enter a valid email address", MsgBoxStyle.Information, "Validation")
            txtName.Focus()
            Exit Sub
        End If
        If String.IsNullOrWhiteSpace(txtCode.Text) Then
            MsgBox("Please enter a valid license key", MsgBoxStyle.Information, "Validation")
            txtCode.Focus()
            Exit Sub
        End If
        ' The last argument is always False here.
        Dim licInfo As LicenseInfo = regHandler.ActivateLicense(txtName.Text, txtCode.Text, LicenseType.AutoTask, False)
        ' Lowercasing the status makes "Success" or "SUCCESS" pass too. Any other text, an empty
        ' one included, goes to the failure branch.
        If licInfo.Status.ToLower.Equals("success") Then
            MsgBox("Thank you for registering. You may now enjoy the fully-functional version of the MYOB feature of this program.",
                    MsgBoxStyle.Information, "Registration Successful")
            Me.Close()
        Else
            MsgBox(licInfo.Message, MsgBoxStyle.Critical, "Registration failed")
        End If
    End Sub

    ''' <summary>
    ''' Only AutoTask selects tab 0, and every other license type selects tab 1.
    ''' </summary>
    Private Sub frmEnable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _licenseType = LicenseType.AutoTask Then
            TabControl1.SelectedIndex = 0
        Else
            TabControl1.SelectedIndex = 1
        End If

        ' Returns before any license lookup, so the email boxes stay usable while both key boxes
        ' and both register buttons are off. Only the trial buttons can act.
        If (_isNew AndAlso _isTrial) Then
            txtCode.Enabled = False
            btnRegister.Enabled = False
            txtITCode.Enabled = False
            btnITRegister.Enabled = False
            Exit Sub
        End If

        ' Nothing returned means no stored license, so that tab's boxes are cleared and enabled.
        ' Otherwise they are filled with the stored email and key.
        Dim atLic As LicenseInfo = regHandler.GetLicenseInfo(LicenseType.AutoTask)
        If atLic IsNot Nothing Then
            txtName.Text = atLic.EmailAddress
            txtCode.Text = atLic.LicenseKey

            If atLic.IsTrial Then
                ' Both dates are cut to whole days before subtracting. An expiry at 09:00 three
                ' days after today's date, read at 23:00, still gives 3. A past expiry gives a
                ' negative count. The trial button is hidden because a trial already exists.
                lblInfo.Text = "Your trial will be expired in " & (atLic.ExpiryDate.Value.Date - DateTime.Now.Date).Days & " days"
                btnAtTrial.Visible = False
            Else
                lblInfo.Text = "The product is already registered"
            End If
        Else
            lblInfo.Text = "Please enter your name and the key code to register"
            txtName.Text = ""
            txtCode.Text = ""
            txtName.Enabled = True
            txtCode.Enabled = True
            btnRegister.Enabled = True
        End If

        ' Repeats the AutoTask steps for the ITQuoter tab, with its own controls.
        Dim itLic As LicenseInfo = regHandler.GetLicenseInfo(LicenseType.ITQuoter)
        If itLic IsNot Nothing Then
            txtITName.Text = itLic.EmailAddress
            txtITCode.Text = itLic.LicenseKey
            If itLic.IsTrial Then
                lblITInfo.Text = "Your trial will be expired in " & (itLic.ExpiryDate.Value.Date - DateTime.Now.Date).Days & " days"
                btnItTrial.Visible = False
            Else
                lblITInfo.Text = "The product is already registered"
            End If
        Else
            lblITInfo.Text = "Please enter your name and the key code to register"
            txtITName.Text = ""
            txtITCode.Text = ""
            txtITName.Enabled = True
            txtITCode.Enabled = True
            btnITRegister.Enabled = True
        End If
    End Sub

    Private Sub btnITRegister_Click(sender As System.Object, e As System.EventArgs) Handles btnITRegister.Click
        If String.IsNullOrWhiteSpace(txtITName.Text) Then
            MsgBox("Please enter a valid email address", MsgBoxStyle.Information, "Validation")
            txtITName.Focus()
            Exit Sub
        End If
        If String.IsNullOrWhiteSpace(txtITCode.Text) Then
            MsgBox("Please enter a valid license key", MsgBoxStyle.Information, "Validation")
            txtITCode.Focus()
            Exit Sub
        End If
        ' Same checks and status test as the AutoTask register button, but for ITQuoter.
        Dim licInfo As LicenseInfo = regHandler.ActivateLicense(txtITName.Text, txtITCode.Text, LicenseType.ITQuoter, False)
        If licInfo.Status.ToLower.Equals("success") Then
            MsgBox("Thank you for registering. You may now enjoy the fully-functional version of the IT Quoter feature of this program.",
                    MsgBoxStyle.Information, "Registration Successful")
            Me.Close()
        Else
            MsgBox(licInfo.Message, MsgBoxStyle.Critical, "Registration failed")
        End If
    End Sub

    ''' <summary>
    ''' A trial needs only the email box, so the key box is not checked.
    ''' </summary>
    Private Sub btnAtTrial_Click(sender As System.Object, e As System.EventArgs) Handles btnAtTrial.Click
        If String.IsNullOrWhiteSpace(txtName.Text) Then
            MsgBox("Please enter a valid email address", MsgBoxStyle.Information, "Validation")
            txtName.Focus()
            Exit Sub
        End If
        ' The same status test decides between closing the form and showing the returned message.
        Dim licInfo As LicenseInfo = regHandler.ActivateTrial(txtName.Text, LicenseType.AutoTask)
        If licInfo.Status.ToLower.Equals("success") Then
            MsgBox("Thank you! You may now enjoy a fully featured 14 day free trail.", MsgBoxStyle.Information, "Registration Successful")
            Me.Close()
        Else
            MsgBox(licInfo.Message, MsgBoxStyle.Critical, "Registration failed")
        End If
    End Sub

    ''' <summary>
    ''' Same as the AutoTask trial button, but it reads the ITQuoter email box and sends
    ''' LicenseType.ITQuoter.
    ''' </summary>
    Private Sub btnItTrial_Click(sender As System.Object, e As System.EventArgs) Handles btnItTrial.Click
        If String.IsNullOrWhiteSpace(txtITName.Text) Then
            MsgBox("Please enter a valid email address", MsgBoxStyle.Information, "Validation")
            txtITName.Focus()
            Exit Sub
        End If
        Dim licInfo As LicenseInfo = regHandler.ActivateTrial(txtITName.Text, LicenseType.ITQuoter)
        If licInfo.Status.ToLower.Equals("success") Then
            MsgBox("Thank you! You may now enjoy a fully featured 14 day free trail.", MsgBoxStyle.Information, "Registration Successful")
            Me.Close()
        Else
            MsgBox(licInfo.Message, MsgBoxStyle.Critical, "Registration failed")
        End If
    End Sub
End Class
