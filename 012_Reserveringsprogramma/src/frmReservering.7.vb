' Handles the ribbon commands of the reservation form: saving and closing, deleting, printing,
' emailing documents, splitting, blocking and accommodation or date changes, each forwarded to the
' reservation controller varController. Printing and emailing first call SetStatusReservering,
' which applies the status change for the chosen document type in _itemToCreate and saves when
' asked. They then strip empty lines and build the report in the customer's language for
' _layoutId. A preview undoes its status change afterwards with MaakLaatsteStatusOngedaan.
' Emailing uses a mail template when one exists and a transactional key is configured; otherwise
' it merges the report, exported as HTML, into the layout's RTF mail text through the ReportHTML
' document variable.
#Region "Imports"

Imports System.ComponentModel
Imports System.IO
Imports System.Text

Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraPrinting
Imports Garrofen.Dto.Resources
Imports Garrofen.Data.Models
Imports Garrofen.Data

Imports Reserveringsprogramma.My.Resources
Imports System.Security.Policy
Imports Garrofen.Data.Interfaces
Imports DevExpress.XtraPrintingLinks

#End Region

Partial Public Class frmReservering
	Inherits RibbonForm
	Implements IObserver(Of Reservering, ViewUpdateArgs)

	' De komponent voor afhandeling van de reservering

	Private Sub btnSluiten_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
		Me.Close()
	End Sub

	''' <summary>
	''' The form closes as soon as OnItemVerwijderen returns; this handler itself asks for no
	''' confirmation.
	''' </summary>
	Private Sub btnVerwijderen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVerwijderen.ItemClick
		OnItemVerwijderen()
		Me.Close()
	End Sub

	''' <summary>
	''' Observer flag required by IObserver; the save-and-close handler sets it to True before
	''' saving, and nothing in this file resets it.
	''' </summary>
	Public Property DisableNotify As Boolean Implements IObserver(Of Reservering, ViewUpdateArgs).DisableNotify

	Private Sub btnEmailen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnEmailen.ItemClick
		'Wordt geactiveerd vanaf het dropdown menu

		If varController.Reservering.KlantID = 0 Then
			' A customer ID of 0 means no customer is set; layout language and report language
			' both come from the customer, so the mail cannot be built.
			XtraMessageBox.Show(Me, UIStrings.UHeeftNogGeenKlantGeselecteerd, UIStrings.KlantIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			Exit Sub
		End If

		' A save is requested when the controller has unsaved changes or the current status
		' differs from the document type; a False result means a cancelled cancellation dialog or
		' a failed save, and the mail is dropped.
		Try
			' Voorafgaand aan emailen eerst bewaren.
			If Not SetStatusReservering(varController.NeedsSave() OrElse Not varController.Reservering.Status = _itemToCreate) Then Exit Sub

			Using layoutController = New ReserveringLayoutBeheerController
				Dim klant = KlantLijstController.GetById(Reservering.KlantID)
				Dim layout = layoutController.GetForPrint(_layoutId, klant.Taal)
				' GetForPrint returns Nothing when the layout has no version in the customer's
				' language, so the user is told and nothing is sent.
				If layout Is Nothing Then
					XtraMessageBox.Show(
						Me,
						$"Geen layout {_layoutId} gevonden voor de gekozen taal (Klant {Reservering.KlantID}).",
						"Layout niet beschikbaar",
						MessageBoxButtons.OK,
						MessageBoxIcon.Information)
					Exit Sub
				End If

				' Haal reservering uit controller zonder lege regels.
				varController.RemoveEmptyRegels()

				' The report is built once and disposed after either mail path; the language code
				' comes from Taal1, while the layout lookup above used Taal.
				Using document = varController.GetReport(_itemToCreate, _layoutId, klant.Taal1.Code)

					' Is er een mail template en een mandrill key beschikbaar? Gebruik dan mandrill
					If Not String.IsNullOrWhiteSpace(layout.MailTemplate) AndAlso Not String.IsNullOrWhiteSpace(OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().MailChimpTransactionalKey) Then

						' Maak een stream voor het rapport om als bijlage mee te sturen.
						Using stream As New MemoryStream
							' With NoAttachment set, the stream stays empty but is still passed to
							' the mail form.
							If Not layout.ReserveringLayout.NoAttachment Then
								document.ExportToPdf(stream)
								' Rewind after export so the mail form reads the PDF from its
								' first byte.
								stream.Position = 0
							End If

							' Maak een mail message aan
							Using view = New frmMailMessage(varController.Reservering, varController.GetReportPlaceholder.Reservering, stream, layout.MailTemplate, _mandrillController, layout.EmailOnderwerp, _layoutId, _itemToCreate.ToEnumString)
								view.StartPosition = FormStartPosition.CenterParent

								' Only a confirmed send is recorded as an audit message with the
								' layout name.
								If view.ShowDialog(Me) = DialogResult.OK Then
									AddSystemMessageForCurrentUser(String.Format("[UserSendEmailDocument] {0}", layout.ReserveringLayout.Naam))
								End If

							End Using
						End Using
						' The template path is complete, so the RTF fallback below must not run as
						' well.
						Exit Sub
					End If

					' Fallback path: the report is exported as one self-contained HTML file with
					' embedded images and inline CSS so it can be inserted into the RTF mail body
					' as a whole.
					Using stream As New MemoryStream
						document.ExportOptions.Html.EmbedImagesInHTML = True
						document.ExportOptions.Html.ExportMode = HtmlExportMode.SingleFile
						document.ExportOptions.Html.UseHRefHyperlinks = True
						document.ExportOptions.Html.InlineCss = True
						document.ExportOptions.Html.TableLayout = True
						document.ExportToHtml(stream)
						stream.Position = 0

						' The reader and stream must stay open while the mail form is shown,
						' because the document variable handler reads them whenever fields are
						' recalculated.
						Using reader As New StreamReader(stream)
							Dim selectedRegels As New List(Of ReserveringMailMerge)
							' The merge source holds exactly one record: the reservation plus the
							' memo text from varControl.
							selectedRegels.Add(New ReserveringMailMerge(varController.Reservering, varControl.txtMemo.Text))

							Using doc = New RichEditDocumentServer
								' The lambda captures the HTML stream and its reader so
								' Document_CalculateDocumentVariable can fill the ReportHTML field
								' from them.
								AddHandler doc.Document.CalculateDocumentVariable, Sub(s, ev) Document_CalculateDocumentVariable(s, ev, stream, reader)
								doc.RtfText = layout.EmailTekst
								doc.Options.MailMerge.DataSource = selectedRegels
								doc.Options.MailMerge.ViewMergedData = True
								' Number masks in merge fields use a comma as decimal separator
								' and a dot for grouping, so 1234.5 with a two-decimal mask shows
								' as 1.234,50.
								doc.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
								doc.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."

								' Maak een stream voor het rapport om als bijlage mee te sturen.
								Using rpt As New MemoryStream
									' The PDF attachment goes into a separate stream, because the
									' first stream now holds the HTML export; the same
									' NoAttachment rule applies.
									If Not layout.ReserveringLayout.NoAttachment Then
										document.ExportToPdf(rpt)
										rpt.Position = 0
									End If

									' Maak een mail message aan
									Using view = New frmMailMessage(varController.Reservering, rpt, doc, layout.EmailOnderwerp, _layoutId, _itemToCreate.ToEnumString)
										view.StartPosition = FormStartPosition.CenterParent

										If view.ShowDialog(Me) = DialogResult.OK Then
											AddSystemMessageForCurrentUser(String.Format("[UserSendEmailDocument] {0}", layout.ReserveringLayout.Naam))
										End If

									End Using
								End Using
							End Using
						End Using
					End Using
				End Using
			End Using
		Catch ex As Exception
			' Only this handler reports the exception to RayGun before showing its message.
			RayGun.SendException(ex)
			XtraMessageBox.Show(Me, ex.Message, ResourceStrings.ErrorDuringEmail, MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub

	''' <summary>
	''' Applies the status change that belongs to _itemToCreate, then saves when opslaan is True.
	''' The change is made in memory even when opslaan is False, which is why preview callers undo
	''' it. Returns False when the cancellation dialog is cancelled or Opslaan fails, and True in
	''' every other case unless an exception escapes.
	''' </summary>
	Private Function SetStatusReservering(ByVal opslaan As Boolean) As Boolean
		' This flag decides only whether a status-change audit message is written; whether to save
		' is decided by opslaan.
		Dim neadsSaving As Boolean

		Select Case _itemToCreate
			Case ReserveringStatus.AanvullendeOrder
				' AanvullendeOrder makes no status change here.
				neadsSaving = False
			Case ReserveringStatus.Bevestiging
				' For any status other than 3, 8, 12 or 13 a confirmation is made; the audit
				' message is only logged when the status is 1 afterwards.
				If Not varController.Reservering.Status = 3 AndAlso Not varController.Reservering.Status = 12 AndAlso Not varController.Reservering.Status = 8 AndAlso Not varController.Reservering.Status = 13 Then
					varController.MaakBevestiging(Date.Now)
					neadsSaving = (varController.Reservering.Status = 1)
				End If
			Case ReserveringStatus.Annulering
				' Cancellation is only possible from status 0, 1 or 2; the dialog offers the
				' cancel reasons of the chosen layout.
				If varController.Reservering.Status = 0 OrElse varController.Reservering.Status = 1 OrElse varController.Reservering.Status = 2 Then

					Dim layoutItem = ReserveringLayoutLijstController.InstanceGet().GetById(_layoutId)

					Using frm As New frmBeforeCancellation(varController, False, layoutItem.CancelReasons)
						frm.StartPosition = FormStartPosition.CenterParent

						If frm.ShowDialog() = DialogResult.OK Then
							neadsSaving = True

							' Percentage to refund, the chosen cancellation lines and the typed
							' reason come from the dialog; dates are stamped with the current
							' time.
							varController.MaakAnnulering(Date.Now, frm.PercentageTeRetouneren, frm.Cancellation.Lines, Nothing, Nothing, frm.txtCancelReason.Text)
						Else
							' Cancelling the dialog leaves the reservation unchanged and stops the
							' caller.
							Return False
						End If
					End Using
				End If
			Case ReserveringStatus.Creditering
				' A credit note is only made from status 10; any other status leaves it untouched.
				If varController.Reservering.Status = 10 Then
					neadsSaving = True
					varController.MaakCreditering(Date.Now)
				End If
			Case ReserveringStatus.AanvullendeFactuur, ReserveringStatus.Factuur
				' Invoice and additional invoice share the same rule: a change only from status 0,
				' 1 or 9.
				If varController.Reservering.Status = 0 OrElse varController.Reservering.Status = 1 OrElse varController.Reservering.Status = 9 Then
					neadsSaving = True
					varController.MaakFactuur(Date.Now)
				End If
		End Select

		If opslaan Then
			' Close and save buttons are disabled before saving so a second click cannot start
			' another save.
			Me.btnSluiten.Enabled = False
			EnableDisableOpslaanButtons(False)

			' Bewaren van de wijzigingen en opnieuw laden.
			Dim isSaved = Me.Opslaan()

			' The status message is written after Opslaan returns, independent of isSaved.
			If (neadsSaving) Then
				AddSystemMessageForCurrentUser(String.Format("[UserChangedStatusTo] [{0}]", _itemToCreate))
			End If

			Return isSaved
		End If

		' Without a save request any status change stays in memory only.
		Return True
	End Function

	''' <summary>
	''' One handler serves four buttons. Preview does not save, adds a watermark and undoes the
	''' status change. Print saves and shows the preview dialog, quick print saves and prints
	''' silently, and save-on-send only saves.
	''' </summary>
	Private Sub btnAfdrukken_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAfdrukvoorbeeld.ItemClick, btnAfdrukken.ItemClick, btnSnelAfdrukken.ItemClick, btnOpslaanBijVerzenden.ItemClick

		If varController.Reservering.KlantID = 0 Then
			XtraMessageBox.Show(Me, UIStrings.UHeeftNogGeenKlantGeselecteerd, UIStrings.KlantIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			Exit Sub
		End If

		Try
			' Voor de concepten eerst bewaren
			Dim oldStatus = varController.Reservering.Status
			' For the preview button this is always False, so SetStatusReservering changes the
			' status in memory only.
			Dim needsSaving = (e.Item Is btnAfdrukken OrElse e.Item Is btnSnelAfdrukken OrElse e.Item Is btnOpslaanBijVerzenden) AndAlso (varController.NeedsSave OrElse Not oldStatus = _itemToCreate)

			Try
				If Not SetStatusReservering(needsSaving) Then
					' On a cancelled dialog or failed save the in-memory status is set back to
					' oldStatus.
					If Not varController.Reservering.Status = oldStatus Then
						varController.MaakLaatsteStatusOngedaan(oldStatus)
					End If
					Exit Sub
				End If

			Catch ex As SyncException
				' A sync error here is shown, but the handler goes on to print.
				XtraMessageBox.Show(Me, ex.Message, "Fout bij bijwerken bezetting", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			End Try
			' Save-on-send stops once the status change and save are done.
			If (e.Item Is btnOpslaanBijVerzenden) Then
				Exit Sub
			End If
			' Haal reservering uit controller zonder lege regels.
			varController.RemoveEmptyRegels()

			Dim klant = KlantLijstController.GetById(Reservering.KlantID)

			Dim document = varController.GetReport(_itemToCreate, _layoutId, klant.Taal1.Code)
			If e.Item Is btnAfdrukvoorbeeld Then
				' The watermark marks the preview as a draft; it is set only for the preview
				' button.
				document.Watermark.Text = UIStrings.Concept
				document.Watermark.ShowBehind = True
				document.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
				document.Watermark.Font = New Font("Arial", 132, FontStyle.Bold)
				document.Watermark.ForeColor = Color.Gainsboro
			End If

			Using tool = New ReportPrintTool(document, False)
				' EndPrint records an audit message; the handler is detached after the dialog or
				' print so it is not left on the printing system.
				AddHandler tool.PrintingSystem.EndPrint, AddressOf UserPrintedDocument

				If e.Item Is btnAfdrukken OrElse e.Item Is btnAfdrukvoorbeeld Then
					' The preview ribbon hides its quick access toolbar and shows a blank 32 by 32
					' bitmap as application icon.
					tool.PreviewRibbonForm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
					tool.PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
					tool.PreviewRibbonForm.AllowFormGlass = DevExpress.Utils.DefaultBoolean.False

					tool.ShowRibbonPreviewDialog()
				Else
					' Silent print the document
					tool.Print()
				End If

				RemoveHandler tool.PrintingSystem.EndPrint, AddressOf UserPrintedDocument
			End Using

			' The preview kept no save, so any status change made for it is undone.
			If e.Item Is btnAfdrukvoorbeeld Then
				If Not varController.Reservering.Status = oldStatus Then
					varController.MaakLaatsteStatusOngedaan(oldStatus)
				End If
			End If
		Catch ex As AnnuleringException
			XtraMessageBox.Show(Me, ex.Message, UIStrings.FoutBijHetAnnulerenVanDeReservering, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
		Catch exSync As SyncException
			XtraMessageBox.Show(Me, exSync.Message, "Fout bij bijwerken bezetting", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
		Catch exAll As Exception
			' Other errors show the full exception text, including the stack trace.
			XtraMessageBox.Show(Me, exAll.ToString, "Fout bij opslaan", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
		End Try
	End Sub

	Private Sub UserPrintedDocument(ByVal sender As Object, ByVal e As EventArgs)
		' The layout name is looked up again by _layoutId at the moment printing ends.
		AddSystemMessageForCurrentUser(String.Format("[UserPrintedDocument] {0}", ReserveringLayoutLijstController.InstanceGet().GetById(_layoutId).Naam))
	End Sub

	Private Sub btnVerwijderLaatste_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
		Me.varController.VerwijderStatus()
	End Sub

	Private Sub btnOpslaanSluiten_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOpslaanSluiten.ItemClick
		DisableNotify = True
		' Disable button to prevent dubbele button clicks.
		Me.btnSluiten.Enabled = False
		EnableDisableOpslaanButtons(False)

		Try
			' Stop a possible " A synced item was modified by another user! " popup
			varControl.StopTimer()

			' A failed save returns early, so the form stays open.
			If Opslaan() Then
			Else
				'save was NOT successful.
				Exit Sub
			End If
		Catch exAll As Exception
			'Dit geval kan niet acheruit, dus geen herstel actie nodig.
			XtraMessageBox.Show(Me, exAll.ToString, UIStrings.GARROFENReserveringen, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
		'Opslaan was OK, so wait and close this form
		WaitUntilAsyncFinished()
		' The form closes only after pending asynchronous work has finished.
		Me.Close()
	End Sub

	Private Sub btnSluiten_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSluiten.ItemClick
		Me.Close()
	End Sub

	''' <summary>
	''' The controller creates a copy for the given accommodation, and Read loads that copy into
	''' this form.
	''' </summary>
	Public Sub Copy(ByVal accommodatieId As Integer)
		Dim newRes = varController.MaakKopie(accommodatieId)
		Read(newRes)
	End Sub

	''' <summary>
	''' Needs either the limited move right or the full edit right. The user confirms a message that
	''' lists the changes, and True means the move was done. After an exception the error is shown
	''' and the function falls through, so VB returns False.
	''' </summary>
	Public Function ChangeAccommodatie(ByVal oldId As Integer, ByVal newId As Integer, ByVal aankomstdatum As Date?, ByVal vertrekdatum As Date?) As Boolean
		If (Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_MoveAccommodation") AndAlso Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit")) Then
			' Deze gebruiker mag de accommodatie niet wijzigen
			Return False
		End If

		Try
			Dim msg As New StringBuilder
			' The already-invoiced warning always heads the message, whether or not anything below
			' differs.
			msg.AppendFormat(UIStrings.LetOpDeReserveringIsAlGefactureerdX0X0ErWo, vbCrLf)
			msg.AppendLine().AppendLine(UIStrings.WijzigingenOpslaan)
			If Not oldId = newId Then
				Dim oldAcc = AccommodatieLijstController.InstanceGet.GetById(oldId, Nothing)
				Dim newAcc = AccommodatieLijstController.InstanceGet.GetById(newId, Nothing)
				' The accommodation line is added only when the old and new IDs differ.
				msg.AppendLine().AppendFormat("{0} {2} > {3}", UIStrings.Accommodatie & ": ", vbTab, oldAcc.Naam, newAcc.Naam)
			End If
			' With a Nothing date the comparison yields Nothing, which If treats as False, so the
			' date line only appears for real differences.
			If aankomstdatum <> varController.Reservering.Aankomstdatum OrElse vertrekdatum <> varController.Reservering.Vertrekdatum Then
				msg.AppendLine().AppendFormat("{0} {2} > {3}", UIStrings.Datum1, vbTab, String.Format("{0:d}/ {1:d}", varController.Reservering.Aankomstdatum, varController.Reservering.Vertrekdatum), String.Format("{0:d} / {1:d}", aankomstdatum, vertrekdatum))

			End If

			If XtraMessageBox.Show(Me, msg.ToString, UIStrings.LetOp, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
				varController.MoveToAccommodation(oldId, newId, aankomstdatum, vertrekdatum, Nothing, Nothing)

				Return True
			Else
				Return False
			End If

		Catch ex As Exception
			XtraMessageBox.Show(Me, ex.Message, UIStrings.FactuurNietAangepast, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
		End Try
	End Function
	''' <summary>
	''' This wrapper and the three below only forward the change to the controller; none of them
	''' saves.
	''' </summary>
	Public Sub VerwijderAccommodatie(ByVal accommodatieId As Integer)
		varController.RemoveAccommodatie(accommodatieId, False)
	End Sub

	Public Sub AddAccommodatie(ByVal accommodatieId As Integer)
		varController.AddAccommodatie(accommodatieId, True, Nothing, Nothing, False)
	End Sub

	Public Sub wijzigAankomstdatum(ByVal aankomst As Date)
		varController.WijzigAankomstDatum(aankomst)
	End Sub
	Public Sub wijzigVertrekdatum(ByVal vertrek As Date)
		varController.WijzigVertrekDatum(vertrek)
	End Sub

	Private Sub btnBlokkering_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnBlokkering.ItemClick
		' Only a blocked reservation in status 2, 8, 10 or 12 asks for confirmation before the
		' block changes.
		If varController.Reservering.Geblokkeerd AndAlso (varController.Reservering.Status = 2 OrElse varController.Reservering.Status = 8 OrElse varController.Reservering.Status = 10 OrElse varController.Reservering.Status = 12) Then
			If XtraMessageBox.Show(Me, String.Format(UIStrings.LetOpDezeReserveringIsAlGefactureerdX0X0UM, vbCrLf), UIStrings.LetOp, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
				Exit Sub
			End If
		End If

		Try
			' Down already holds the new wanted state; on failure it is flipped back so the button
			' matches the reservation.
			varController.WijzigBlokkering(Me.btnBlokkering.Down, True)
		Catch ex As Exception
			XtraMessageBox.Show(Me, ex.Message, UIStrings.BlokkeringNietOpgeheven, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			Me.btnBlokkering.Down = Not Me.btnBlokkering.Down
		End Try
	End Sub

	Private Sub btnNieuweOrder_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuweOrder.ItemClick

		Try

			' The new order form is linked to this reservation's ID and shown without blocking
			' this form.
			Dim frm = New frmReservering
			frm.StartPosition = FormStartPosition.CenterParent
			frm.CreateOrderReservering(varController.Reservering.ID)
			frm.Show()

		Catch exAll As Exception
			XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenVanDeOrderX0, exAll.Message), UIStrings.OrderMakenMislukt, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub

	Private Sub btnSplitsen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSplitsen.ItemClick
		Try
			' In status 9, 10, 12 or 13 the lines without accommodation are copied to the base
			' reservation and locked. All lines are then removed here and the form saves and
			' closes. In other statuses the selected lines are split into a new order.
			If varController.Reservering.Status = 10 OrElse varController.Reservering.Status = 9 OrElse varController.Reservering.Status = 12 OrElse varController.Reservering.Status = 13 Then
				' Without a base reservation controller there is nowhere to move lines, so nothing
				' changes.
				If _baseController Is Nothing Then
					Exit Sub
				End If

				' Automatic empty lines are suppressed while copying so none are added between the
				' copied lines.
				_baseController.DisableAddEmptyRegel = True

				' De resterende regels verplaatsen naar de eerste reservering
				For i As Integer = 0 To varController.Reservering.ReserveringRegel.Count - 1
					Dim oldRegel = varController.Reservering.ReserveringRegel(i)

					' Accommodation lines are not copied; they disappear with the removal below.
					If oldRegel.Accommodatie Is Nothing Then
						Dim regelIndex = _baseController.AddReserveringRegel(oldRegel.RegelSoort)

						' Only extra-cost lines carry code, price, VAT, term and count; other
						' lines get only their description.
						If Not oldRegel.Extrakosten Is Nothing Then
							_baseController.WijzigCode(regelIndex, oldRegel.Extrakosten.Value)
							_baseController.WijzigEenheidPrijs(regelIndex, oldRegel.EenheidPrijs)
							_baseController.WijzigBtw(regelIndex, oldRegel.Percentage)
							_baseController.WijzigTermijn(regelIndex, oldRegel.AantalNachten)
							_baseController.WijzigAantal(regelIndex, oldRegel.Aantal)
						End If

						_baseController.WijzigOmschrijving(regelIndex, oldRegel.Omschrijving)
						_baseController.LockRow(regelIndex, True)
					End If
				Next

				' Alle regels verwijderen
				For i As Integer = varController.Reservering.ReserveringRegel.Count - 1 To 0 Step -1
					' Removing from the end keeps the remaining indexes valid; with three lines,
					' indexes 2, 1 and 0 are removed in turn.
					varController.RemoveReserveringRegel(i)
				Next

				_baseController.DisableAddEmptyRegel = False
				' Refreshes the base reservation once, after all copied lines are in place.
				_baseController.Update(UpdateCheckAction.None, False, True, False)

				Try
					' The form closes only after a successful save.
					If Opslaan() Then
						Me.Close()
					Else
						'save was NOT successful.
					End If
				Catch ex As Exception

				End Try
			Else
				Using frm As New frmReserveringSpitsen(varController.Reservering, True)
					frm.StartPosition = FormStartPosition.CenterParent

					If frm.ShowDialog(Me) = DialogResult.OK Then
						' SplitLines returns the line IDs that the new order reservation takes
						' over.
						Dim regelIds = varController.SplitLines(frm.SelectedIds)

						Dim newRes = New frmReservering
						newRes.StartPosition = FormStartPosition.CenterParent
						newRes.CreateOrderReservering(varController.Reservering.ID, regelIds)
						newRes.Show()
					End If
				End Using
			End If

		Catch exAll As Exception
			XtraMessageBox.Show(Me, String.Format(UIStrings.FoutBijHetMakenVanDeOrderX0, exAll.Message), UIStrings.OrderMakenMislukt, System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub

	Private Sub btnReizigerToevoegen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnReizigerToevoegen.ItemClick
		varControl.EditReizigers()
	End Sub

	Private Sub mnuVerzenden_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuVerzenden.BeforePopup
		' _itemToCreate is set from the button that opened the menu, before any menu item can use
		' it.
		DetermineItemToCreate(DirectCast(mnuVerzenden.Activator, DevExpress.XtraBars.BarButtonItemLink).Item)

		' For the cancellation button the third menu item is hidden; Is compares the two caption
		' strings by reference.
		If DirectCast(mnuVerzenden.Activator, DevExpress.XtraBars.BarButtonItemLink).Caption Is btnAnnulering.Caption Then
			mnuVerzenden.ItemLinks(2).Visible = False
		Else
			mnuVerzenden.ItemLinks(2).Visible = True
		End If
	End Sub

	Private Sub lblWarning_Click(sender As Object, e As EventArgs) Handles lblWarning.Click
		' Clicking the warning corrects the VAT rates only when the check fails.
		If Not varController.ControleerBtw() Then
			varController.BtwTarievenCorrigeren()
		End If
	End Sub
	''' <summary>
	''' Fills the ReportHTML document variable of the mail text with the report exported as HTML,
	''' read again from the start of its stream.
	''' </summary>
	Private Sub Document_CalculateDocumentVariable(sender As Object, e As DevExpress.XtraRichEdit.CalculateDocumentVariableEventArgs, stream As Stream, reader As StreamReader)
		If e.VariableName = "ReportHTML" Then
			Dim htmlServer As New RichEditDocumentServer()
			' Fields can be calculated more than once, and earlier reads leave the stream at its
			' end. DiscardBufferedData drops the reader's buffer, because after the rewind the
			' buffered text would no longer match the stream position.
			stream.Position = 0
			reader.DiscardBufferedData()
			htmlServer.HtmlText = reader.ReadToEnd()
			' The value is a document server rather than a string, so the field is filled with the
			' HTML's formatted content; Handled stops default handling.
			e.Value = htmlServer
			e.Handled = True
		End If
	End Sub
End Class
