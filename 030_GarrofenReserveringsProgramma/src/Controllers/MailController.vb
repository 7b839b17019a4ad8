' Sends a MailMessage either through the Gmail helper or through an SmtpClient built from the
' online settings. The one-argument Send reads those settings from the shared
' OnlineInstellingenBeheerController instance, then hands off to the overload that picks the
' route. GetSmtpClientFromSettings chooses the host and credentials, and GetSmtpClient turns a
' host string with a port suffix into a configured client.
Imports Garrofen.Data.Models
Imports System.Net.Mail

Namespace Controllers
    Public Class MailController
        Public Shared Sub Send(ByVal message As MailMessage)
            Dim settings = OnlineInstellingenBeheerController.InstanceGet().GetObservableObject()
            Send(message, settings)
        End Sub
        Public Shared Sub Send(ByVal message As MailMessage, ByVal settings As InstellingenOnline)
            ' The exact value "gmail-api" in the server field selects the Gmail route, which uses
            ' the configured address as sender.
            If settings.SmtpServer = "gmail-api" Then
                Gmail.Send(message, settings.EmailAdres)
            Else
                ' The client is disposed right after sending, so each message opens its own SMTP
                ' connection.
                Using mailclient As SmtpClient = GetSmtpClientFromSettings(settings)
                    mailclient.Send(message)
                End Using
            End If
        End Sub
        Private Shared Function GetSmtpClientFromSettings(ByVal settings As InstellingenOnline) As SmtpClient
            ' When set, the user's own server and credentials are ignored in favour of a fixed
            ' host, user "apikey" and a password decrypted from GarrofenServices.Tag.
            If settings.UseGarrofenSmtp Then
                Return GetSmtpClient("smtp.sendgrid.net:587", "apikey", Garrofen.Shared.Cryptography.Decrypt(GarrofenServices.Tag, Nothing))
            End If
            Return GetSmtpClient(settings.SmtpServer, settings.SmtpGebruiker, settings.SmtpWachtwoord)
        End Function
        Private Shared Function GetSmtpClient(ByVal server As String, ByVal user As String, ByVal wachtwoord As String) As SmtpClient
            If String.IsNullOrEmpty(server) Then
                Throw New ArgumentException(My.Resources.ControllerStrings.ServerIsNietIngevuldControleerDeInstelling, "server")
            End If
            ' Known port suffixes are stripped from the host; ":2525" is removed before ":25" so
            ' "host:2525" does not become "host25". For example, "mail.host:587" yields host
            ' "mail.host", port 587, SSL on.
            Dim mailclient = New SmtpClient With {
                .Host = server.Replace(":587", "").Replace(":465", "").Replace(":2525", "").Replace(":25", "")
                }

            If server.Contains(":587") Then
                mailclient.EnableSsl = True
                mailclient.Port = 587
            End If
            If server.Contains(":465") Then
                mailclient.EnableSsl = True
                mailclient.Port = 465
            End If
            If server.Contains(":2525") Then
                mailclient.Port = 2525
            End If
            ' ":25" is also a substring of ":2525", hence the extra check.
            If server.Contains(":25") AndAlso Not server.Contains(":2525") Then
                mailclient.Port = 25
                mailclient.EnableSsl = True
            End If

            ' Explicit credentials are used only when both user and password are non-blank;
            ' otherwise the default credentials apply.
            If Not DateExtensions.IsNullOrEmptyOrWhiteSpace(user) AndAlso Not DateExtensions.IsNullOrEmptyOrWhiteSpace(wachtwoord) Then
                mailclient.UseDefaultCredentials = False
                mailclient.Credentials = New Net.NetworkCredential(user, wachtwoord)
            Else
                mailclient.UseDefaultCredentials = True
            End If
            Return mailclient
        End Function
    End Class
End Namespace
