''' <summary>
''' Hosts a browser control that loads AuthorizationUri on form load and watches each completed
''' navigation. When a navigation reaches the redirect URI given to the constructor, the key is cut
''' from the URL fragment and the form closes. AuthorizationUri must be set before showing, and the
''' one-argument constructor is needed because the redirect check reads the stored URI.
''' </summary>
Public Class SnelStartLoginform
    Private ReadOnly _redirectUri As Uri
    Public Property AuthorizationUri As Uri
    Public Property APIKey As String

    Sub New()
        InitializeComponent()

        WebBrowserHelper.EnsureBrowserEmulationEnabled("Reserveringsprogramma.exe", False)

        WebBrowser = New WebBrowser

        WebBrowser.Dock = DockStyle.Fill
        WebBrowser.ScriptErrorsSuppressed = True

        Me.Controls.Add(WebBrowser)
    End Sub

    Sub New(ByVal redirectUri As Uri)
        Me.New
        _redirectUri = redirectUri
    End Sub

    Private Sub LoginFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        WebBrowser.Navigate(AuthorizationUri.ToString())
    End Sub

    Private Sub CloseThisForm()
        If InvokeRequired Then
            Invoke(New MethodInvoker(Sub() CloseThisForm()))
            Exit Sub
        End If

        Hide()
        Close()
    End Sub

    Private Sub WebBrowserNavigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles WebBrowser.Navigated
        If (IsRedirected(e.Url)) Then

            ' Fragment keeps its '#', so '#KoppelingKey=abc' yields 'abc'; an unexpected fragment
            ' is stored unchanged.
            APIKey = e.Url.Fragment.Replace("#KoppelingKey=", "")
            CloseThisForm()
        End If
    End Sub

    Private Function IsRedirected(ByVal uri As Uri) As Boolean
        ' Compare scheme, host, port and path only:
        Const componentsToCompare As UriComponents = UriComponents.Scheme Or UriComponents.Host Or UriComponents.Port Or UriComponents.Path

        Dim uristringToCheck As String = uri.GetComponents(componentsToCompare, UriFormat.Unescaped)
        Dim uristringToExpect As String = _redirectUri.ToString()

        ' Only the expected side gains a slash, so expected '/cb' matches navigated '/cb/'.
        If uristringToCheck.EndsWith("/") AndAlso Not uristringToExpect.EndsWith("/") Then
            uristringToExpect &= "/"
        End If

        Return [String].Equals(uristringToCheck, uristringToExpect, StringComparison.Ordinal)
    End Function
End Class
