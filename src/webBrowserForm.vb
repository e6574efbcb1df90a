''' <summary>
''' Hosts the embedded browser used for sign-in. isBusy lets callers poll whether a navigation is
''' still loading.
''' </summary>
Public Class webBrowserForm
    Public isBusy As Boolean = False

#Region "API Calls"

    ''' <summary>
    ''' These option numbers are passed straight to the native calls below. Changing them changes
    ''' which setting is altered.
    ''' </summary>
    Private Const INTERNET_OPTION_END_BROWSER_SESSION As Integer = 42
    Private Const URLMON_OPTION_USERAGENT As Integer = &H10000001
    Private Const URLMON_OPTION_USERAGENT_REFRESH As Integer = &H10000002

    ''' <summary>
    ''' Declare without Ansi or Unicode marshals strings as ANSI.
    ''' </summary>
    Private Declare Function InternetSetOption Lib "wininet.dll" (ByVal hInternet As IntPtr, _
        ByVal dwOption As Integer, _
        ByVal lpBuffer As IntPtr, _
        ByVal lpdwBufferLength As Integer) As Boolean

    ''' <summary>
    ''' pBuffer is passed as ANSI, so Length equals the byte count only while the string stays plain
    ''' ASCII.
    ''' </summary>
    Private Declare Function UrlMkSetSessionOption Lib "urlmon.dll" (ByVal dwOption As Integer, _
        ByVal pBuffer As String, _
        ByVal dwBufferLength As Integer, _
        ByVal dwReserved As Integer) As Integer

#End Region

    ' Changes the user agent string for a single application.
    Public Sub ChangeUserAgent()
        ' This is the new user-agent string.
        ' RefreshUserAgent flag will cause URLMON to update the user-agent right away instead of at the next Nav.
        Dim cAgentString As String = "Mozilla/5.0 (Windows NT 6.3; Win64; x64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/37.0.2049.0 Safari/537.36"
        ' This user agent applies to the whole process's URLMON session, not just this form. It
        ' must run before the first navigation to take effect.
        UrlMkSetSessionOption(URLMON_OPTION_USERAGENT_REFRESH, _
        Nothing, _
        0, _
        0)

        ' This will override the user-agent for the application
        UrlMkSetSessionOption(URLMON_OPTION_USERAGENT, _
            cAgentString, _
            cAgentString.Length, _
            0)
    End Sub

    ''' <summary>
    ''' The session is ended before any navigation, so each new form starts without earlier session
    ''' cookies.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Ends the browser session so that session cookies are cleared
        InternetSetOption(IntPtr.Zero, INTERNET_OPTION_END_BROWSER_SESSION, IntPtr.Zero, 0)
        'Change User agent string of the webbrowser control.
        ChangeUserAgent()
    End Sub

    ''' <summary>
    ''' DocumentCompleted can fire once per frame, so pages with frames may clear isBusy before
    ''' every frame has loaded.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        isBusy = False
    End Sub

    Private Sub WebBrowser1_Navigating(sender As Object, e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        isBusy = True
    End Sub

End Class
