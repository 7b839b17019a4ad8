' Shows a modal login form for the coupling activation page and returns the key it captured, or
' Nothing if the dialog closes first.
Imports System.Web

Public Class SnelStartAuthCustomClient
    Public Function Authorize(redirectUrl As Uri) As String
        Using LoginForm = New SnelStartLoginform(redirectUrl)
            LoginForm.AuthorizationUri = New Uri($"https://web.snelstart.nl/couplings/activate/bookzotest?successUrl={HttpUtility.UrlEncode(redirectUrl.ToString())}")
            LoginForm.StartPosition = FormStartPosition.CenterParent
            LoginForm.ShowDialog()
            Return LoginForm.APIKey
        End Using
    End Function
End Class
