''' <summary>
''' Help > About: the product name, version and copyright from the assembly's information.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This assembly's own information, whichever program hosts it (My.Application.Info reads
        ' the entry assembly's).
        Dim info As New ApplicationServices.AssemblyInfo(GetType(frmAbout).Assembly)
        Text = "About " & info.Title
        lblProductName.Text = info.ProductName
        lblVersion.Text = "Version " & info.Version.ToString
        lblCopyright.Text = info.Copyright
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Close()
    End Sub
End Class
