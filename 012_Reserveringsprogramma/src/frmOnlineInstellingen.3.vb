' Forwards each edit on the online-settings form to one of two controllers, varController or
' varInstellingenController. Each handler reacts to one control's change event and passes that
' control's current value on. Every handler that calls a controller first checks varInViewUpdate
' and skips the call while it is set, so values the form loads into its own controls are not
' written back as user edits. A few handlers also enable or disable dependent controls, and the
' payment-provider handler reloads the whole view afterwards. InitTemplates fills the ten
' mail-template combo boxes from a single template list fetched through _MandrillController.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers

Partial Public Class frmOnlineInstellingen
    Inherits DevExpress.XtraEditors.XtraForm
    Implements IObserver(Of InstellingenOnline, ViewUpdateArgs)

    ''' <summary>
    ''' While varInViewUpdate is set, the checked state is not forwarded. Setting the checkbox from
    ''' stored settings therefore does not send the same value straight back to the controller.
    ''' </summary>
    Private Sub chkRegistreerAlsBetaling_CheckedChanged(sender As Object, e As EventArgs) Handles chkRegistreerAlsBetaling.CheckedChanged
        If Not varInViewUpdate Then varInstellingenController.WijzigOnlineBetalenDirectInBoekhouding(chkRegistreerAlsBetaling.Checked)
    End Sub

    ''' <summary>
    ''' EditValue is passed untyped, so any conversion to the stored type is left to the controller.
    ''' </summary>
    Private Sub cmbBoekenTot_EditValueChanged(sender As Object, e As EventArgs) Handles cmbBoekenTot.EditValueChanged
        If Not varInViewUpdate Then varInstellingenController.WijzigBoekenTotEnMet(cmbBoekenTot.EditValue)
    End Sub

    Private Sub chkBoekenPerGroep_CheckedChanged(sender As Object, e As EventArgs) Handles chkBoekenPerGroep.CheckedChanged
        If Not varInViewUpdate Then varInstellingenController.WijzigBoekenPerGroep(chkBoekenPerGroep.Checked)
    End Sub

    ''' <summary>
    ''' Handler names here often do not match their controls. The Handles clause decides which
    ''' control raises the event, so KlantportaalUrl drives this handler despite its name.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles KlantportaalUrl.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigKlantportaalUrl(KlantportaalUrl.Text)
    End Sub

    ''' <summary>
    ''' The six spin edits hold separate width and height values for the small, medium and large
    ''' image sizes. Each dimension is stored on its own, so changing a width leaves the matching
    ''' height untouched.
    ''' </summary>
    Private Sub SpinEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles SmallWidth.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigAfbeeldingKleinBreedte(SmallWidth.Value)
    End Sub

    Private Sub SpinEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles SmallHeight.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigAfbeeldingKleinHoogte(SmallHeight.Value)
    End Sub

    Private Sub SpinEdit4_EditValueChanged(sender As Object, e As EventArgs) Handles MediumWidth.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigAfbeeldingMiddelBreedte(MediumWidth.Value)
    End Sub

    Private Sub SpinEdit3_EditValueChanged(sender As Object, e As EventArgs) Handles MediumHeight.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigAfbeeldingMiddelHoogte(MediumHeight.Value)
    End Sub

    Private Sub SpinEdit5_EditValueChanged(sender As Object, e As EventArgs) Handles LargeWidth.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigAfbeeldingGrootBreedte(LargeWidth.Value)
    End Sub

    Private Sub SpinEdit6_EditValueChanged_1(sender As Object, e As EventArgs) Handles LargeHeight.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigAfbeeldingGrootHoogte(LargeHeight.Value)
    End Sub

    Private Sub chkOmzetTonen_CheckedChanged(sender As Object, e As EventArgs) Handles chkOmzetTonen.CheckedChanged
        ' The dependent box is enabled outside the guard, so it also follows the checkbox when
        ' values are loaded. Unchecking only disables the whole-park option and does not clear its
        ' stored value.
        chkOmzetHelePark.Enabled = chkOmzetTonen.Checked
        If Not varInViewUpdate Then varController.WijzigOmzetTonenAanEigenaren(chkOmzetTonen.Checked)
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        ' CheckEdit1 through CheckEdit10 each map to one boolean setting. The control name says
        ' nothing about which setting that is; only the called method does.
        If Not varInViewUpdate Then varController.WijzigCloseDeparturesIfNotArrivalDay(CheckEdit1.Checked)
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        If Not varInViewUpdate Then
            ' The item position sets the provider: index 0 gives Mollie, 1 Buckaroo and 2 Ccv. Any
            ' other index, such as -1 with nothing selected, stores no provider but still runs the
            ' two refresh calls below.
            Select Case ComboBoxEdit1.SelectedIndex
                Case 0
                    varInstellingenController.WijzigOnlineProvider(PaymentProvider.Mollie)
                Case 1
                    varInstellingenController.WijzigOnlineProvider(PaymentProvider.Buckaroo)
                Case 2
                    varInstellingenController.WijzigOnlineProvider(PaymentProvider.Ccv)
            End Select
            ' The controller's current object is reloaded into all controls first, and the online
            ' payment options are updated after that. Both steps run only after the new provider
            ' has been handed to the controller.
            UpdateView(varController.GetObservableObject(), Nothing)
            UpdateOnlineBetaalMogelijkheden()
        End If
    End Sub

    Private Sub CheckEdit2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit2.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigMinstayOnlyForArrivalDay(CheckEdit2.Checked)
    End Sub

    Private Sub txtAccountNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtAccountNaam.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigAccountName(txtAccountNaam.Text)
    End Sub

    Private Sub TimeZoneEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles TimeZoneEdit1.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigTijdZone(TimeZoneEdit1.EditValue)
    End Sub

    Private Sub chkCanCreateBookingOwner_CheckedChanged(sender As Object, e As EventArgs) Handles chkCanCreateBookingOwner.CheckedChanged
        If Not varInViewUpdate Then varInstellingenController.CanCreateBookingOwner(chkCanCreateBookingOwner.Checked)
    End Sub

    Private Sub chkBetalingenViaMijnOmgeving_CheckedChanged(sender As Object, e As EventArgs) Handles chkBetalingenViaMijnOmgeving.CheckedChanged
        ' These three fields are enabled or disabled outside the guard, so loading stored settings
        ' also sets their enabled state. Unchecking greys them out but keeps their values.
        cmbBetaalwijze.Enabled = chkBetalingenViaMijnOmgeving.Checked
        txtSuccessUrl.Enabled = chkBetalingenViaMijnOmgeving.Checked
        txtFailedUrl.Enabled = chkBetalingenViaMijnOmgeving.Checked
        If Not varInViewUpdate Then varInstellingenController.BetalenViaMijnOmgeving(chkBetalingenViaMijnOmgeving.Checked)
    End Sub

    Private Sub cmbBetaalwijze_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbBetaalwijze.SelectedValueChanged
        If Not varInViewUpdate Then
            ' TryCast yields Nothing when nothing is selected or the value is not a Betaalwijze.
            ' In that case no ID is sent, and clearing the combo leaves the stored payment method
            ' as it was.
            Dim tempBetaalwijze = TryCast(cmbBetaalwijze.EditValue, Betaalwijze)
            If tempBetaalwijze IsNot Nothing Then varInstellingenController.OnlineBetalenBetaalwijze(tempBetaalwijze.ID)
        End If
    End Sub

    Private Sub txtSuccessUrl_EditValueChanged(sender As Object, e As EventArgs) Handles txtSuccessUrl.EditValueChanged
        If Not varInViewUpdate Then varInstellingenController.SuccessUrl(txtSuccessUrl.Text)
    End Sub

    Private Sub txtFailedUrl_EditValueChanged(sender As Object, e As EventArgs) Handles txtFailedUrl.EditValueChanged
        If Not varInViewUpdate Then varInstellingenController.FailedUrl(txtFailedUrl.Text)
    End Sub

    Private Sub NumberOfNights_EditValueChanged(sender As Object, e As EventArgs) Handles NumberOfNights.EditValueChanged
        ' EditValue goes to the controller unconverted, as in the other numeric fields below.
        If Not varInViewUpdate Then varController.WijzigMaxBookNights(NumberOfNights.EditValue)
    End Sub

    Private Sub chkSendBooking_CheckedChanged(sender As Object, e As EventArgs) Handles chkSendBooking.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigSendMailAfterBooking(chkSendBooking.Checked)
    End Sub

    Private Sub CheckEdit3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit3.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigSendMailAfterBookingChannel(CheckEdit3.Checked)
    End Sub

    Private Sub CheckEdit4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit4.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigSyncPricesNightly(CheckEdit4.Checked)
    End Sub

    ''' <summary>
    ''' Wired to SelectedValueChanged, not SelectedIndexChanged as the name suggests.
    ''' </summary>
    Private Sub ComboBoxEdit2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit2.SelectedValueChanged
        If Not varInViewUpdate Then
            ' An empty selection is sent as Nothing, which the controller receives as a cleared
            ' rate plan rather than a skipped update.
            If ComboBoxEdit2.SelectedItem Is Nothing Then
                varController.WijzigRateplan(Nothing)
            Else
                ' The list is expected to hold Rateplan objects. Only the ID is stored, not the
                ' object itself.
                Dim Item As Rateplan = ComboBoxEdit2.SelectedItem
                varController.WijzigRateplan(Item.ID)
            End If
        End If
    End Sub

    Private Sub ComboBoxEdit3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit3.SelectedIndexChanged
        ' The selected position itself is stored, so reordering the items in this combo changes
        ' the meaning of stored values. With nothing selected, -1 is passed on.
        If Not varInViewUpdate Then varController.WijzigWeekend(ComboBoxEdit3.SelectedIndex)
    End Sub

    Private Sub txtBookHoursBefore_EditValueChanged(sender As Object, e As EventArgs) Handles txtBookHoursBefore.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigBookHoursBefore(txtBookHoursBefore.EditValue)
    End Sub

    Private Sub txtBookNightsBefore_EditValueChanged(sender As Object, e As EventArgs) Handles txtBookNightsBefore.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigBookNightsBefore(txtBookNightsBefore.EditValue)
    End Sub

    Private Sub txtGarrofenLayer_EditValueChanged(sender As Object, e As EventArgs) Handles txtGarrofenLayer.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigGarrofenLayerUrl(txtGarrofenLayer.EditValue)
    End Sub

    ''' <summary>
    ''' This handler is for chkSyncGarrofenPlatform, not CheckEdit5. CheckEdit5 is handled
    ''' separately below.
    ''' </summary>
    Private Sub CheckEdit5_CheckedChanged(sender As Object, e As EventArgs) Handles chkSyncGarrofenPlatform.CheckedChanged
        ' The flag set here is separate from the login name and API key below. Each of those is
        ' stored independently on its own change.
        If Not varInViewUpdate Then varController.WijzigSyncMetGarrofenPlatform(chkSyncGarrofenPlatform.Checked)
    End Sub

    Private Sub TextEdit1_EditValueChanged_1(sender As Object, e As EventArgs) Handles txtGarrofenPlatformLoginName.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigGarrofenPlatformLoginName(txtGarrofenPlatformLoginName.Text)
    End Sub

    Private Sub TextEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtGarrofenPlatformAPIKey.EditValueChanged
        ' The key is stored exactly as typed, on every change of the text.
        If Not varInViewUpdate Then varController.WijzigGarrofenPlatformAPIKey(txtGarrofenPlatformAPIKey.Text)
    End Sub

    Private Sub chkBellVillaCommissie_CheckedChanged(sender As Object, e As EventArgs) Handles chkBellVillaCommissie.CheckedChanged
        If Not varInViewUpdate Then varInstellingenController.WijzigBellVillaCommissie(chkBellVillaCommissie.Checked)
    End Sub

    Private Sub chkBookingForOther_CheckedChanged(sender As Object, e As EventArgs) Handles chkBookingForOther.CheckedChanged
        If Not varInViewUpdate Then varInstellingenController.WijzigCanCreateBookingBookingForOther(chkBookingForOther.Checked)
    End Sub

    Private Sub chkReizigersAanpassenViaPortal_CheckedChanged(sender As Object, e As EventArgs) Handles chkReizigersAanpassenViaPortal.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigReizigersAanpassenViaPortal(chkReizigersAanpassenViaPortal.Checked)
    End Sub

    Private Sub chkOmzetHelePark_CheckedChanged(sender As Object, e As EventArgs) Handles chkOmzetHelePark.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigOmzetHelePark(chkOmzetHelePark.Checked)
    End Sub

    Private Sub chkSkipInclusiveCosts_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkSkipInclusiveCosts.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigSkipInclusiveCostsFromChannel(chkSkipInclusiveCosts.Checked)
    End Sub

    Private Sub CheckEdit5_CheckedChanged_1(sender As Object, e As EventArgs) Handles CheckEdit5.CheckedChanged
        ' This is the CheckEdit5 referred to in the comment above, distinct from
        ' chkSyncGarrofenPlatform.
        If Not varInViewUpdate Then varController.WijzigSetMaxstaysNightly(CheckEdit5.Checked)
    End Sub

    Private Sub CheckEdit6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit6.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigCanSetExpectedArrival(CheckEdit6.Checked)
    End Sub

    Private Sub CheckEdit7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit7.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigCanSetExpectedDeparture(CheckEdit7.Checked)
    End Sub

    Private Sub CheckEdit8_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit8.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigCanUploadAttachment(CheckEdit8.Checked)
    End Sub

    Private Sub CheckEdit9_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit9.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigShowInvoiceNumber(CheckEdit9.Checked)
    End Sub

    Private Sub txtCurrency_EditValueChanged(sender As Object, e As EventArgs) Handles txtCurrency.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigCurrencyMyReservation(txtCurrency.Text)
    End Sub

    Private Sub TimeEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles TimeEdit1.EditValueChanged
        ' The full Time value is passed; only its time-of-day part is set by a time editor.
        If Not varInViewUpdate Then varController.WijzigMaxCheckinTime(TimeEdit1.Time)
    End Sub

    Private Sub chkOmzetDagbasis_CheckedChanged(sender As Object, e As EventArgs) Handles chkOmzetDagbasis.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigOmzetDagbasis(chkOmzetDagbasis.Checked)
    End Sub

    Private Sub chkPreferNotConnectedOnSundays_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreferNotConnectedOnSundays.CheckedChanged
        ' Unlike the other dependent controls, SpinEdit1 is enabled or disabled only inside the
        ' guard. During a view load its enabled state is therefore not changed here.
        If Not varInViewUpdate Then
            SpinEdit1.Enabled = chkPreferNotConnectedOnSundays.Checked
            varInstellingenController.WijzigPreferNotConnectedOnSundays(chkPreferNotConnectedOnSundays.Checked)
        End If
    End Sub

    Private Sub cmbPasswordnl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPasswordnl.SelectedIndexChanged
        ' The selected template's displayed Text is stored, not an index. The ten template combos
        ' are filled by InitTemplates, so their choices exist only after that has run.
        If Not varInViewUpdate Then varController.WijzigMailTemplatePasswordNL(cmbPasswordnl.Text)
    End Sub

    Private Sub cmbPasswordde_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPasswordde.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplatePasswordDE(cmbPasswordde.Text)
    End Sub

    Private Sub cmbPassworden_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPassworden.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplatePasswordEN(cmbPassworden.Text)
    End Sub

    Private Sub cmbPasswordfr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPasswordfr.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplatePasswordFR(cmbPasswordfr.Text)
    End Sub

    Private Sub cmbPasswordes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPasswordes.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplatePasswordES(cmbPasswordes.Text)
    End Sub

    Private Sub cmbValidatenl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbValidatenl.SelectedIndexChanged
        ' Same pattern as the password templates, one combo per language: nl, de, en, fr and es.
        If Not varInViewUpdate Then varController.WijzigMailTemplateValidateNL(cmbValidatenl.Text)
    End Sub

    Private Sub cmbValidatede_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbValidatede.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplateValidateDE(cmbValidatede.Text)
    End Sub

    Private Sub cmbValidateen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbValidateen.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplateValidateEN(cmbValidateen.Text)
    End Sub

    Private Sub cmbValidatefr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbValidatefr.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplateValidateFR(cmbValidatefr.Text)
    End Sub

    Private Sub cmbValidatees_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbValidatees.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigMailTemplateValidateES(cmbValidatees.Text)
    End Sub

    Private Sub SpinEdit1_EditValueChanged_1(sender As Object, e As EventArgs) Handles SpinEdit1.EditValueChanged
        ' This amount belongs to the Sunday setting above; its spin edit is enabled only while
        ' that checkbox is on.
        If Not varInViewUpdate Then varInstellingenController.WijzigPreferNotConnectedOnSundaysFromAmount(SpinEdit1.EditValue)
    End Sub

    Private Sub txtBabyWithoutBed_EditValueChanged(sender As Object, e As EventArgs) Handles txtBabyWithoutBed.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigBabyWithoutBed(txtBabyWithoutBed.EditValue)
    End Sub

    Private Sub cmbLayoutCustomerInvoices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLayoutCustomerInvoices.SelectedIndexChanged
        ' Only the ID of the selected layout item is stored. The combo is expected to hold
        ' ReserveringLayoutLijstItem values, and the four layout combos below follow the same
        ' rule.
        If Not varInViewUpdate Then varController.WijzigLayoutCustomerInvoices(CType(cmbLayoutCustomerInvoices.EditValue, ReserveringLayoutLijstItem).ID)
    End Sub

    Private Sub cmbLayoutCustomerExtraInvoices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLayoutCustomerExtraInvoices.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigLayoutCustomerExtraInvoices(CType(cmbLayoutCustomerExtraInvoices.EditValue, ReserveringLayoutLijstItem).ID)
    End Sub

    Private Sub cmbLayoutOwnerEndInvoices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLayoutOwnerEndInvoices.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigLayoutOwnerEndInvoices(CType(cmbLayoutOwnerEndInvoices.EditValue, ReserveringLayoutLijstItem).ID)
    End Sub

    Private Sub cmbLayoutOwnerInvoices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLayoutOwnerInvoices.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigLayoutOwnerInvoices(CType(cmbLayoutOwnerInvoices.EditValue, ReserveringLayoutLijstItem).ID)
    End Sub

    Private Sub cmbLayoutOwnerExtraInvoices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLayoutOwnerExtraInvoices.SelectedIndexChanged
        If Not varInViewUpdate Then varController.WijzigLayoutOwnerExtraInvoices(CType(cmbLayoutOwnerExtraInvoices.EditValue, ReserveringLayoutLijstItem).ID)
    End Sub

    Private Sub CheckEdit10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit10.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigHideBankDetails(CheckEdit10.Checked)
    End Sub

    Private Sub chkOptiesGoedkeuren_CheckedChanged(sender As Object, e As EventArgs) Handles chkOptiesGoedkeuren.CheckedChanged
        ' Owner permissions like this one and the two below go through varInstellingenController,
        ' not varController.
        If Not varInViewUpdate Then varInstellingenController.WijzigOwnerCanApproveOptions(chkOptiesGoedkeuren.Checked)
    End Sub

    Private Sub CheckEdit11_CheckedChanged(sender As Object, e As EventArgs) Handles chkOwnerCanCreateBlocks.CheckedChanged
        If Not varInViewUpdate Then varInstellingenController.WijzigOwnerCanCreateBlocks(chkOwnerCanCreateBlocks.Checked)
    End Sub

    Private Sub CheckEdit11_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkContentUpdates.CheckedChanged
        If Not varInViewUpdate Then varInstellingenController.WijzigOwnerCanCreateContentUpdates(chkContentUpdates.Checked)
    End Sub

    Private Sub chkReservationNoRecalculate_CheckedChanged(sender As Object, e As EventArgs) Handles chkReservationNoRecalculate.CheckedChanged
        If Not varInViewUpdate Then varController.WijzigReservationNoRecalculate(chkReservationNoRecalculate.Checked)
    End Sub

    ''' <summary>
    ''' Loads the template names once for all ten mail-template combos. The same list is used for
    ''' both the password and validation mails in every language.
    ''' </summary>
    Private Async Function InitTemplates() As Task
        ' Exits if the first combo already has items, or if a load is still in progress. This
        ' keeps repeated calls from adding duplicate entries or starting a second fetch.
        If cmbPasswordnl.Properties.Items.Count > 0 OrElse _inInitTemplates Then Exit Function

        ' The flag is set before the Await, so a call that arrives while the fetch is pending sees
        ' it and returns at once.
        _inInitTemplates = True
        Try
            ' Await resumes on the captured WinForms synchronization context, so the combos below
            ' are filled on the UI thread.
            Dim templates = Await _MandrillController.ListTemplates()
            ' Each template is added to all ten combos in the same order, so every language offers
            ' an identical list.
            For Each template In templates
                cmbPasswordnl.Properties.Items.Add(template)
                cmbPasswordde.Properties.Items.Add(template)
                cmbPassworden.Properties.Items.Add(template)
                cmbPasswordfr.Properties.Items.Add(template)
                cmbPasswordes.Properties.Items.Add(template)
                cmbValidatenl.Properties.Items.Add(template)
                cmbValidateen.Properties.Items.Add(template)
                cmbValidatede.Properties.Items.Add(template)
                cmbValidatefr.Properties.Items.Add(template)
                cmbValidatees.Properties.Items.Add(template)
            Next
        Catch

        Finally
            ' Cleared in every outcome, so an exception cannot leave the method permanently
            ' blocked by its own in-progress flag.
            _inInitTemplates = False
        End Try
    End Function

End Class
