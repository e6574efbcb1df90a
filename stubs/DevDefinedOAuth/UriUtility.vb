' Stand-in for DevDefined.OAuth: only UriUtility.UrlEncode, which garroTia calls (frmNewCustomers.vb).
Imports System.Text

Namespace DevDefined.OAuth.Framework
    Public NotInheritable Class UriUtility
        Private Const Unreserved As String = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789-._~"

        ''' <summary>RFC 3986 percent-encoding: every byte of the UTF-8 text outside the unreserved set becomes %XX.</summary>
        Public Shared Function UrlEncode(value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Dim sb As New StringBuilder()
            For Each b As Byte In Encoding.UTF8.GetBytes(value)
                If b < 128 AndAlso Unreserved.IndexOf(ChrW(b)) >= 0 Then
                    sb.Append(ChrW(b))
                Else
                    sb.Append("%"c).Append(b.ToString("X2"))
                End If
            Next
            Return sb.ToString()
        End Function
    End Class
End Namespace
