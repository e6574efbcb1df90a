Imports System.IO
Imports System.Net
Imports System.Web
Imports MYOB.AccountRight.SDK

Namespace Utils

    ''' <summary>
    ''' Keeps the AccountRight Live tokens for the rest of the session, so each MyobApi signs in only
    ''' when there are none yet or they have expired.
    ''' </summary>
    Public Class OAuthKeyService
        Implements IOAuthKeyService

        Private Shared _tokens As OAuthTokens

        Public Property OAuthResponse As OAuthTokens Implements IOAuthKeyService.OAuthResponse
            Get
                If _tokens IsNot Nothing AndAlso _tokens.ReceivedTime.AddSeconds(_tokens.ExpiresIn) < DateTime.Now Then _tokens = Nothing
                Return _tokens
            End Get
            Set(value As OAuthTokens)
                _tokens = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Signs in to AccountRight Live in webBrowserForm: the MYOB sign-in page is opened, the user name
    ''' and password are filled in and sent, and the code is taken from the redirect to the
    ''' configuration's redirect address. The window stays open until then, so the user can finish a
    ''' sign-in that asks for more; closing it gives up.
    ''' </summary>
    Public NotInheritable Class OAuthLogin
        Private Const AuthorizeUrl As String = "https://secure.myob.com/oauth2/account/authorize"

        Public Shared Function GetAuthorizationCode(config As IApiConfiguration, user As String, pwd As String) As String
            Dim code As String = Nothing
            Dim url As String = String.Format("{0}?client_id={1}&redirect_uri={2}&response_type=code&scope=CompanyFile",
                                              AuthorizeUrl, Uri.EscapeDataString(config.ClientId), Uri.EscapeDataString(config.RedirectUrl))
            Using frm As New webBrowserForm()
                AddHandler frm.WebBrowser1.Navigating,
                    Sub(sender As Object, e As WebBrowserNavigatingEventArgs)
                        If e.Url.AbsoluteUri.StartsWith(config.RedirectUrl, StringComparison.OrdinalIgnoreCase) Then
                            code = HttpUtility.ParseQueryString(e.Url.Query)("code")
                            e.Cancel = True
                            frm.Close()
                        End If
                    End Sub
                frm.Show()
                frm.WebBrowser1.Navigate(url)
                WaitWhileBusy(frm)

                If code Is Nothing AndAlso frm.Visible AndAlso frm.WebBrowser1.Document IsNot Nothing Then
                    Dim userFilled As Boolean = False
                    For Each input As HtmlElement In frm.WebBrowser1.Document.GetElementsByTagName("input")
                        Select Case input.GetAttribute("type").ToLower()
                            Case "password"
                                input.SetAttribute("value", pwd)
                            Case "email", "text"
                                If Not userFilled Then input.SetAttribute("value", user) : userFilled = True
                        End Select
                    Next
                    For Each form As HtmlElement In frm.WebBrowser1.Document.Forms
                        form.InvokeMember("submit")
                        Exit For
                    Next
                End If

                While code Is Nothing AndAlso frm.Visible
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While
            End Using
            Return code
        End Function

        Private Shared Sub WaitWhileBusy(frm As webBrowserForm)
            Dim until As DateTime = DateTime.Now.AddSeconds(60)
            Do
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop While frm.Visible AndAlso (frm.isBusy OrElse frm.WebBrowser1.ReadyState <> WebBrowserReadyState.Complete) AndAlso DateTime.Now < until
        End Sub
    End Class

    Public Module WebExceptionText
        ''' <summary>
        ''' The message of a failed web call, followed by the HTTP status and the body the server sent,
        ''' when there was a response.
        ''' </summary>
        Public Function FormatMessage(ex As WebException) As String
            If ex Is Nothing Then Return String.Empty
            Dim msg As String = ex.Message
            Dim response As HttpWebResponse = TryCast(ex.Response, HttpWebResponse)
            If response IsNot Nothing Then
                msg &= Environment.NewLine & CInt(response.StatusCode) & " " & response.StatusDescription
                Using reader As New StreamReader(response.GetResponseStream())
                    Dim body As String = reader.ReadToEnd()
                    If Not String.IsNullOrWhiteSpace(body) Then msg &= Environment.NewLine & body
                End Using
            End If
            Return msg
        End Function
    End Module

End Namespace
