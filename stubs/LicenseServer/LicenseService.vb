' Stand-in for the licence server that registers keys and starts trials. The real server
' cannot be had here, so this one refuses every request; it grants nothing.
Namespace LicenseServer

    Public Class LicenseReply
        Public Property Status As String
        Public Property Message As String
        Public Property LicenseKey As String
        Public Property ExpiryDate As Date?
    End Class

    Public Class LicenseService

        Public Function Activate(email As String, licenseKey As String, product As String, isTrial As Boolean) As LicenseReply
            Return New LicenseReply With {
                .Status = "failure",
                .Message = String.Format("The licence server refused the {0} request for {1}: no licence can be granted.",
                                         If(isTrial, "trial", "registration"), product)}
        End Function

    End Class

End Namespace
