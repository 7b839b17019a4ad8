' Runs the monthly prolongation invoicing for running reservations that fall in the next calendar
' month. After one Yes/No question, each reservation is loaded into its own
' ReserveringBeheerController. There it may have its arrival moved and be replaced by the result
' of Utils.ReserveringInkorten, and its prices are prorated per day when its period is not one
' whole calendar month. It is then invoiced and rendered with the first invoice layout. In final
' mode the controller is saved, the PDF is mailed to the customer and stored under its invoice
' number; otherwise only a proof PDF is written. Failures are collected per reservation and
' reported together after the loop.
Option Strict On

Imports System.IO
Imports System.Net.Mail
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Partners.Veltetro
Imports Garrofen.Reserveringsprogramma.Api
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Office.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit.API.Native

''' <summary>
''' Execute returns True once the loop has finished, even when single reservations failed, and False
''' only when an error escapes the per-reservation handling.
''' </summary>
Public Class PluginGarrofenProlongatie
    Implements IGarrofenPluginMain
    Public Property Caption As String = "Prolongatienota's verwerken" Implements IGarrofenPlugin.Caption
    Public Property Icon As Bitmap = My.Resources.document_refresh Implements IGarrofenPlugin.Icon
    Public Function Execute() As Boolean Implements IGarrofenPluginMain.Execute
        ' Yes means final mode: saves each reservation, mails the invoice and names PDFs by
        ' invoice number. No runs the same calculations without saving or mailing and writes proof
        ' PDFs only.
        Dim definitief As Boolean = XtraMessageBox.Show("Wilt u de facturen definitief versturen? (nee voor alleen pdf opslaan)", "Definitief versturen?",
                                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes

        ' The selection window is the whole next calendar month, from its 1st through the last day
        ' returned by Utils.GetLastDayInMonth.
        Dim reserveringen As List(Of Reservering) = ReserveringLijstController.GetByStatus(ReserveringStatus.Lopend, New DateTime(Date.Now.AddMonths(1).Year, Date.Now.AddMonths(1).Month, 1),
                                                                                           Utils.GetLastDayInMonth(Date.Now.AddMonths(1)))
        ' Read once before the loop; supplies the sender and blind-copy address for every mail.
        Dim onlineInstellingen As InstellingenOnline = OnlineInstellingenBeheerController.InstanceGet().GetObservableObject()

        Try
            ' Captured before the wait cursor is set so the Finally block can restore it.
            Dim currentCursor As Cursor = Cursor.Current
            Try
                Cursor.Current = Cursors.WaitCursor
                ' Holds each failing reservation with its exception so the loop can go on with the
                ' next one instead of aborting.
                Dim errorList As New Dictionary(Of Reservering, Exception)

                For Each res As Reservering In reserveringen
                    ' Taken before res can be replaced by the shortened reservation below; it
                    ' names the proof file.
                    Dim reserveringNummer As Integer = res.Reserveringnummer.Value
                    Try
                        ' A fresh controller per reservation, so no state carries over between
                        ' iterations.
                        Dim controller As New ReserveringBeheerController
                        controller.Read(res.ID)

                        ' DateDiff by month counts calendar-month boundaries crossed, not 30-day
                        ' spans: arriving on the last day of a month and leaving the next day
                        ' already gives 1.
                        If DateDiff(DateInterval.Month, res.Aankomstdatum, res.Vertrekdatum) >= 1 Then
                            Dim nieuweMaand As DateTime = New DateTime(Date.Now.AddMonths(1).Year, Date.Now.AddMonths(1).Month, 1)
                            ' When run during month M, nieuweMaand is the 1st of M+1 and the
                            ' compared date is the 1st of M+2; reservations already departing on
                            ' that date are left unchanged.
                            If nieuweMaand.AddMonths(1).Date <> res.Vertrekdatum.Date Then
                                ' Calculation is switched off only while the arrival is moved,
                                ' then switched back on immediately.
                                controller.DisableBereken = True
                                controller.WijzigAankomstDatum(nieuweMaand.AddMonths(1))
                                controller.DisableBereken = False

                                ' In proof mode the moved arrival is never saved.
                                If definitief Then
                                    controller.Update(UpdateCheckAction.Allowed, True, True, False)
                                End If
                                ' The reservation returned by Utils.ReserveringInkorten replaces
                                ' the one in the controller, so everything below works on that
                                ' result rather than on what Read loaded.
                                res = Utils.ReserveringInkorten(res, nieuweMaand.AddMonths(1), Nothing)
                                controller.SetReservering(res)
                            End If
                        End If
                        ' Prorates only when the period is not exactly one calendar month: the
                        ' departure is not the 1st of the month after arrival, or the arrival is
                        ' not on a 1st.
                        If Utils.GetLastDayInMonth(controller.Reservering.Aankomstdatum.Date).AddDays(1) <> controller.Reservering.Vertrekdatum.Date OrElse controller.Reservering.Aankomstdatum.Day > 1 Then
                            ' Holds a daily rate and is overwritten for each priced row.
                            Dim eenmaligeUitbetaling As Decimal
                            For i = 0 To controller.Reservering.ReserveringRegel.Count - 1
                                Dim reg As ReserveringRegel = controller.Reservering.ReserveringRegel(i)
                                If reg.Accommodatie.HasValue Then
                                    ' Daily accommodation rate is the price for the whole arrival
                                    ' month (1st of that month to 1st of the next) divided by its
                                    ' number of days. For example, 930 for a 31-day month gives 30
                                    ' per day.
                                    eenmaligeUitbetaling = (controller.BepaalAccommodatiePrijs(reg, AccommodatieLijstController.InstanceGet().GetById(reg.Accommodatie.Value, Nothing), New Date(controller.Reservering.Aankomstdatum.Year, controller.Reservering.Aankomstdatum.Month, 1),
                                            Utils.GetLastDayInMonth(controller.Reservering.Aankomstdatum.Date).AddDays(1), New List(Of Actie), New List(Of Actie),
                                          New List(Of Garrofen.Data.Models.Rateplan), Nothing, Nothing).Prijs.Price / Date.DaysInMonth(controller.Reservering.Aankomstdatum.Year, controller.Reservering.Aankomstdatum.Month))
                                    ' Unit price becomes the daily rate times the days between
                                    ' arrival and departure: 30 per day over 10 days gives 300.
                                    controller.WijzigEenheidPrijs(i, eenmaligeUitbetaling * DateDiff(DateInterval.Day, controller.Reservering.Aankomstdatum.Date, controller.Reservering.Vertrekdatum.Date))
                                ElseIf reg.Extrakosten.HasValue Then
                                    ' Deposit rows (code waarborg, any letter case) keep their
                                    ' price; other extra costs are prorated from their
                                    ' VAT-inclusive price in the same way.
                                    If KostenLijstController.InstanceGet().GetKostenById(reg.Extrakosten.Value, Nothing).Code.ToLower() <> "waarborg" Then
                                        eenmaligeUitbetaling = (KostenLijstController.InstanceGet().GetKostenById(reg.Extrakosten.Value, Nothing).PrijsInclusiefBtw / Date.DaysInMonth(controller.Reservering.Aankomstdatum.Year, controller.Reservering.Aankomstdatum.Month))
                                        controller.WijzigEenheidPrijs(i, eenmaligeUitbetaling * DateDiff(DateInterval.Day, controller.Reservering.Aankomstdatum.Date, controller.Reservering.Vertrekdatum.Date))
                                    End If
                                End If
                                ' Every row is locked, whether or not its price was changed above.
                                controller.LockRow(i, True)
                            Next
                        End If
                        ' The invoice is created only after the unit prices have been set, and
                        ' payment dates are calculated after it.
                        controller.MaakFactuur(Date.Now)
                        controller.BerekenBetaaldatums()
                        If definitief Then
                            controller.Update(UpdateCheckAction.Allowed, True, True, False)
                        End If
                        ' Filled in both modes but only read for the mail attachment in final
                        ' mode.
                        Dim memStream As MemoryStream = New MemoryStream()

                        ' Only the first invoice layout id is used, both for the PDF and for the
                        ' mail text. First throws when the list is empty, which lands in errorList
                        ' for this reservation.
                        Dim reports As Integer() = ReserveringLayoutLijstController.GetReserveringLayoutIdsByType(LayoutType.Factuur)
                        Dim factuurReport As XtraReport = controller.GetReport(ReserveringStatus.Factuur, reports.First, "nl")
                        factuurReport.ExportToPdf(memStream)
                        If definitief Then

                            Using mailMessage = New MailMessage()
                                ' The export leaves the stream at its end; rewinding lets the
                                ' attachment read the whole PDF.
                                memStream.Position = 0
                                mailMessage.Attachments.Add(New Attachment(memStream, $"Factuur {controller.Reservering.Factuurnummer}.pdf"))

                                ' Language 1 is used when the reservation has no customer.
                                Dim taal As Integer = 1
                                If controller.Reservering.Klant IsNot Nothing Then
                                    taal = controller.Reservering.Klant.Taal
                                End If
                                Dim rlt As ReserveringLayoutTaal = New ReserveringLayoutBeheerController().GetForPrint(reports.First, taal)

                                mailMessage.From = New MailAddress(onlineInstellingen.EmailAdres, onlineInstellingen.EmailNaam)
                                Using emailEditor As BriefReserveringDesigner = New BriefReserveringDesigner(BriefType.Algemeen, rlt.EmailTekst)
                                    emailEditor.ReserveringMailMergeBindingSource.DataSource = New ReserveringMailMerge(controller.Reservering, "")
                                    ' The layout's RTF text is merged with the reservation data
                                    ' through the designer's binding source, using comma decimals
                                    ' and dot group separators. The merged RTF is then copied into
                                    ' the designer's editor.
                                    Using templateSource As DevExpress.XtraRichEdit.RichEditDocumentServer = New DevExpress.XtraRichEdit.RichEditDocumentServer()
                                        templateSource.RtfText = rlt.EmailTekst
                                        templateSource.Options.MailMerge.DataSource = emailEditor.ReserveringMailMergeBindingSource
                                        templateSource.Options.MailMerge.ViewMergedData = True
                                        templateSource.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                                        templateSource.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                                        emailEditor.RichEditControl1.RtfText = templateSource.RtfText
                                    End Using
                                    ' The exporter is given the editor and the message; afterwards
                                    ' the body is set to the editor's HTML.
                                    Dim exporter As New RichEditMailMessageExporter(emailEditor.RichEditControl1, mailMessage)
                                    exporter.Export()

                                    mailMessage.Body = emailEditor.RichEditControl1.HtmlText
                                End Using
                                mailMessage.Subject = rlt.EmailOnderwerp
                                ' Without a customer address, the exception below is caught for
                                ' this reservation and listed. By then the invoice is already
                                ' created and, in final mode, saved, but it is neither mailed nor
                                ' written to the folder.
                                If Not String.IsNullOrWhiteSpace(controller.Reservering.Klant.Email) Then
                                    mailMessage.To.Add(New MailAddress(controller.Reservering.Klant.Email, controller.Reservering.Klant.Contactpersoon))
                                    ' The sender's own address gets a blind copy of each invoice
                                    ' mail.
                                    mailMessage.Bcc.Add(New MailAddress(onlineInstellingen.EmailAdres, onlineInstellingen.EmailNaam))
                                Else
                                    Throw New Exception("Kan geen mail verzenden omdat er geen email adres is ingevuld.")
                                End If

                                MailController.Send(mailMessage)
                            End Using
                        End If
                        ' A second report instance is generated for the file copy on disk.
                        With controller.GetReport(ReserveringStatus.Factuur, reports.First, "nl")
                            Dim locatiePdf As String = My.Settings.LocatiePdfnieuw
                            ' When the configured folder is missing, the user is asked to pick
                            ' one, and a confirmed choice is saved to settings. Cancelling keeps
                            ' the old path, so the question returns for the next reservation.
                            If Not Directory.Exists(locatiePdf) Then
                                Using dialog As New FolderBrowserDialog()
                                    dialog.Description = "Selecteer de map waarin u de pdf's wilt plaatsen"
                                    If dialog.ShowDialog() = DialogResult.OK Then
                                        locatiePdf = dialog.SelectedPath
                                        My.Settings.LocatiePdfnieuw = locatiePdf
                                        My.Settings.Save()
                                    End If
                                End Using
                            End If
                            If definitief Then
                                ' Final files are named by invoice number; proof files are named
                                ' by reservation number in a Proef subfolder, which is created
                                ' when missing.
                                .ExportToPdf($"{locatiePdf}\Factuur {controller.Reservering.Factuurnummer}.pdf")
                            Else
                                If Not Directory.Exists($"{locatiePdf}\Proef\") Then
                                    Directory.CreateDirectory($"{locatiePdf}\Proef\")
                                End If
                                .ExportToPdf($"{locatiePdf}\Proef\Reservering {reserveringNummer}.pdf")
                            End If

                        End With
                    Catch ex As Exception
                        ' Keyed by the reservation being processed when the failure occurred.
                        errorList.Add(res, ex)
                    End Try
                    ' Lets the window repaint and handle messages between reservations during the
                    ' long loop.
                    Application.DoEvents()
                Next
                If errorList.Count > 0 Then
                    Dim err = New System.Text.StringBuilder

                    For Each keyValue As KeyValuePair(Of Reservering, Exception) In errorList
                        err.AppendLine()
                        ' One line per failure, with reservation number, customer number and the
                        ' exception message.
                        err.AppendFormat("Fout opgetreden bij reservering {0}, klantnummer {1}: {2}", keyValue.Key.Reserveringnummer, keyValue.Key.Klant.Klantnummer(), keyValue.Value.Message)
                    Next

                    XtraMessageBox.Show($"Er zijn fouten opgetreden bij het verwerken van de prolongatienota's (fouten opgeslagen op {"c:\errors.txt"}): {err.ToString()}", "Fout opgetreden in Garrofen", MessageBoxButtons.OK,
                                        MessageBoxIcon.Error)
                    ' The collected text is written to errors.txt, appended directly to the
                    ' configured PDF location string.
                    File.WriteAllText(String.Concat(My.Settings.LocatiePdfnieuw, "errors.txt"), err.ToString())
                End If

                ' Reached even when some reservations failed; those are only reported.
                Return True
            Finally
                Cursor.Current = currentCursor
            End Try
        Catch ex As Exception
            ' Only errors outside the per-reservation catch arrive here, and the full exception
            ' text is shown.
            XtraMessageBox.Show($"Er is een fout opgetreden bij het verwerken van de prolongatienota's: {ex.ToString}", "Fout opgetreden in Garrofen", MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            Return False
        End Try

    End Function
End Class
