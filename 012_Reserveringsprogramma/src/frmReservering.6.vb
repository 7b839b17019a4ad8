' Keeps the reservation window's title, ribbon and warning label in step with the observed
' reservation, and handles closing, first display and several ribbon clicks. UpdateView is the
' observer callback: it reads the reservation and varController, rebuilds the letters submenu, and
' applies module and permission checks after the status-based choices so they win. The
' document-button handlers only record in _itemToCreate which status to produce. The other
' handlers open child dialogs and pass their results to varController. Closing confirms unsaved
' changes and stores the window geometry in the user settings.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms.ComponentModel
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.InstellingenModels
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraBars
Imports GarrofenBase = Garrofen.Data.Models.GarrofenBase
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit.Model
Imports Garrofen.Data.Models.ApiModels
Imports Garrofen.Business.UniversalPricingEngine
Imports System.Windows.Forms
Imports DevExpress.Utils

Partial Public Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of Reservering, ViewUpdateArgs)

#Region "Methodes"

    ''' <summary>
    ''' Runs top to bottom on every notification, and later assignments override earlier ones. For
    ''' example, btnSplitsen is made visible at the order/split check and can be hidden again by the
    ''' credit-status block or the module check. Exceptions are shown in a message box rather than
    ''' rethrown. The Finally block always clears the re-entry flag and reapplies read-only mode
    ''' when isReadonly is set.
    ''' </summary>
    Public Sub UpdateView(observable As Reservering, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Reservering, ViewUpdateArgs).UpdateView
        Try
            If observable Is Nothing Then
                Return
            End If
            ' Re-entry guard: any notification that arrives while this method is still running,
            ' including one caused by controller calls made here, returns at once instead of
            ' recursing.
            If _InViewUpdate Then Return
            _InViewUpdate = True


            Dim status = CType(observable.Status, ReserveringStatus)
            Dim statusText = status.ToEnumString

            ' With two arguments, If returns the invoice number when it is not Nothing, else the
            ' reservation number. For example, no invoice and reservation number 1234 gives
            ' "<status> 1234, <contact>". A missing customer is replaced by a new Klant, so
            ' Contactpersoon is never read from Nothing.
            Text = $"{statusText} {If(observable.Factuurnummer, observable.Reserveringnummer)}, {(If(observable.Klant, New Klant)).Contactpersoon}"

            If varController.NeedsSave Then
                Text += My.Resources.UIStrings.Gewijzigd
            End If
            EnableDisableOpslaanButtons(varController.NeedsSave)

            ' Credit card payment and splitting are available only when the controller reports no
            ' pending changes.
            btnCreditCard.Enabled = Not varController.NeedsSave
            btnSplitsen.Enabled = Not varController.NeedsSave


            If status = ReserveringStatus.GeannuleerdeFactuur OrElse status = ReserveringStatus.Annulering Then
                btnAnnuleringHerberekenen.Visibility = BarItemVisibility.Always
            Else
                btnAnnuleringHerberekenen.Visibility = BarItemVisibility.Never
            End If

            btnAnnuleringHerberekenen.Enabled = Not varController.NeedsSave

            ' Deleting is allowed only for a stored reservation (ID not 0) that has no invoice
            ' number.
            If observable.Factuurnummer IsNot Nothing OrElse observable.ID = 0 Then
                btnVerwijderen.Enabled = False
            Else
                btnVerwijderen.Enabled = True
            End If

            If My.Settings.EenvoudigInvoerReserveringen Then
                ' The "c" format uses the current culture's currency. For example, total 100 and
                ' paid 40 give "Totaal: 100,00 / Betaald: 40,00 / Te betalen: 60,00" with the
                ' culture's symbol. The amount to pay is simply total minus paid and can be
                ' negative.
                Dim message = String.Format("{0}: {1:c} / {2}: {3:c} / {4}: {5:c}", My.Resources.UIStrings.Totaal, varController.Reservering.TotaalInclusiefBtw,
                                                My.Resources.UIStrings.Betaald, varController.Reservering.Betaald, My.Resources.UIStrings.TeBetalen, varController.Reservering.TotaalInclusiefBtw - varController.Reservering.Betaald)
                varControl.DockPanel1.Text = message
                varControl.DockPanel1.TabText = message
            End If

            ' The arrangement is converted only on a Create notification for a reservation that
            ' has an ArrangementID.
            If viewUpdateArgs.IsCrudActie AndAlso viewUpdateArgs.CrudActie = CrudActie.Create AndAlso observable.ArrangementID IsNot Nothing Then
                varController.ConvertArrangement()
            End If

            chkIngechecked.Checked = observable.Ingechecked

            ' Three later checks can only narrow this: a missing invoice number disables it below,
            ' and so does a VerrekendInEindafrekening value further on. Together they require a
            ' stored, invoiced, unsettled reservation whose status is neither 8 nor 13.
            btnAnnulering.Enabled = observable.ID <> 0 AndAlso observable.Status <> 8 AndAlso observable.Status <> 13

            If observable.Factuurnummer Is Nothing Then
                btnAnnulering.Enabled = False
            End If


            ' The second assignment replaces the first, so only the
            ' "Planbord.Reserveringen.Blokkering" permission decides the enabled state.
            btnBlokkering.Enabled = GebruikerBeheerController.ActieToegestaan("_Reservations_NewEdit")
            btnBlokkering.Enabled = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Blokkering")

            btnBlokkering.Down = observable.Geblokkeerd

            ' Both buttons start hidden and appear only for a stored reservation not yet processed
            ' in a final settlement.
            btnNieuweOrder.Visibility = BarItemVisibility.Never
            btnSplitsen.Visibility = BarItemVisibility.Never
            If observable.ID <> 0 AndAlso observable.VerwerktInEindafrekening Is Nothing Then
                btnNieuweOrder.Visibility = BarItemVisibility.Always
                btnSplitsen.Visibility = BarItemVisibility.Always
            End If

            ' The credit card button needs both a non-blank API key in the settings and an active
            ' SnelStart module licence.
            If Not IsNullOrEmptyOrWhiteSpace(InstellingenBeheerController.InstanceGet.GetObservableObject.CcvApiKey) AndAlso LicentiecodeController.IsModuleActive(GarrofenModule.SnelStart) Then
                btnCreditCard.Visibility = BarItemVisibility.Always
            Else
                btnCreditCard.Visibility = BarItemVisibility.Never
            End If


            ' When the VAT check fails, the label is shown with whatever text it already holds.
            ' Otherwise a deletion takes precedence over a cancellation, and dates use the "D"
            ' (long date) pattern of the current culture.
            If Not varController.ControleerBtw Then
                lblWarning.Visible = True
            Else

                If observable.IsDeleted.HasValue Then
                    lblWarning.Visible = True
                    lblWarning.Text = $" {My.Resources.UIStrings.Verwijderd} - {observable.IsDeleted.Value:D}"

                ElseIf observable.Status = 3 OrElse observable.Status = 8 Then
                    lblWarning.Visible = True

                    lblWarning.Text = $"{My.Resources.UIStrings.Annulering} - {observable.CancellationReason} - {My.Resources.UIStrings.Annuleringsdatum}: {observable.Annuleringdatum.Value:D}"

                Else
                    lblWarning.Visible = False
                End If
            End If

            ' Called again at the end, after the module, permission and read-only changes, so the
            ' print buttons are filled twice per update.
            FillAfdrukButtons()


            ' Supplementary and credit documents get a reduced ribbon: confirmation, letters, new
            ' customer, plugins, travellers, new order and accommodations are hidden, and the
            ' cancel and reservation buttons are relabelled as credit and order.
            If status = ReserveringStatus.AanvullendeFactuur OrElse status = ReserveringStatus.AanvullendeOrder OrElse status = ReserveringStatus.Creditering OrElse status = ReserveringStatus.GecrediteerdeFactuur Then
                btnBevestiging.Visibility = BarItemVisibility.Never
                btnAnnulering.Caption = My.Resources.UIStrings.Creditering
                btnReservering.Caption = My.Resources.UIStrings.Order
                btnBrieven.Visibility = BarItemVisibility.Never
                btnNieuweKlant.Visibility = BarItemVisibility.Never
                btnNieuweKosten.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
                pagePlugins.Visible = False
                btnReizigerToevoegen.Visibility = BarItemVisibility.Never
                btnNieuweOrder.Visibility = BarItemVisibility.Never
                btnAccommodatiesToevoegen.Visibility = BarItemVisibility.Never

                ' Without a base controller splitting is hidden. With one, the split button is
                ' reused with a new caption and icon for moving lines to the main invoice.
                If _baseController Is Nothing Then
                    btnSplitsen.Visibility = BarItemVisibility.Never
                Else
                    btnSplitsen.Caption = "Regels naar hoofdfactuur"
                    btnSplitsen.ImageOptions.SvgImage = My.Resources.svgImages.data_copy
                End If
            End If

            If observable.VerrekendInEindafrekening IsNot Nothing Then
                btnAnnulering.Enabled = False
            End If


            ' The letters menu is rebuilt on every update from the full layout list.
            Dim layoutBrieven = LayoutBriefLijstController.InstanceGet.FetchAll
            btnBrieven.Visibility = Visibility(layoutBrieven.Count > 0)
            'Verwijder de items.  Als layoutBrieven leeg is worden alle items verwijderd.
            For i = btnBrieven.ItemLinks.Count - 1 To 0 Step -1
                ' Links are walked from the last index down, so removing one never shifts an index
                ' not yet visited. The click handler is detached before the item is disposed and
                ' removed from both the bar manager and the menu.
                RemoveHandler btnBrieven.ItemLinks(i).Item.ItemClick, AddressOf briefItemClick
                Dim lnk = btnBrieven.ItemLinks(i)
                lnk.Item.Dispose()
                lnk.Dispose()
                btnBrieven.Manager.Items.Remove(lnk.Item)
                btnBrieven.RemoveLink(lnk)
            Next


            For Each layoutBrief In layoutBrieven
                ' Layouts of Type 1 get no submenu.
                If layoutBrief.Type = 1 Then Continue For

                Dim submnuBrief As New BarSubItem(btnBrieven.Manager, layoutBrief.Naam)

                ' Every menu item carries its layout in Tag and shares briefItemClick, which
                ' receives the layout that way.
                Dim btnEmail As New BarButtonItem(btnBrieven.Manager, STR_Emailen) With {.Tag = layoutBrief}
                AddHandler btnEmail.ItemClick, AddressOf briefItemClick
                submnuBrief.AddItem(btnEmail)

                ' If any language version has a non-blank mail template, the submenu offers only
                ' e-mail. Otherwise print, quick print, preview, e-mail as attachment and save are
                ' added after it.
                If layoutBrief.LayoutBriefTalen.Any(Function(t) Not String.IsNullOrWhiteSpace(t.MailTemplate)) Then
                    btnBrieven.AddItem(submnuBrief)
                Else

                    Dim btnAfdrukken As New BarButtonItem(btnBrieven.Manager, STR_Afdrukken) With {.Tag = layoutBrief}
                    AddHandler btnAfdrukken.ItemClick, AddressOf briefItemClick
                    submnuBrief.AddItem(btnAfdrukken)

                    Dim btnQuickPrint As New BarButtonItem(btnBrieven.Manager, Garrofen.Dto.Resources.ResourceStrings.QuickPrint) With {.Tag = layoutBrief}

                    AddHandler btnQuickPrint.ItemClick, AddressOf briefItemClick
                    submnuBrief.AddItem(btnQuickPrint)

                    Dim btnAfdrukvoorbeeld As New BarButtonItem(btnBrieven.Manager, STR_Afdrukvoorbeeld) With {.Tag = layoutBrief}
                    AddHandler btnAfdrukvoorbeeld.ItemClick, AddressOf briefItemClick
                    submnuBrief.AddItem(btnAfdrukvoorbeeld)

                    Dim btnEmailenAlsBijlage As New BarButtonItem(btnBrieven.Manager, STR_EmailenAlsBijlage) With {.Tag = layoutBrief} 'Tag is gezet voor het verwerken ervan.
                    AddHandler btnEmailenAlsBijlage.ItemClick, AddressOf briefItemClick
                    submnuBrief.AddItem(btnEmailenAlsBijlage)

                    Dim btnOpslaan As New BarButtonItem(btnBrieven.Manager, STR_Opslaan) With {.Tag = layoutBrief}
                    AddHandler btnOpslaan.ItemClick, AddressOf briefItemClick
                    submnuBrief.AddItem(btnOpslaan)

                    btnBrieven.AddItem(submnuBrief)

                End If
            Next

            ' Without the BrightPlaces module these four items are hidden whatever was decided
            ' above, including the letters menu just built.
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.BrightPlaces) Then
                chkIngechecked.Visibility = BarItemVisibility.Never
                btnBrieven.Visibility = BarItemVisibility.Never
                btnNieuweOrder.Visibility = BarItemVisibility.Never
                btnSplitsen.Visibility = BarItemVisibility.Never
            End If
            varId = observable.ID

            ' The condition holds for a CRUD notification and for any Create, Read, Update or
            ' Delete action. Users without the NewEdit permission get read-only mode but keep
            ' Close and the previous Save state. Resetting isReadonly afterwards keeps the Finally
            ' block from calling SetReadOnly again.
            If viewUpdateArgs.IsCrudActie OrElse viewUpdateArgs.CrudActie = CrudActie.Create OrElse viewUpdateArgs.CrudActie = CrudActie.Read OrElse viewUpdateArgs.CrudActie = CrudActie.Update OrElse viewUpdateArgs.CrudActie = CrudActie.Delete Then
                If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then
                    Dim temp As Boolean = btnOpslaan.Enabled
                    SetReadOnly()
                    isReadonly = False
                    btnSluiten.Enabled = True
                    btnOpslaan.Enabled = temp
                    btnOpslaanSluiten.Enabled = temp
                End If
            End If

            ' Each button follows its own permission. Adding travellers and checking in also
            ' accept the limited permissions.
            btnNieuw.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit")
            btnNieuweKlant.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Guests_NewEdit")
            btnNieuweKosten.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Costs_NewEdit")
            btnNieuweOrder.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit")
            btnPrijzenSplitsen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit")
            btnReizigerToevoegen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Travelers")
            chkIngechecked.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_CheckinOut")
            btnBetalingToevoegen.Enabled = GebruikerBeheerController.ActieToegestaanV2("_Payments_NewEdit")

            ' A departure date before now locks the form unless the user may edit past
            ' reservations. Close stays enabled because FormClosing refuses to close when Close is
            ' disabled on a form that is not read-only.
            If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_EditInPast") AndAlso (varController.Reservering.Vertrekdatum < Now) Then
                SetReadOnly()
                btnSluiten.Enabled = True
            End If

            FillAfdrukButtons()

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        Finally
            _InViewUpdate = False
            If isReadonly Then
                SetReadOnly()
            End If
        End Try
    End Sub


#End Region


#Region " Event handlers "

    ''' <summary>
    ''' A disabled Close button blocks closing unless the form is read-only. Pending async work is
    ''' awaited before the unsaved-changes question is asked.
    ''' </summary>
    Private Sub frmReservering_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If btnSluiten IsNot Nothing AndAlso Not btnSluiten.Enabled AndAlso Not isReadonly Then
            e.Cancel = True
            Return
        End If

        WaitUntilAsyncFinished()


        If varController IsNot Nothing AndAlso varController.Reservering IsNot Nothing Then
            ' Button2 (No) is the default, so pressing Enter keeps the form open with its changes.
            If varController.NeedsSave AndAlso XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
                Return
            End If
        End If

        Try
            If varController IsNot Nothing Then
                ' Notifications from the controller are switched off before the window state is
                ' saved. Any exception in this block is swallowed, so closing always continues
                ' past this point.
                varController.DisableNotify = True
            End If

            My.Settings.frmResLeft = Left
            My.Settings.frmResTop = Top
            My.Settings.frmResWidth = Width
            My.Settings.frmResHeight = Height
            ' Position and size are stored even when maximized; the maximized flag is kept
            ' separately.
            My.Settings.frmResMaximized = WindowState = FormWindowState.Maximized

        Catch ex As Exception
        End Try

    End Sub


    Private Sub frmReservering_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        BringToFront()
        Cursor.Current = Cursors.Default

        ' Users without the reservations permission see the form close immediately after it is
        ' shown.
        If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations") Then
            Close()
            Return
        End If

        If DownloadedReservation Then
            Dim possibleDubbleKlanten = KlantLijstController.GetPossibleDuplicates(KlantLijstController.GetById(varController.Reservering.KlantID))
            ' The duplicate dialog appears only for 1 to 5 candidates. For example, 0 or 6
            ' possible duplicates skip it.
            If possibleDubbleKlanten.Count > 0 AndAlso possibleDubbleKlanten.Count < 6 Then
                Using frm As New frmKlantDuplicates(KlantLijstController.GetById(varController.Reservering.KlantID), possibleDubbleKlanten)
                    frm.StartPosition = FormStartPosition.CenterParent

                    If frm.ShowDialog(Me) = DialogResult.OK Then
                        ' Snapshot taken before the customer change so the audit record holds both
                        ' versions. It is retaken after saving so later audits compare against the
                        ' saved state.
                        varOriginal = StringUtils.ToJsonString(varController.Reservering)
                        Try

                            varController.WijzigKlant(frm.KlantGarrofen, True)
                            varController.Update(UpdateCheckAction.MagOverschrijven, True, True, False)
                            Try
                                ' A failing audit write is ignored so the merge still completes.
                                AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Reservering, varOriginal, StringUtils.ToJsonString(varController.Reservering), varController.Reservering.ID, "Opgeslagen na scherm 'mogelijk dubbele klant'", 0, Nothing)
                            Catch ex As Exception

                            End Try

                            varOriginal = StringUtils.ToJsonString(varController.Reservering)

                            Using klantController As New KlantBeheerController
                                ' After the reservation has been moved to the chosen customer, the
                                ' customer it came with is deleted.
                                klantController.Read(frm.KlantReservering.ID)
                                klantController.Delete(True)
                            End Using

                            KlantLijstController.InstanceGet.Notify(Nothing, CrudActie.Alle)
                        Catch ex As Exception
                            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' On any failure during the merge the reservation is re-read,
                            ' discarding unsaved in-memory changes.
                            varController.Read(varController.Reservering.ID)
                        End Try
                    End If
                End Using
            End If

            ' Extra cost lines are matched for every downloaded reservation, whether or not the
            ' duplicate dialog was shown or accepted.
            varController.MatchExtraKostenRegels()
        End If


        ChangeEenvoudigScherm()

        varControl.GridControlReserveringRegels.Focus()
    End Sub


    Private Sub btnNieuweAccommodatie_ItemClick(sender As Object, e As ItemClickEventArgs)

        ' Create can raise MaxAantalAccommodatiesOverschreden. In that case an informational
        ' message is shown and the unshown form is closed. Otherwise the form opens modeless.
        Dim frm As New frmAccommodatie(False)

        Try
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Create()
            frm.Show()
        Catch ex As MaxAantalAccommodatiesOverschreden
            XtraMessageBox.Show(Me, My.Resources.UIStrings.FoutBijHetMakenHetMaximumAantalAccommodati, My.Resources.UIStrings.MakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
            frm.Close()
        End Try
    End Sub

    Private Sub btnNieuweKlant_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweKlant.ItemClick
        Using frm As New frmKlant With {.StartPosition = FormStartPosition.CenterParent}
            frm.Create(KlantType.Klant)
            frm.ShowDialog(Me)
            ' Only a saved customer (ID above 0) is assigned, so cancelling the dialog leaves the
            ' reservation unchanged.
            If frm.Klant IsNot Nothing AndAlso frm.Klant.ID > 0 Then
                varController.WijzigKlant(frm.Klant, True)
            End If

        End Using
    End Sub

    Private Sub btnNieuweKosten_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweKosten.ItemClick
        ' The costs dialog is modal, and its result is not applied to the reservation here.
        Using frm As New frmKosten With {.StartPosition = FormStartPosition.CenterParent}
            frm.Create()
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' An additional order or additional invoice produces the order variant, or a credit
    ''' invoice instead of a cancellation. Any other status gets the regular document.
    ''' </summary>
    Private Sub DetermineItemToCreate(sender As BarButtonItem)
        ' Buttons are compared by reference. A sender matching none of the four leaves
        ' _itemToCreate unchanged.
        If sender Is btnReservering Then
            If varController.Reservering.Status = ReserveringStatus.AanvullendeOrder OrElse varController.Reservering.Status = ReserveringStatus.AanvullendeFactuur Then
                _itemToCreate = ReserveringStatus.AanvullendeOrder
            Else
                _itemToCreate = ReserveringStatus.Reservering
            End If
        End If
        If sender Is btnFactuur Then

            If varController.Reservering.Status = ReserveringStatus.AanvullendeOrder OrElse varController.Reservering.Status = ReserveringStatus.AanvullendeFactuur Then
                _itemToCreate = ReserveringStatus.AanvullendeFactuur
            Else
                _itemToCreate = ReserveringStatus.Factuur
            End If

        End If
        If sender Is btnAnnulering Then
            If varController.Reservering.Status = ReserveringStatus.AanvullendeOrder OrElse varController.Reservering.Status = ReserveringStatus.AanvullendeFactuur Then
                _itemToCreate = ReserveringStatus.Creditering
            Else
                _itemToCreate = ReserveringStatus.Annulering
            End If
        End If
        If sender Is btnBevestiging Then
            _itemToCreate = ReserveringStatus.Bevestiging
        End If
    End Sub


    Private Sub btnReservering_ItemClick(sender As Object, e As EventArgs) Handles btnReservering.ItemClick, btnReservering.ItemPress
        ' Presses coming from mnuVerzenden are ignored. The fixed button is passed on instead of
        ' the event sender, so ItemClick and ItemPress give the same result.
        If sender Is mnuVerzenden Then Return
        DetermineItemToCreate(btnReservering)
    End Sub

    Private Sub btnFactuur_ItemClick(sender As Object, e As EventArgs) Handles btnFactuur.ItemClick, btnFactuur.ItemPress, btnFactuur.DownChanged
        If sender Is mnuVerzenden Then Return
        ' DownChanged is handled too, so toggling the invoice button also sets the item to create.
        DetermineItemToCreate(btnFactuur)
    End Sub

    Private Sub btnAnnulering_ItemClick(sender As Object, e As EventArgs) Handles btnAnnulering.ItemClick, btnAnnulering.ItemPress
        If sender Is mnuVerzenden Then Return
        DetermineItemToCreate(btnAnnulering)
    End Sub
    Private Sub btnBevestiging_ItemClick(sender As Object, e As EventArgs) Handles btnBevestiging.ItemClick, btnBevestiging.ItemPress
        If sender Is mnuVerzenden Then
            Return
        End If
        DetermineItemToCreate(btnBevestiging)
    End Sub

    Private Sub btnBetalingToevoegen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnBetalingToevoegen.ItemClick
        Using frm As New frmBetaling(varController, -1, 0)
            frm.Create()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            ' Read after the dialog closes, whatever its result. For example, amount 25 and
            ' reference "ABC" give "[UserAddedPayment] 25,00 - ABC" with the culture's currency
            ' symbol.
            _UserAddedBetaling = $"[UserAddedPayment] {frm.txtBedrag.EditValue:c} - {frm.txtReferentie.Text}"
        End Using
    End Sub

#End Region

End Class
