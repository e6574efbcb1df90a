' Stand-in for the MYOB AccountRight API SDK: configuration, credentials, paging and errors.
Imports System.Net

Namespace MYOB.AccountRight.SDK
    Public Interface IApiConfiguration
        ReadOnly Property ApiBaseUrl As String
        ReadOnly Property ClientId As String
        ReadOnly Property ClientSecret As String
        ReadOnly Property RedirectUrl As String
    End Interface

    Public Class ApiConfiguration
        Implements IApiConfiguration
        Private ReadOnly _base, _id, _secret, _redirect As String

        ''' <summary>A locally installed AccountRight API at apiBaseUrl, no sign-in.</summary>
        Public Sub New(apiBaseUrl As String)
            Me.New(Nothing, Nothing, Nothing, apiBaseUrl, False)
        End Sub

        ''' <summary>AccountRight Live: a developer key and secret and the sign-in redirect address.</summary>
        Public Sub New(clientId As String, clientSecret As String, redirectUrl As String, apiBaseUrl As String, Optional generateUris As Boolean = True)
            If Not Uri.IsWellFormedUriString(apiBaseUrl, UriKind.Absolute) Then Throw New ArgumentException("The API address is not a valid URL: " & apiBaseUrl)
            _base = apiBaseUrl.TrimEnd("/"c) : _id = clientId : _secret = clientSecret : _redirect = redirectUrl
        End Sub

        Public ReadOnly Property ApiBaseUrl As String Implements IApiConfiguration.ApiBaseUrl
            Get
                Return _base
            End Get
        End Property
        Public ReadOnly Property ClientId As String Implements IApiConfiguration.ClientId
            Get
                Return _id
            End Get
        End Property
        Public ReadOnly Property ClientSecret As String Implements IApiConfiguration.ClientSecret
            Get
                Return _secret
            End Get
        End Property
        Public ReadOnly Property RedirectUrl As String Implements IApiConfiguration.RedirectUrl
            Get
                Return _redirect
            End Get
        End Property
    End Class

    Public Interface ICompanyFileCredentials
        ReadOnly Property Username As String
        ReadOnly Property Password As String
    End Interface

    Public Class CompanyFileCredentials
        Implements ICompanyFileCredentials
        Private ReadOnly _user, _pwd As String
        Public Sub New(username As String, password As String)
            _user = username : _pwd = password
        End Sub
        Public ReadOnly Property Username As String Implements ICompanyFileCredentials.Username
            Get
                Return _user
            End Get
        End Property
        Public ReadOnly Property Password As String Implements ICompanyFileCredentials.Password
            Get
                Return _pwd
            End Get
        End Property
    End Class

    Public Class OAuthTokens
        Public Property AccessToken As String
        Public Property RefreshToken As String
        Public Property ExpiresIn As Integer
        Public Property ReceivedTime As DateTime
    End Class

    Public Interface IOAuthKeyService
        Property OAuthResponse As OAuthTokens
    End Interface

    Public Class PagedCollection(Of T)
        Public Property Items As T()
        Public Property Count As Long?
        Public Property NextPageLink As Uri
    End Class

    Public Enum ErrorLevel
        IgnoreWarnings
        WarningsAsErrors
    End Enum

    ''' <summary>The server could not be reached or refused the request; the HTTP detail is the inner WebException.</summary>
    Public Class ApiCommunicationException
        Inherits Exception
        Public Sub New(message As String, inner As WebException)
            MyBase.New(message, inner)
        End Sub
    End Class

    ''' <summary>The server understood the request and rejected it (e.g. a validation error).</summary>
    Public Class ApiOperationException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
        Public Overrides Function ToString() As String
            Return "ApiOperationException: " & Message
        End Function
    End Class
End Namespace

