Option Compare Text

Partial Public Class frmBrowser
    Private _endOnUrl As String

    Public Sub New(url As String, Optional endOnUrl As String = "")
        ' This call is required by the designer.
        InitializeComponent()

        WebBrowserHelper.EnsureBrowserEmulationEnabled("Reserveringsprogramma.exe", False)

        _endOnUrl = endOnUrl
        WebBrowser1.ScriptErrorsSuppressed = True
        WebBrowser1.Navigate(url)

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub WebBrowser1_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' Option Compare Text makes this match case-insensitive; with no endOnUrl given, no
        ' absolute address matches and the window stays open.
        If (e.Url.AbsoluteUri = _endOnUrl) Then
            Close()
        End If
    End Sub
End Class
