' Sends a System.Net.Mail message through the Gmail API. OAuth client credentials are read from an
' encrypted enabled flag, and authorization requests only the send scope. The message is converted
' to MIME with MimeKit and uploaded as raw RFC 822 content. Each call repeats authorization and
' builds a new service, which is disposed afterwards.
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Services
Imports Google.Apis.Util.Store
Imports Garrofen.Shared

Public Class Gmail
    Private Shared _scopes As IEnumerable(Of String) = {GmailService.Scope.GmailSend}
    Private Shared _appName As String = "Garrofen"


    Public Shared Sub Send(message As System.Net.Mail.MailMessage, from As String)

        ' Takes the first enabled flag starting with gmail-api; if none exists the result is
        ' Nothing and the Replace call below throws.
        Dim gmailCredentials = GarrofenServices.EnabledFlags.Where(Function(f) f.StartsWith("gmail-api")).FirstOrDefault()
        ' After the prefix is stripped and the rest decrypted, the text must split on semicolons
        ' into client ID then client secret; fewer than two parts makes the indexing below throw.
        Dim credentials = Cryptography.Decrypt(gmailCredentials.Replace("gmail-api:", ""), Nothing).Split(";"c)

        ' RunSync blocks the calling thread until authorization finishes. Tokens are stored and
        ' looked up under the fixed user key "Garrofen".
        Dim userCredentials As UserCredential = AsyncHelpers.RunSync(Async Function() _
                Await GoogleWebAuthorizationBroker.AuthorizeAsync(New ClientSecrets() With {.ClientId = credentials(0), .ClientSecret = credentials(1)},
                                                            _scopes,
                                                            "Garrofen",
                                                            Threading.CancellationToken.None,
                                                            Nothing,
                                                            Nothing))


        Dim gmailService As New GmailService(New BaseClientService.Initializer() With {
            .HttpClientInitializer = userCredentials,
            .ApplicationName = _appName
        })
        Using gmailService
            Dim msg As New Message()
            Dim msgOut As MimeKit.MimeMessage = CType(message, MimeKit.MimeMessage)

            Dim buffer As New System.IO.MemoryStream()

            msgOut.WriteTo(buffer)
            ' Upload runs synchronously and reports failure through its result rather than
            ' throwing, hence the check below.
            Dim res = gmailService.Users.Messages.Send(Nothing, from, buffer, "message/rfc822").Upload()
            If (res.Exception IsNot Nothing) Then
                Throw res.Exception
            End If
        End Using

    End Sub

End Class
