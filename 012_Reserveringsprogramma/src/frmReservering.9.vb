' Handles the reservation form's letter buttons and its Airbnb accept/decline button. A letter
' click first requires a selected customer, then loads that letter layout in the customer's
' language. If the letter has a mail template and a transactional mail key is configured, it goes
' straight to a templated mail dialog. Otherwise it mail-merges the RTF letter with the
' reservation and routes it to print, preview, email, PDF attachment or save, chosen by the
' clicked button's caption. Because of Option Compare Text, those caption matches ignore case.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Preview

Partial Public Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of Reservering, ViewUpdateArgs)

    ''' <summary>
    ''' Each letter button carries its LayoutBrief in Tag; its Caption selects the action.
    ''' Successful actions are logged through AddSystemMessageForCurrentUser with the letter's name.
    ''' </summary>
    Private Async Sub briefItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)

        ' A KlantID of 0 means no customer is linked yet. The check must run before
        ' KlantLijstController.GetById, which supplies the language used to pick the letter.
        If varController.Reservering.KlantID = 0 Then
            XtraMessageBox.Show(Me, My.Resources.UIStrings.UHeeftNogGeenKlantGeselecteerd, My.Resources.UIStrings.KlantIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim bi As DevExpress.XtraBars.BarButtonItem = CType(e.Item, DevExpress.XtraBars.BarButtonItem)

        ' The lookup uses the layout ID from the button plus the customer's language. A Nothing
        ' result means that letter has no version in that language.
        Dim brief = New Controllers.LayoutBriefBeheerController().GetForPrint(
            CType(CType(bi, BarItem).Tag, LayoutBrief).ID, Controllers.KlantLijstController.GetById(varController.Reservering.KlantID).Taal)

        If (brief Is Nothing) Then
            XtraMessageBox.Show(Me, $"Geen brief gevonden voor de gekozen taal.")
            Return
        End If

        ' The templated mail route needs both values to be non-blank; if either is missing, the
        ' RTF merge path below is used. The Return after the dialog stops the RTF path from also
        ' running.
        If Not String.IsNullOrWhiteSpace(brief.MailTemplate) AndAlso Not String.IsNullOrWhiteSpace(OnlineInstellingenBeheerController.InstanceGet.GetObservableObject().MailChimpTransactionalKey) Then
            Using frm = New frmMailMessage(varController.Reservering, varController.GetReportPlaceholder.Reservering, brief.Onderwerp, brief.MailTemplate, _mandrillController)
                frm.StartPosition = FormStartPosition.CenterParent
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    AddSystemMessageForCurrentUser($"[UserSendEmailLetter] {CType(CType(bi, BarItem).Tag, LayoutBrief).Naam}")
                End If

            End Using
            Return
        End If

        Using designer = New BriefReserveringDesigner(Controllers.BriefType.Normal, brief.Brief)

            ' The merge source is built from the current reservation and the memo box's live text,
            ' so memo edits made on screen appear in the letter.
            designer.ReserveringMailMergeBindingSource.DataSource = New ReserveringMailMerge(varController.Reservering, varControl.txtMemo.Text)

            ' A separate document server performs the mail merge. Its resulting RTF is then copied
            ' into the designer's RichEditControl, which every action below works on.
            Using server = New DevExpress.XtraRichEdit.RichEditDocumentServer()
                server.RtfText = brief.Brief

                server.Options.MailMerge.DataSource = designer.ReserveringMailMergeBindingSource
                server.Options.MailMerge.ViewMergedData = True

                ' Numeric merge masks use a comma for decimals and a dot for grouping. For
                ' example, 1234.5 under a grouped two-decimal mask renders as 1.234,50.
                server.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                server.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."

                designer.RichEditControl1.RtfText = server.RtfText

                ' If the caption matches none of these cases, nothing happens and nothing is
                ' logged.
                Select Case CType(e.Item, BarItem).Caption
                    Case STR_Afdrukken
                        designer.RichEditControl1.ShowPrintDialog()
                        AddSystemMessageForCurrentUser($"[UserPrintedLetter] {CType(CType(e.Item, BarItem).Tag, LayoutBrief).Naam}")
                    Case ResourceStrings.QuickPrint

                        designer.RichEditControl1.Print()
                        AddSystemMessageForCurrentUser($"[UserPrintedLetter] {CType(CType(e.Item, BarItem).Tag, LayoutBrief).Naam}")

                    ' The preview wraps the rich edit control in a PrintableComponentLink to build
                    ' the document. The preview window's quick access toolbar and "Document" group
                    ' are hidden, and its icon is replaced with a blank 32x32 bitmap.
                    Case STR_Afdrukvoorbeeld
                        Using ps = New PrintingSystem(),
                            pl = New PrintableComponentLink(ps)
                            pl.Component = designer.RichEditControl1
                            pl.CreateDocument()

                            Using frm = New PrintPreviewRibbonFormEx()
                                frm.PrintingSystem = pl.PrintingSystem
                                frm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden

                                frm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                                Dim grp As RibbonPageGroup = frm.RibbonControl.Pages(0).Groups.GetGroupByName("Document")
                                If grp IsNot Nothing Then grp.Visible = False
                                frm.AllowFormGlass = DefaultBoolean.False

                                frm.ShowDialog(Me)
                            End Using

                        End Using
                    Case STR_Emailen
                        ' The mail dialog gets the merged document server, so the letter becomes
                        ' the message content rather than an attachment.
                        Using frm = New frmMailMessage(varController.Reservering, server, 0)
                            frm.txtOnderwerp.Text = brief.Onderwerp

                            frm.StartPosition = FormStartPosition.CenterParent
                            If frm.ShowDialog(Me) = DialogResult.OK Then
                                AddSystemMessageForCurrentUser($"[UserSendEmailLetter] {CType(CType(e.Item, BarItem).Tag, LayoutBrief).Naam}")
                            End If
                        End Using

                    Case STR_EmailenAlsBijlage
                        ' The PDF stays in memory and the stream remains open while the dialog is
                        ' shown. The attachment is named after the letter with ".pdf" appended.
                        Using mem As New IO.MemoryStream
                            designer.RichEditControl1.ExportToPdf(mem)
                            Using frm = New frmMailMessage(varController.Reservering, mem, brief.Naam & ".pdf")
                                frm.txtOnderwerp.Text = brief.Onderwerp
                                frm.StartPosition = FormStartPosition.CenterParent
                                If frm.ShowDialog(Me) = DialogResult.OK Then
                                    AddSystemMessageForCurrentUser($"[UserSendEmailLetter] {CType(CType(e.Item, BarItem).Tag, LayoutBrief).Naam}")
                                End If
                            End Using
                        End Using

                    Case STR_Opslaan
                        ' Saving is logged with the same UserPrintedLetter tag as printing.
                        designer.RichEditControl1.SaveDocumentAs()
                        AddSystemMessageForCurrentUser($"[UserPrintedLetter] {CType(CType(e.Item, BarItem).Tag, LayoutBrief).Naam}")
                End Select
            End Using
        End Using
    End Sub

    Private Async Sub AddSystemMessageForCurrentUser(ByVal message As String)


    End Sub

    ''' <summary>
    ''' The Airbnb reservation item is fetched before the dialog opens. Yes accepts, No declines,
    ''' and any other dialog result does nothing. Any exception in this path is shown as a message
    ''' box instead of propagating.
    ''' </summary>
    Private Async Sub btnAirbnbAccept_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAirbnbAccept.ItemClick
        Try

            Dim airbnbReservationItem = varController.GetAirbnbReservationItem()
            Using frm = New Reserveringsprogramma.frmAirbnbAccept
                Dim r = frm.ShowDialog(Me)
                If r = DialogResult.Yes Then
                    ' The final argument is True to accept and False to decline. A confirmation is
                    ' shown only when the service call returns True.
                    If Await GarrofenServices.AcceptReservation(airbnbReservationItem.ChannelReservationId, frm.txtMessageGuest.Text, frm.txtReason.Text, True) Then
                        XtraMessageBox.Show(Me, "Reservation accepted.")
                    End If
                ElseIf r = DialogResult.No Then
                    If Await GarrofenServices.AcceptReservation(airbnbReservationItem.ChannelReservationId, frm.txtMessageGuest.Text, frm.txtReason.Text, False) Then
                        XtraMessageBox.Show(Me, "Reservation declined.")
                    End If
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijMakenOrder, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub

End Class
