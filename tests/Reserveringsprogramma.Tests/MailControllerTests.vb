' A minimal SMTP server on a loopback address records every line the client sends while
' MailController delivers a message using the settings. The test then asserts on the recorded
' envelope, header and body lines. The server task must be listening before Send runs, and it is
' awaited before the assertions read its list.
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Sockets
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Xunit

' The mailing (frmMailingVersturen > MailingPreview.VerstuurMail) and the e-mail settings' test
' send through MailController to the SMTP server of the e-mail settings.
Public Class MailControllerTests
    ' "host:2525" in the settings is host and port 2525 without SSL; the letter reaches that server
    ' from the settings' sender to the reservation's address.
    <Fact>
    Public Sub AMailGoesToTheSmtpServerOfTheSettings()
        Dim server As New TcpListener(IPAddress.Parse("127.0.0.126"), 2525)
        server.Start()
        Dim ontvangen As New List(Of String)
        Dim t = Threading.Tasks.Task.Run(
            Sub()
                ' AutoFlush sends each reply at once, and the CRLF newline gives SMTP's line
                ' endings. The greeting opens the session before the client speaks.
                Using c = server.AcceptTcpClient(), s = c.GetStream(), r As New IO.StreamReader(s), w As New IO.StreamWriter(s) With {.AutoFlush = True, .NewLine = vbCrLf}
                    w.WriteLine("220 test")
                    Dim regel = r.ReadLine()
                    While regel IsNot Nothing
                        ontvangen.Add(regel)
                        ' After DATA, every line up to the lone dot is message content (headers, a
                        ' blank line and the body). It is recorded without replies, and the 250
                        ' after the loop acknowledges the whole message.
                        If regel = "DATA" Then
                            w.WriteLine("354 go")
                            Do
                                regel = r.ReadLine()
                                ontvangen.Add(regel)
                            Loop Until regel = "."
                        ElseIf regel = "QUIT" Then
                            ' QUIT gets 221 and ends the loop, so no 250 follows it.
                            w.WriteLine("221 bye")
                            Exit While
                        End If
                        ' Every other command, such as EHLO, MAIL FROM or RCPT TO, is answered
                        ' 250.
                        w.WriteLine("250 ok")
                        regel = r.ReadLine()
                    End While
                End Using
            End Sub)

        Dim settings As New InstellingenOnline With {.SmtpServer = "127.0.0.126:2525", .SmtpGebruiker = "park", .SmtpWachtwoord = "geheim"}
        Using m As New MailMessage("park@example.test", "gast@example.test", "Uw verblijf", "Beste Jan")
            MailController.Send(m, settings)
        End Using
        ' Waiting at most five seconds keeps a stalled session from hanging the test. Stop then
        ' frees the port.
        t.Wait(5000)
        server.Stop()

        Assert.Contains("MAIL FROM:<park@example.test>", ontvangen)
        Assert.Contains("RCPT TO:<gast@example.test>", ontvangen)
        Assert.Contains("Subject: Uw verblijf", ontvangen)
        Assert.Contains("Beste Jan", ontvangen)
    End Sub
End Class
