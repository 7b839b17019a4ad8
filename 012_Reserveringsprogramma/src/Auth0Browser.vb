' Shows an OIDC sign-in page in a modal XtraForm that hosts a WinForms WebBrowser, and hands the
' final redirect URL back to the OIDC client as the browser result. InvokeAsync builds a window
' from the factory, wires three navigation handlers, opens options.StartUrl and then blocks in
' ShowDialog until the window closes. The DocumentCompleted handler turns a page whose URL starts
' with options.EndUrl into a Success result and closes the window. On the sign-in page, the
' handlers save the typed credentials to My.Settings when the browser leaves the page, and fill
' them back in after load when LoginOpslaan is set.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports DevExpress.XtraEditors
Imports IdentityModel.OidcClient.Browser

Public Class Auth0Browser
    Implements IBrowser

    <DllImport("wininet.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
    Private Shared Function InternetSetOption(
hInternet As IntPtr,
dwOption As Integer,
lpBuffer As IntPtr,
dwBufferLength As Integer) As Boolean
    End Function

    Private ReadOnly _windowFactory As Func(Of XtraForm)

    Private ReadOnly _shouldCloseWindow As Boolean
    Private _username As String
    Private _password As String
    Private iszoomed As Boolean = False

    ''' <summary>
    ''' Compares only scheme, host and port with StartUrl, ignoring case, path and query, so any
    ''' page on the identity server's host counts as the sign-in page, such as a login path on the
    ''' same host as an authorize StartUrl. Returns False for a null URL or a StartUrl that is not
    ''' absolute.
    ''' </summary>
    Private Shared Function IsSignInPage(url As Uri, options As BrowserOptions) As Boolean
        Dim startUri As Uri = Nothing
        If url Is Nothing OrElse Not Uri.TryCreate(options.StartUrl, UriKind.Absolute, startUri) Then Return False
        Return Uri.Compare(url, startUri, UriComponents.SchemeAndServer, UriFormat.Unescaped, StringComparison.OrdinalIgnoreCase) = 0
    End Function

    Private Sub ElementClick(sender As Object, e As HtmlElementEventArgs)
        Dim vui = New Cybele.Thinfinity.VirtualUI()
        vui.ShowVirtualKeyboard()
    End Sub

    ''' <summary>
    ''' Creates a browser instance using an implementation-specific factory method.
    ''' </summary>
    ''' <param name="windowFactory">The window factory.</param>
    ''' <param name="shouldCloseWindow">Instruct the popup to automatically close if done.</param>
    Public Sub New(windowFactory As Func(Of XtraForm), Optional ByVal shouldCloseWindow As Boolean = True)
        _windowFactory = windowFactory
        _shouldCloseWindow = shouldCloseWindow
        ' Runs in the constructor so it comes before the WebBrowser that InvokeAsync creates.
        WebBrowserHelper.EnsureBrowserEmulationEnabled("Reserveringsprogramma.exe", False)
    End Sub

    ''' <summary>
    ''' A browser whose sign-in window has the given title and size; username and password are kept
    ''' for the sign-in page.
    ''' </summary>
    Public Sub New(title As String, width As Integer, height As Integer, username As String, password As String)
        ' The lambda captures title, width and height, so each InvokeAsync call gets a fresh
        ' window with the same settings; shouldCloseWindow keeps its default True.
        Me.New(Function() New XtraForm With {.Text = title, .Width = width, .Height = height})
        _username = username
        _password = password
    End Sub

    ''' <summary>
    ''' Invokes the specified browser options.
    ''' </summary>
    ''' <param name="options">The options.</param>
    ''' <param name="cancellationToken">A cancellation token that can be used to cancel the browser operation.</param>
    Private Async Function InvokeAsync(options As BrowserOptions, Optional ByVal cancellationToken As CancellationToken = Nothing) As Task(Of BrowserResult) Implements IBrowser.InvokeAsync
        ' A new window is made for each call, and the WebBrowser is disposed by Using once
        ' ShowDialog has returned.
        Dim windowAuth As XtraForm = _windowFactory()
        Using webBrowser = New WebBrowser()

            ' Stays UserCancel unless the EndUrl page completes, so closing the window by hand
            ' reports a cancel to the caller.
            Dim browserResult = New BrowserResult With {
                .ResultType = BrowserResultType.UserCancel
            }

            ' Navigating fires before the current page is left, so the values typed into the
            ' username and password fields can still be read. Credentials are saved only when
            ' leaving the sign-in page for something other than EndUrl, and only when both fields
            ' are non-blank.
            AddHandler webBrowser.Navigating, Sub(o As Object, e As WebBrowserNavigatingEventArgs)
                                                  If Not e.Url.ToString.StartsWith(options.EndUrl) Then
                                                      If (webBrowser.Document IsNot Nothing AndAlso IsSignInPage(webBrowser.Url, options) AndAlso webBrowser.Document.GetElementById("username") IsNot Nothing) Then
                                                          Try
                                                              If Not String.IsNullOrWhiteSpace(webBrowser.Document.GetElementById("username").GetAttribute("value")) AndAlso Not String.IsNullOrWhiteSpace(webBrowser.Document.GetElementById("password").GetAttribute("value")) Then
                                                                  My.Settings.LoginUsername = webBrowser.Document.GetElementById("username").GetAttribute("value")
                                                                  ' The password is stored encrypted, and the
                                                                  ' Navigated and DocumentCompleted handlers decrypt
                                                                  ' it again when they fill the form.
                                                                  My.Settings.LoginPassword = Garrofen.Shared.Cryptography.Encrypt(webBrowser.Document.GetElementById("password").GetAttribute("value"), Nothing)
                                                                  My.Settings.Save()
                                                              End If
                                                          Catch ex As Exception
                                                          End Try

                                                      End If
                                                  End If
                                              End Sub

            ' After navigation, fills the saved credentials into the sign-in form when
            ' LoginOpslaan is set. Failures are ignored so that the page still shows.
            AddHandler webBrowser.Navigated, Sub(o As Object, e As WebBrowserNavigatedEventArgs)
                                                 Try
                                                     If My.Settings.LoginOpslaan AndAlso IsSignInPage(webBrowser.Url, options) AndAlso webBrowser.Document.GetElementById("username") IsNot Nothing Then
                                                         webBrowser.Document.GetElementById("username").SetAttribute("value", My.Settings.LoginUsername)
                                                         webBrowser.Document.GetElementById("password").SetAttribute("value", Garrofen.Shared.Cryptography.Decrypt(My.Settings.LoginPassword, Nothing))
                                                     End If
                                                 Catch ex As Exception
                                                 End Try
                                             End Sub

            AddHandler webBrowser.DocumentCompleted, Sub(o As Object, e As WebBrowserDocumentCompletedEventArgs)
                                                         If e.Url.ToString.StartsWith(options.EndUrl) Then
                                                             browserResult.ResultType = BrowserResultType.Success

                                                             ' WORKAROUND: Take the entire URL, self-parse on response handling
                                                             browserResult.Response = e.Url.ToString()

                                                             ' Closing the window ends ShowDialog, which lets
                                                             ' InvokeAsync return the Success result.
                                                             windowAuth.Close()
                                                         Else
                                                             ' Repeats the fill once the document has fully
                                                             ' loaded, for non-EndUrl pages on the sign-in host.
                                                             If My.Settings.LoginOpslaan AndAlso IsSignInPage(webBrowser.Url, options) AndAlso webBrowser.Document.GetElementById("username") IsNot Nothing Then
                                                                 webBrowser.Document.GetElementById("username").SetAttribute("value", My.Settings.LoginUsername)
                                                                 webBrowser.Document.GetElementById("password").SetAttribute("value", Garrofen.Shared.Cryptography.Decrypt(My.Settings.LoginPassword, Nothing))
                                                             End If
                                                         End If
                                                     End Sub

            webBrowser.ScrollBarsEnabled = False
            webBrowser.ScriptErrorsSuppressed = True
            webBrowser.Dock = System.Windows.Forms.DockStyle.Fill
            windowAuth.AutoScroll = False

            windowAuth.Controls.Add(webBrowser)

            windowAuth.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen

            ' Navigation starts before the dialog is shown; the handlers run on the UI thread
            ' inside ShowDialog's message loop.
            webBrowser.Navigate(options.StartUrl)
            webBrowser.WebBrowserShortcutsEnabled = True

            ' Blocks until the window is closed, either by the EndUrl handler or by the user.
            windowAuth.ShowDialog()
            ' Awaiting an already completed delay continues at once, so the result is returned
            ' exactly as the handlers left it.
            Await Task.Delay(0)
            Return browserResult
        End Using
    End Function
End Class
