' Refreshes the reservation editor whenever the observed Reservering changes, copying the model's
' state into the editor's controls and grids. UpdateView first rejects nested calls and a missing
' or disposing parent, then sets a re-entry flag that the Finally block always clears. Work that
' runs on every call comes first: payment validation, a cached outstanding-costs lookup keyed on
' the date range, and permission-based unlocking. The full control fill after that runs only when
' several properties changed. It ends by rebinding the grids and restoring their expanded master
' rows. Option Compare Text makes the = and <> string comparisons here, including the cache-key
' check, case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports System.Text
Imports Auth0.OidcClient
Imports Garrofen.Models.Web
Imports Garrofen.Data.Models
Imports Garrofen.Data.Extensions
Imports Garrofen.Models
Imports Garrofen.Data
Imports Garrofen.Dto.Resources
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Shared
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Gateways.Interfaces
Imports DevExpress.Entity.Model.Metadata
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList
Imports System.ComponentModel

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Observer callback for a single Reservering. It reads the observable and viewUpdateArgs and
    ''' writes only to controls, except for two cases where it changes the model: Aanbetalingbedrag
    ''' when the remainder goes negative, and Geblokkeerd when the user lacks permissions. It works
    ''' with the Controller, the _costController cache and the fill helpers such as FillObjecten,
    ''' FillArrangementen and FillTouroperators.
    ''' </summary>
    Public Overloads Sub UpdateView(observable As Reservering, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Reservering, ViewUpdateArgs).UpdateView

        ' varInViewupdate stays True for the whole body, so any nested UpdateView call made while
        ' controls are being filled returns here at once instead of refilling recursively.
        If varInViewupdate OrElse Parent Is Nothing OrElse ParentForm Is Nothing Then Exit Sub

        ' The first guard only checks for Nothing. This one also stops when the parent or form is
        ' in the middle of disposal, because writing to its controls at that point could fail.
        If (Me.Parent Is Nothing OrElse Me.Parent.Disposing) OrElse (Me.ParentForm Is Nothing OrElse Me.ParentForm.Disposing) Then
            Exit Sub
        End If

        ' The dock panel is hidden before the flag is set and before the null check, so it is
        ' hidden even on calls that exit early.
        DockPanel2.HideImmediately()
        DockPanel2.Visible = False

        ' The flag is set just before Try so that every Exit Sub inside the Try, including the
        ' null and MeerderePropertiesGewijzigd exits, still passes through Finally and resets it.
        varInViewupdate = True

        Try

            If observable Is Nothing Then Exit Sub

            ' Payment status is checked only for CRUD actions, not for plain view refreshes.
            If viewUpdateArgs.IsCrudActie Then
                ValidatePaymentStatus(observable)
            End If

            SetPrijsStatus()

            ' Earliest cost start over all lines. A line without KostenVanaf counts as
            ' Date.MaxValue so it never wins the Min, and with no lines the result is MaxValue,
            ' which the arrival date then replaces. Example: lines from 3 and 5 June with arrival
            ' on 4 June give 3 June.
            Dim startDate As Date = If(observable.ReserveringRegel.Any, observable.ReserveringRegel.Min(Function(rr) rr.KostenVanaf.GetValueOrDefault(Date.MaxValue)), Date.MaxValue)
            ' The mirror image for the end date: a missing KostenTotEnMet counts as MinValue, so
            ' it never wins the Max.
            Dim endDate As Date = If(observable.ReserveringRegel.Any, observable.ReserveringRegel.Max(Function(rr) rr.KostenTotEnMet.GetValueOrDefault(Date.MinValue)), Date.MinValue)


            ' The range is widened to cover the stay itself, so costs are fetched for at least
            ' arrival through departure even when the lines are narrower.
            If observable.Aankomstdatum < startDate Then
                startDate = observable.Aankomstdatum
            End If
            If observable.Vertrekdatum > endDate Then
                endDate = observable.Vertrekdatum
            End If

            ' The cache key is the two short-date strings joined together. The outstanding costs
            ' are fetched, and the objects list refilled, only when the range differs from the one
            ' cached. Repeated updates of the same reservation with unchanged dates therefore cost
            ' no fetch.
            Dim key = $"{startDate:d}{endDate:d}"
            If key <> _outstandingCosts.Key Then
                _outstandingCosts = New KeyValuePair(Of String, List(Of CostOutstanding))(key, _costController.GetOutstandingCosts(startDate, endDate, False, Nothing,
                                                                                                       True, "", True, True))
                FillObjecten()
            End If

            ' For users without full edit rights, each limited permission below turns on one group
            ' of controls. This block only ever unlocks controls and never locks them again.
            If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") Then
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Memo") Then
                    txtMemo.ReadOnly = False
                    txtMemoIntern.ReadOnly = False
                    ' Even with the memo permission, the memos go back to read-only for a
                    ' reservation whose departure is already past, unless the user may edit in the
                    ' past.
                    If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_EditInPast") AndAlso observable.Vertrekdatum < Date.Now Then
                        txtMemo.ReadOnly = True
                        txtMemoIntern.ReadOnly = True
                    End If
                End If
                ' Any one of the confirmation, invoice or option edit permissions is enough to
                ' allow choosing the customer.
                If (GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Confirmation") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Invoice") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Option")) Then
                    cmbKlant.Enabled = True
                    cmbKlant.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Color") Then
                    txtKleur.Enabled = True
                    txtKleur.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Flag") Then
                    txtVlag.Enabled = True
                    txtVlag.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Emergency") Then
                    txtNoodNaam.Enabled = True
                    txtNoodNaam.Properties.ReadOnly = False
                    txtNoodNummer.Enabled = True
                    txtNoodNummer.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Freefield1") Then
                    txtVrijveld1.Enabled = True
                    txtVrijveld1.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Freefield2") Then
                    txtVrijveld2.Enabled = True
                    txtVrijveld2.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Freefield3") Then
                    txtVrijveld3.Enabled = True
                    txtVrijveld3.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Freefield4") Then
                    txtVrijveld4.Enabled = True
                    txtVrijveld4.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Freefield5") Then
                    txtVrijveld5.Enabled = True
                    txtVrijveld5.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Touroperator") Then
                    cmbTouroperator.Enabled = True
                    cmbTouroperator.Properties.ReadOnly = False
                End If
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_Source") Then
                    cmbBron.Enabled = True
                    cmbBron.Properties.ReadOnly = False
                End If
                ' Either the add or the edit cost-line permission makes the whole line grid
                ' writable.
                If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_CostLinesAdd") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_CostLinesEdit") Then
                    ControlHelper.SetControlReadOnly(GridControlReserveringRegels, False)
                End If
            End If

            ' The payments and audit tabs are only ever hidden here. Nothing in this method makes
            ' them visible again.
            If Not GebruikerBeheerController.ActieToegestaanV2("_Payments") Then
                tabBetalingen.PageVisible = False
            End If

            If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_Audit") Then
                XtraTabPage2.PageVisible = False
            End If

            ' Everything above runs on every call. Everything below runs only when the update
            ' reports several changed properties.
            If Not viewUpdateArgs.MeerderePropertiesGewijzigd Then Exit Sub

            ' Tour operators are reloaded only after a CRUD action, so a new or changed operator
            ' shows in the combo.
            If viewUpdateArgs.IsCrudActie Then
                FillTouroperators()
            End If

            ' Lines count for arrangements only if they have an accommodation, have RegelSoort 1
            ' and are not hidden on print. They are read from Controller.Reservering rather than
            ' from the observable argument.
            Dim accommodatieRegels = Controller.Reservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue AndAlso r.RegelSoort = 1 AndAlso r.HideOnPrint = False)
            If accommodatieRegels.Count > 0 Then
                ' The outstanding costs cached above are passed in, so the cache refresh must stay
                ' before this call. With no matching lines the list is cleared by passing Nothing.
                Dim arrangementen = GetValid(Controller.Reservering.Aankomstdatum,
                                               Controller.Reservering.Vertrekdatum,
                                               accommodatieRegels.ToArray(),
                                               Controller.Reservering.AantalPersonen, _outstandingCosts.Value)
                FillArrangementen(arrangementen)
            Else
                FillArrangementen(Nothing)
            End If

            txtFactuurnummer.Properties.ReadOnly = True

            ' The VAT breakdown fields are shown only when the settings mark the business as
            ' VAT-liable. Otherwise only the inclusive total stays visible.
            txtTotaalBtwHoog.Visible = varInstellingen.BtwPlichtig
            lblBtwHoog.Visible = varInstellingen.BtwPlichtig
            lblBtwLaag.Visible = varInstellingen.BtwPlichtig
            txtTotaalBtwLaag.Visible = varInstellingen.BtwPlichtig
            lblBtwOverig.Visible = varInstellingen.BtwPlichtig
            txtTotaalBtwOverig.Visible = varInstellingen.BtwPlichtig
            lblTotaalEx.Visible = varInstellingen.BtwPlichtig
            txtTotaalExBtw.Visible = varInstellingen.BtwPlichtig

            ' Every task starts checked and is unchecked only when its ID is in the excluded list,
            ' so tasks added later default to included.
            For Each taak As CheckedListBoxItem In chkTaken.Items
                If observable.ExcludedTasksList.Contains(CType(taak.Value, TaakDefinitie).ID) Then
                    taak.CheckState = CheckState.Unchecked
                Else
                    taak.CheckState = CheckState.Checked
                End If
            Next

            ' Memos are stored either as RTF or as plain text, told apart by the RTF header
            ' prefix. RTF goes to RtfText so it is parsed rather than shown raw. A null memo falls
            ' to the Text branch.
            If observable.Memo IsNot Nothing AndAlso observable.Memo.StartsWith("{\rtf1\") Then
                txtMemo.RtfText = observable.Memo
            Else
                txtMemo.Text = observable.Memo
            End If

            If observable.MemoIntern IsNot Nothing AndAlso observable.MemoIntern.StartsWith("{\rtf1\") Then
                txtMemoIntern.RtfText = observable.MemoIntern
            Else
                txtMemoIntern.Text = observable.MemoIntern
            End If

            ' The internal memo tab header is bold only when both the stored value and the
            ' rendered text are non-blank, so an RTF document with no visible text keeps a regular
            ' header.
            If Not String.IsNullOrWhiteSpace(observable.MemoIntern) AndAlso Not String.IsNullOrWhiteSpace(txtMemoIntern.Text) Then
                tabMemoIntern.Appearance.Header.FontStyleDelta = Drawing.FontStyle.Bold
            Else
                tabMemoIntern.Appearance.Header.FontStyleDelta = Drawing.FontStyle.Regular
            End If


            cmbTouroperator.EditValue = observable.TouroperatorID
            txtTouroperatorProvisieBedrag.EditValue = observable.TouroperatorProvisieBedrag
            txtTouroperatorProvisiePercentage.EditValue = observable.TouroperatorProvisiePercentage

            ' A KlantID of 0 means no customer. The else branch then shows the add-customer icon
            ' and clears the value and tooltip.
            If observable.KlantID <> 0 Then
                Dim reserveringKlant = GetKlantByID(observable.KlantID)

                ' When the lookup returns nothing, the customer is read through a
                ' KlantBeheerController, its IsDeleted value is cleared, and the record is saved.
                ' The updated entity is then used for the display below.
                If reserveringKlant Is Nothing Then
                    ' dump naar database om daarna de klant op te halen
                    Using classReader = New KlantBeheerController
                        classReader.Read(observable.KlantID)
                        classReader.Klant.IsDeleted = Nothing
                        classReader.Update(False)
                        reserveringKlant = classReader.Klant
                    End Using
                End If

                ' The customer alert is raised only for an Update action, not on creation or plain
                ' refreshes.
                If viewUpdateArgs.CrudActie = CrudActie.Update Then
                    AlertKlant(reserveringKlant)
                End If

                cmbKlant.EditValue = observable.KlantID
                ' Button 1 shows the group icon when KlantType is 0 or missing, and the
                ' single-user icon for any other type.
                cmbKlant.Properties.Buttons(1).ImageOptions.SvgImage = If(reserveringKlant.KlantType.GetValueOrDefault(0) = 0, My.Resources.svgImages.users, My.Resources.svgImages.user_svg)
                cmbKlant.Properties.Buttons(1).ImageOptions.SvgImageSize = New Size(16, 16)
                ' The main customer's tooltip starts with the contact person, while the invoice
                ' and referral tooltips below use BedrijfsnaamOrContactpersoon.
                cmbKlant.ToolTip = $"{reserveringKlant.Contactpersoon}{Environment.NewLine}{reserveringKlant.Adres}{Environment.NewLine}{reserveringKlant.Postcode} {reserveringKlant.Woonplaats}{Environment.NewLine}E-mail:{reserveringKlant.Email}{Environment.NewLine}Tel:{reserveringKlant.TelefoonThuis}"
            Else
                cmbKlant.Properties.Buttons(1).ImageOptions.SvgImage = My.Resources.svgImages.user_add_svg
                cmbKlant.Properties.Buttons(1).ImageOptions.SvgImageSize = New Size(16, 16)
                cmbKlant.EditValue = Nothing
                cmbKlant.ToolTip = ""
            End If
            ' The nullable ID is used directly as the condition, so a missing ID or an ID of 0
            ' converts to False and takes the empty branch, and any other value takes the display
            ' branch.
            If observable.FactuurKlantID.GetValueOrDefault Then
                Dim factuurklant = GetKlantByID(observable.FactuurKlantID)

                If factuurklant Is Nothing Then
                    ' dump naar database om daarna de klant op te halen
                    Using classReader = New KlantBeheerController
                        classReader.Read(observable.FactuurKlantID.Value)
                        classReader.Klant.IsDeleted = Nothing
                        classReader.Update(False)
                        factuurklant = classReader.Klant
                    End Using
                End If

                If viewUpdateArgs.CrudActie = CrudActie.Update Then
                    AlertKlant(factuurklant)
                End If

                edtFactuurNaar.EditValue = observable.FactuurKlantID
                edtFactuurNaar.Properties.Buttons(1).ImageOptions.SvgImage = If(factuurklant.KlantType.GetValueOrDefault(0) = 0, My.Resources.svgImages.users, My.Resources.svgImages.user_svg)
                edtFactuurNaar.Properties.Buttons(1).ImageOptions.SvgImageSize = New Size(16, 16)
                edtFactuurNaar.ToolTip = $"{factuurklant.BedrijfsnaamOrContactpersoon}{Environment.NewLine}{factuurklant.Adres}{Environment.NewLine}{factuurklant.Postcode} {factuurklant.Woonplaats}{Environment.NewLine}E-mail:{factuurklant.Email}{Environment.NewLine}Tel:{factuurklant.TelefoonThuis}"
            Else
                edtFactuurNaar.Properties.Buttons(1).ImageOptions.SvgImage = My.Resources.svgImages.user_add_svg
                edtFactuurNaar.Properties.Buttons(1).ImageOptions.SvgImageSize = New Size(16, 16)
                edtFactuurNaar.EditValue = Nothing
                edtFactuurNaar.ToolTip = ""
            End If
            ' The referral customer follows the same pattern as the invoice customer: a null or
            ' zero Referredby shows the add icon.
            If observable.Referredby.GetValueOrDefault Then
                Dim referredbyklant = GetKlantByID(observable.Referredby)

                If referredbyklant Is Nothing Then
                    ' dump naar database om daarna de klant op te halen
                    Using classReader = New KlantBeheerController
                        classReader.Read(observable.Referredby.Value)
                        classReader.Klant.IsDeleted = Nothing
                        classReader.Update(False)
                        referredbyklant = classReader.Klant
                    End Using
                End If

                If viewUpdateArgs.CrudActie = CrudActie.Update Then
                    AlertKlant(referredbyklant)
                End If

                cmbAangebrachtDoor.EditValue = observable.Referredby
                cmbAangebrachtDoor.Properties.Buttons(1).ImageOptions.SvgImage = If(
                    referredbyklant.KlantType.GetValueOrDefault(0) = 0, My.Resources.svgImages.users, My.Resources.svgImages.user_svg)
                cmbAangebrachtDoor.Properties.Buttons(1).ImageOptions.SvgImageSize = New Size(16, 16)
                cmbAangebrachtDoor.ToolTip =
                    $"{referredbyklant.BedrijfsnaamOrContactpersoon}{Environment.NewLine}{referredbyklant.Adres}{Environment.NewLine}{referredbyklant.Postcode} {referredbyklant.Woonplaats}{Environment.NewLine}E-mail:{referredbyklant.Email}{Environment.NewLine}Tel:{referredbyklant.TelefoonThuis}"
            Else
                cmbAangebrachtDoor.Properties.Buttons(1).ImageOptions.SvgImage = My.Resources.svgImages.user_add_svg
                cmbAangebrachtDoor.Properties.Buttons(1).ImageOptions.SvgImageSize = New Size(16, 16)
                cmbAangebrachtDoor.EditValue = Nothing
                cmbAangebrachtDoor.ToolTip = ""
            End If

            ' The short text shows only the total number of persons and pets. The per-category
            ' breakdown goes into the tooltip and the label built below.
            If observable.Huisdier > 0 Then
                txtSamenstelling.Text = $"{observable.AantalPersonen} {My.Resources.UIStrings.Personen}, {observable.Huisdier} {My.Resources.UIStrings.Huisdieren}"
            Else
                txtSamenstelling.Text = $"{observable.AantalPersonen} {My.Resources.UIStrings.Personen}"
            End If

            ' Two views of the same counts are built. The tooltip has one category per line with a
            ' space before the count, and the label joins compact parts with commas. For example,
            ' two seniors and one adult give the Sr text plus 2, then the Volw text plus 1, joined
            ' by a comma.
            Dim sbSamenstelling = New StringBuilder()
            Dim samenstellingLabelParts = New List(Of String)

            If observable.Senior > 0 Then
                sbSamenstelling.AppendLine($"{My.Resources.UIStrings.Sr} {observable.Senior}")
                samenstellingLabelParts.Add($"{My.Resources.UIStrings.Sr}{observable.Senior}")
            End If
            If observable.Volwassen > 0 Then
                sbSamenstelling.AppendLine($"{My.Resources.UIStrings.Volw} {observable.Volwassen}")
                samenstellingLabelParts.Add($"{My.Resources.UIStrings.Volw}{observable.Volwassen}")
            End If
            If observable.Jongeren > 0 Then
                sbSamenstelling.AppendLine($"{My.Resources.UIStrings.Jongeren}: {observable.Jongeren}")
                samenstellingLabelParts.Add($"{My.Resources.UIStrings.Jongeren}:{observable.Jongeren}")
            End If
            If observable.Kind > 0 Then
                sbSamenstelling.AppendLine($"{My.Resources.UIStrings.Kind} {observable.Kind}")
                samenstellingLabelParts.Add($"{My.Resources.UIStrings.Kind}{observable.Kind}")
            End If
            If observable.Baby > 0 Then
                sbSamenstelling.AppendLine($"{My.Resources.UIStrings.Baby} {observable.Baby}")
                samenstellingLabelParts.Add($"{My.Resources.UIStrings.Baby}{observable.Baby}")
            End If
            ' Pets are set off by a blank line in the tooltip so they read apart from the people.
            If observable.Huisdier > 0 Then
                sbSamenstelling.AppendLine()
                sbSamenstelling.AppendLine($"{My.Resources.UIStrings.Huisdieren}: {observable.Huisdier}")
                samenstellingLabelParts.Add($"{My.Resources.UIStrings.Huisdieren}:{observable.Huisdier}")
            End If
            txtSamenstelling.ToolTip = sbSamenstelling.ToString()
            lblReisgezelschap.Text = String.Join(", ", samenstellingLabelParts)

            txtEigenKenmerk.EditValue = observable.EigenKenmerk

            txtVrijveld1.EditValue = observable.Vrijveld1
            txtVrijveld2.EditValue = observable.Vrijveld2
            txtVrijveld3.EditValue = observable.Vrijveld3
            txtVrijveld4.EditValue = observable.Vrijveld4
            txtVrijveld5.EditValue = observable.Vrijveld5

            txtHousekeeping.EditValue = observable.HouseKeepingText
            txtHousekeeping2Text.EditValue = observable.HousekeepingText2
            txtHousekeeping3Text.EditValue = observable.HousekeepingText3
            txtHousekeeping4Text.EditValue = observable.HousekeepingText4
            txtHousekeeping5Text.EditValue = observable.HousekeepingText5

            txtHousekeeping1.EditValue = observable.HouseKeeping1
            txtHousekeeping2.EditValue = observable.HouseKeeping2
            txtHousekeeping3.EditValue = observable.HouseKeeping3
            txtHousekeeping4.EditValue = observable.HouseKeeping4
            txtHousekeeping5.EditValue = observable.HouseKeeping5

            chkBetaaldatumsOpSlot.Checked = observable.LockPaydates

            txtPayOnArrival.EditValue = observable.PayOnArrival

            cmbBron.EditValue = observable.Bron
            txtExtResNr.EditValue = observable.ExternReserveringnummer
            txtKleur.EditValue = observable.Kleur
            ' A missing Vlag becomes -1, which leaves the flag editor with no selection.
            txtVlag.SelectedIndex = If(observable.Vlag, -1)

            cmbAankomstdatum.EditValue = observable.Aankomstdatum
            cmbVertrekdatum.EditValue = observable.Vertrekdatum

            chkFactuurNaar.Checked = observable.FactuurNaar
            ' A date that is missing or equal to Date.MinValue clears the editor, so neither shows
            ' as a real date. The same rule applies to each date below.
            If observable.Factuurdatum.GetValueOrDefault() = Date.MinValue Then
                cmbFactuurDatum.EditValue = Nothing
            Else
                cmbFactuurDatum.EditValue = observable.Factuurdatum.Value
            End If
            If observable.Vervaldatum.GetValueOrDefault() = Date.MinValue Then
                cmbVervaldatum.EditValue = Nothing
            Else
                cmbVervaldatum.EditValue = observable.Vervaldatum.Value
            End If
            If observable.OptieVervaldatum.GetValueOrDefault() = Date.MinValue Then
                txtVervalOptie.EditValue = Nothing
            Else
                txtVervalOptie.EditValue = observable.OptieVervaldatum.Value
            End If
            If observable.Datum.GetValueOrDefault() = Date.MinValue Then
                txtDatum.EditValue = Nothing
            Else
                txtDatum.EditValue = observable.Datum.Value
            End If

            If observable.Bevestigingdatum.GetValueOrDefault() = Date.MinValue Then
                txtDatumBevesting.EditValue = Nothing
            Else
                txtDatumBevesting.EditValue = observable.Bevestigingdatum
            End If

            If observable.Annuleringdatum.GetValueOrDefault() = Date.MinValue Then
                txtDatumAnnulering.EditValue = Nothing
            Else
                txtDatumAnnulering.EditValue = observable.Annuleringdatum
            End If

            ' BetaalLink shares the invoiced caption and Vervallen shares the cancelled caption.
            ' Any unlisted status falls back to the reserved caption.
            Select Case CType(observable.Status, ReserveringStatus)
                Case ReserveringStatus.Reservering
                    gpStatus.Text = My.Resources.UIStrings.HuidigeStatusGereserveerd

                Case ReserveringStatus.Bevestiging
                    gpStatus.Text = My.Resources.UIStrings.HuidigeStatusBevestigd

                Case ReserveringStatus.Factuur, ReserveringStatus.BetaalLink
                    gpStatus.Text =
                        My.Resources.UIStrings.HuidigeStatusGefactureerd

                Case ReserveringStatus.GeannuleerdeFactuur, ReserveringStatus.Vervallen
                    gpStatus.Text = My.Resources.UIStrings.HuidigeStatusGeannuleerd
                Case Else
                    gpStatus.Text =
                        My.Resources.UIStrings.HuidigeStatusGereserveerd

            End Select
            txtReserveringnummer.ReadOnly = True
            txtFactuurnummer.ReadOnly = True
            txtReserveringnummer.Text = observable.Reserveringnummer.ToString
            txtAantalpersonen.Text = observable.Volwassen.ToString
            txtBabyAantal.EditValue = observable.Baby
            txtKindAantal.EditValue = observable.Kind
            txtSeniorAantal.EditValue = observable.Senior
            txtJongeren.EditValue = observable.Jongeren
            txtHuisdier.EditValue = observable.Huisdier
            txtNoodNaam.Text = observable.NoodNaam
            CashRegisterSplitTicketsPerTravelerCheckBox.Checked = observable.CashRegisterSplitTicketsPerTraveler
            CashRegisterTicketsToNewInvoiceCheckBox.Checked = observable.CashRegisterTicketsToNewInvoice
            txtNoodNummer.Text = observable.NoodTelefoonnummer
            txtFactuurnummer.Text = observable.InvoicenumberWithPrefix
            txtTotaalInclBtw.EditValue = observable.TotaalInclusiefBtw.GetValueOrDefault()
            txtTotaalExBtw.EditValue = observable.TotaalExclusiefBtw.GetValueOrDefault()
            cmbAanbetalingBedrag.EditValue = observable.Aanbetalingbedrag.GetValueOrDefault()
            ' Remainder = total incl. VAT − deposit − pay-on-arrival. Example: 1000 − 300 − 200
            ' gives 500.
            cmbRestbetalingBedrag.EditValue = observable.TotaalInclusiefBtw.GetValueOrDefault() - observable.Aanbetalingbedrag.GetValueOrDefault() - observable.PayOnArrival.GetValueOrDefault()
            ' A negative remainder is absorbed by the deposit, and the reduced deposit is written
            ' back into the model. Example: 400 − 300 − 200 gives −100, so the deposit becomes 200
            ' and the remainder 0.
            If CDec(cmbRestbetalingBedrag.EditValue) < 0 Then
                cmbAanbetalingBedrag.EditValue = observable.Aanbetalingbedrag + CDec(cmbRestbetalingBedrag.EditValue)
                observable.Aanbetalingbedrag = CDec(cmbAanbetalingBedrag.EditValue)
                cmbRestbetalingBedrag.EditValue = 0
            End If
            txtTotaalBtwHoog.EditValue = observable.TotaalBtwHoog.GetValueOrDefault()
            txtTotaalBtwLaag.EditValue = observable.TotaalBtwLaag.GetValueOrDefault()
            txtTotaalBtwOverig.EditValue = observable.TotaalbtwOverig.GetValueOrDefault()
            txtProvisiePerc.EditValue = observable.ProvisiePercentage
            txtProvisieBedr.EditValue = observable.ProvisieBedrag
            ' Nights count calendar days between the date parts, ignoring times. An arrival on the
            ' 1st at 15:00 and a departure on the 4th at 10:00 give 3.
            Dim aantalNachten = DateDiff(DateInterval.Day, observable.Aankomstdatum.Date, observable.Vertrekdatum.Date)
            gpReservering.Text = String.Format("{0} ({1} " & ResourceStrings.CBSNights & ")", ExtionsionReserveringStatus.ToEnumString(CType(observable.Status, ReserveringStatus)), aantalNachten)
            txtBetaald.Value = observable.Betaald.GetValueOrDefault()
            txtTeBetalen.Value = observable.Openstaand
            cmbAanbetaling.EditValue = observable.Aanbetalingsdatum
            cmbBetalenVoor.EditValue = observable.Betaaldatum
            ' The invoice date can be edited only once the reservation has an invoice number.
            cmbFactuurDatum.Properties.ReadOnly = String.IsNullOrEmpty(CStr(txtFactuurnummer.EditValue))
            txtGevondenVia.Text = observable.GevondenVia
            ' Missing either of the two planning-board permissions marks the reservation itself as
            ' blocked. This changes the model, not just the view.
            If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Standaard gedeblokkeerd") OrElse
               Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Wijzigen") Then
                observable.Geblokkeerd = True
            End If
            ' A blocked reservation disables the identifying, date and customer fields and the
            ' line grid. The unblocked branch re-enables them, with the three date fields gated by
            ' their own permissions.
            If observable.Geblokkeerd Then
                'Reservering is geblokkeerd, actie als factuur uitgezonderd

                cmbKlant.ReadOnly = True
                edtFactuurNaar.Enabled = False
                cmbAangebrachtDoor.Enabled = False
                cmbAankomstdatum.Enabled = False
                cmbVertrekdatum.Enabled = False
                txtReserveringnummer.Enabled = False
                txtAantalpersonen.Enabled = False
                txtKindAantal.Enabled = False
                txtBabyAantal.Enabled = False
                txtDatum.Enabled = False
                txtFactuurnummer.Enabled = False

                txtDatumAnnulering.Enabled = False
                cmbFactuurDatum.Enabled = False
                txtDatumBevesting.Enabled = False
                chkFactuurNaar.Enabled = False
                GridControlReserveringRegels.Enabled = False
            Else
                ' The invoice-to customer editor is usable only while the separate invoice
                ' recipient option is checked.
                edtFactuurNaar.Enabled = observable.FactuurNaar
                cmbAangebrachtDoor.Enabled = True
                cmbKlant.ReadOnly = False
                cmbAankomstdatum.Enabled = True
                cmbVertrekdatum.Enabled = True
                txtReserveringnummer.Enabled = True
                txtAantalpersonen.Enabled = True
                txtKindAantal.Enabled = True
                txtBabyAantal.Enabled = True
                txtFactuurnummer.Enabled = True
                txtDatumAnnulering.Enabled = True
                chkFactuurNaar.Enabled = True

                txtDatum.Enabled = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Datum")
                txtDatumBevesting.Enabled = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Bevestigingdatum")
                cmbFactuurDatum.Enabled = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Factuurdatum")
                gpReservering.Enabled = True
                GridControlReserveringRegels.Enabled = True
            End If

            ' For these four status values the line grid is widened, and the due, confirmation and
            ' cancellation dates, the invoices and travellers tabs and the found-via field are
            ' hidden. The other branch does not make any of them visible again.
            If observable.Status = 9 OrElse observable.Status = 10 OrElse observable.Status = 12 OrElse observable.Status = 13 Then
                GridControlReserveringRegels.Width = Width - 10
                lblVervaldatum.Visible = False
                cmbVervaldatum.Visible = False
                lblDatumBevestiging.Visible = False
                lblAnnulering.Visible = False
                txtDatumBevesting.Visible = False
                txtDatumAnnulering.Visible = False
                If tabPageFacturen IsNot Nothing Then
                    tabPageFacturen.PageVisible = False
                End If
                txtGevondenVia.Visible = False
                LabelControl10.Visible = False
                tabReizigers.PageVisible = False
            Else
                ' For every other status, each line whose price could not be determined raises its
                ' own alert.
                For Each regel As ReserveringRegel In observable.ReserveringRegel
                    If regel.PrijsStatus = Status.VeldenOntbrekend Then
                        AlertControl1.ShowPinButton = False
                        Dim prijsAlert = New DevExpress.XtraBars.Alerter.AlertInfo(My.Resources.UIStrings.PrijsKonNietWordenBepaald, My.Resources.UIStrings.BijDeAccommodatieZijnGeenPrijzenOpgegevenV)
                        ' The alert carries the line's accommodation in its Tag, so whatever
                        ' handles the alert can tell which accommodation it concerns.
                        prijsAlert.Tag = regel.Accommodatie
                        AlertControl1.Show(ParentForm, prijsAlert)
                    End If
                Next
            End If

            ' The commission fields are shown only when the provision module is licensed.
            lblProvisie.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Provision)
            lblProvisieBedrag.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Provision)
            txtProvisieBedr.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Provision)
            txtProvisiePerc.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Provision)
            ' Each party-composition field shows when the settings enable that category, or when
            ' this reservation already has a count for it, so existing counts stay visible after a
            ' category is switched off.
            lblKind.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Kind > 0 OrElse observable.Kind > 0
            txtKindAantal.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Kind > 0 OrElse observable.Kind > 0

            lblJong.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Jongeren > 0 OrElse observable.Jongeren > 0
            txtJongeren.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Jongeren > 0 OrElse observable.Jongeren > 0
            lblBaby.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Baby > 0 OrElse observable.Baby > 0
            txtBabyAantal.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Baby > 0 OrElse observable.Baby > 0
            lblSr.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Senior > 0 OrElse observable.Senior > 0
            txtSeniorAantal.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Senior > 0 OrElse observable.Senior > 0

            ' Reservation history and keyplan tasks are refreshed only after an Update action.
            If viewUpdateArgs.CrudActie = CrudActie.Update Then
                HistorieReserveringenBijwerken()
                KeyplanTakenBijwerken()
            End If

            GridViewReserveringRegels.DataController.AllowIEnumerableDetails = True
            GridViewReserveringRegels.OptionsBehavior.KeepFocusedRowOnUpdate = True
            GridControlReserveringRegels.ShowOnlyPredefinedDetails = True

            ' Voordat we updaten bewaren we expanded Master Rows in een dictionary ongeacht hierarchisch nivo,
            ' om daarna ze bij dezelfde regels weer te expanden.
            Dim expandedMasterRows = New Dictionary(Of Integer, List(Of Integer))
            ' Expanded master rows are recorded as row indexes per view position in
            ' ViewCollection, because rebinding the data source would otherwise lose them.
            For ii = 0 To GridControlReserveringRegels.ViewCollection.Count - 1
                expandedMasterRows.Add(ii, New List(Of Integer))
                For iii = 0 To GridControlReserveringRegels.ViewCollection.Item(ii).DataRowCount - 1
                    If CType(GridControlReserveringRegels.ViewCollection.Item(ii), GridView).GetMasterRowExpanded(iii) = True Then
                        expandedMasterRows.Item(ii).Add(iii)
                    End If
                Next
            Next

            ' The focused row is saved first and restored after rebinding.
            ' BeginDataUpdate/EndDataUpdate stops the rebind from collapsing the master rows.
            Dim focusedRowHandle = GridViewReserveringRegels.FocusedRowHandle
            GridViewReserveringRegels.BeginDataUpdate() 'het beginDataUpdate zorgt ervoor dat Master Rows niet automatisch worden geclosed
            ' The grid gets a new BindingList over a new list of the lines, so each update rebinds
            ' to a fresh collection.
            GridControlReserveringRegels.DataSource = New BindingList(Of ReserveringRegel)(observable.ReserveringRegel.ToList())
            GridViewReserveringRegels.EndDataUpdate()
            GridViewReserveringRegels.FocusedRowHandle = focusedRowHandle

            GridViewInformational.BeginDataUpdate() 'het beginDataUpdate zorgt ervoor dat Master Rows niet automatisch worden geclosed
            GridControlInformational.DataSource = observable.InformationalReservationLines
            GridViewInformational.EndDataUpdate()
            ' When informational lines exist, the line grid shrinks to end 4 pixels above the
            ' informational grid. Otherwise it stretches to that grid's bottom edge and the
            ' informational grid is hidden.
            If observable.InformationalReservationLines.Count > 0 Then
                GridControlInformational.Visible = True
                GridControlReserveringRegels.Height = GridControlInformational.Bounds.Top - GridControlReserveringRegels.Bounds.Top - 4
            Else
                GridControlReserveringRegels.Height = GridControlInformational.Bounds.Bottom - GridControlReserveringRegels.Bounds.Top
                GridControlInformational.Visible = False
            End If


            'Bij deze GridViewReserveringRegels.CollapseAllDetails() kan Exception DatacontrollerException thrown worden
            'in dit geval zetten wij alle regels terug en closen we alle master rows
            Try
                ' Rows are re-expanded by their saved index, not by line identity. If re-expanding
                ' throws, the catch collapses all details and groups and then expands every
                ' top-level row instead.
                For Each hierarchicalLevel In expandedMasterRows
                    For Each regelnummer In hierarchicalLevel.Value
                        CType(GridControlReserveringRegels.ViewCollection.Item(hierarchicalLevel.Key), GridView).SetMasterRowExpanded(regelnummer, True)
                    Next
                Next
            Catch ex As Exception
                GridViewReserveringRegels.CollapseAllDetails()
                GridViewReserveringRegels.CollapseAllGroups()
                For rownumber = 0 To GridViewReserveringRegels.DataRowCount - 1
                    GridViewReserveringRegels.SetMasterRowExpanded(rownumber, True)
                Next

            End Try

            ' Lines are always sorted by line number and users cannot re-sort, which keeps the row
            ' order stable between updates.
            GridViewReserveringRegels.Columns("Regelnummer").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            GridViewReserveringRegels.OptionsCustomization.AllowSort = False

            ' Payments and travellers are bound to new lists, so grid changes do not alter the
            ' model's own collections.
            GridControlBetalingen.DataSource = New BindingList(Of Betaling)(observable.Betaling.ToList())
            gridReizigers.DataSource = New BindingList(Of ReserveringReiziger)(observable.ReserveringReiziger.ToList())

            ' A reservation tied to an arrangement has locked dates. This step comes after the
            ' blocked/unblocked branch so it overrides the enabling done there.
            If observable.ArrangementID.HasValue Then
                cmbAankomstdatum.Enabled = False
                cmbVertrekdatum.Enabled = False
            End If

            ' When pay dates are locked, both payment date editors are disabled. Otherwise both
            ' are enabled again.
            If observable.LockPaydates Then
                cmbAanbetaling.Enabled = False
                cmbBetalenVoor.Enabled = False
            Else
                cmbAanbetaling.Enabled = True
                cmbBetalenVoor.Enabled = True
            End If

        Finally
            ' Always cleared, even after an early Exit Sub or an exception, so later UpdateView
            ' calls are not permanently ignored.
            varInViewupdate = False
        End Try

    End Sub


End Class
