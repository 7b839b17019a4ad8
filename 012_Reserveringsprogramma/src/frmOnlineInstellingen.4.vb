' Copies the online-booking and online-payment settings into the controls of the settings form
' whenever the observed settings object reports a change. Values come from three sources: the
' observable passed in, the park held by varController, and the general settings object from
' varInstellingenController. A flag is raised for the whole refresh, including the awaited
' template load, and is lowered only when the method finishes. Payment options are stored as a bit
' mask and a provider number, and these are unpacked into checkboxes, a combo index and
' provider-specific visibility.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Extensions
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Dto
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports System.Net.Http.Headers
Imports System.Text.Json
Imports Garrofen.Reserveringsprogramma.Api

Partial Public Class frmOnlineInstellingen
    Inherits DevExpress.XtraEditors.XtraForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of InstellingenOnline, ViewUpdateArgs)

    ''' <summary>
    ''' Runs as an Async Sub, so the caller does not wait for it. The Finally block only runs after
    ''' the awaited template load completes, which means varInViewUpdate stays True across that
    ''' await.
    ''' </summary>
    Public Async Sub UpdateView(observable As InstellingenOnline, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of InstellingenOnline, ViewUpdateArgs).UpdateView
        varInViewUpdate = True

        Try
            ' Layouts are filled first so that the assignments below land in controls that are
            ' already set up.
            FillLayouts()

            chkDirectBijwerken.Checked = observable.BezettingDirectBijwerken
            KlantportaalUrl.Text = observable.KlantportaalUrl

            SmallWidth.EditValue = observable.BreedteSmall
            SmallHeight.EditValue = observable.HoogteSmall
            MediumWidth.EditValue = observable.BreedteMedium
            MediumHeight.EditValue = observable.HoogteMedium
            LargeWidth.EditValue = observable.BreedteLarge
            LargeHeight.EditValue = observable.HoogteLarge

            chkOmzetTonen.Checked = observable.OmzetEigenarenTonen
            chkOmzetHelePark.Checked = observable.OmzetOverHelePark
            ' The two revenue sub-options can only be edited while chkOmzetTonen is checked. Their
            ' Enabled state is copied from that box after its value has been set.
            chkOmzetHelePark.Enabled = chkOmzetTonen.Checked
            chkOmzetDagbasis.Checked = observable.OmzetDagbasis
            chkOmzetDagbasis.Enabled = chkOmzetTonen.Checked
            chkSkipInclusiveCosts.Checked = observable.SkipInclusiveCostsFromChannel

            CheckEdit5.Checked = observable.SetMaxstaysNightly
            CheckEdit6.Checked = observable.CanSetExpectedArrival
            CheckEdit7.Checked = observable.CanSetExpectedDeparture
            CheckEdit8.Checked = observable.CanUploadAttachment
            CheckEdit9.Checked = observable.ShowInvoiceNumber

            txtCurrency.Text = observable.CurrencyMyReservation
            ' If the stored MaxCheckinTime is Nothing, the editor falls back to a fixed time of
            ' 20:00. Only the time part of that default matters here.
            TimeEdit1.Time = If(observable.MaxCheckinTime, New Date(2022, 2, 2, 20, 0, 0))
            UsrEmailTemlate1.SetLandActiveTab(varController.Templates)

            CheckEdit1.Checked = observable.CloseDeparturesIfNotArrivalDay
            CheckEdit2.Checked = observable.OnlyUseMinstayForArrivalDay

            ' Weekend is used directly as an item index, so its stored value must follow the item
            ' order of ComboBoxEdit3.
            ComboBoxEdit3.SelectedIndex = observable.Weekend
            txtAccountNaam.Text = observable.Gebruikersnaam
            TimeZoneEdit1.EditValue = observable.TijdZone

            NumberOfNights.EditValue = observable.MaxBookNights
            txtBookNightsBefore.EditValue = observable.BookNightsBefore
            txtBookHoursBefore.EditValue = observable.BookHoursBefore
            txtGarrofenLayer.EditValue = observable.GarrofenLayerUrl

            chkSendBooking.Checked = observable.SendMailAfterBooking
            CheckEdit3.Checked = observable.SendMailAfterChannelBooking
            CheckEdit4.Checked = observable.SyncPricesNightly

            ' These three values are read from the park on varController, not from the observable
            ' settings.
            chkSyncGarrofenPlatform.Checked = varController.Park.GarrofenPlatformClient
            txtGarrofenPlatformLoginName.Text = varController.Park.GarrofenPlatformLoginName
            txtGarrofenPlatformAPIKey.Text = varController.Park.GarrofenPlatformLoginAPIKey

            chkReizigersAanpassenViaPortal.Checked = observable.ReizigersVertrekAanpassen

            txtBabyWithoutBed.EditValue = observable.BabyCountIncluded

            CheckEdit10.Checked = observable.HideBankDetailsInPortal

            FillRateplans(observable)

            ' The template lists are loaded before the combo texts below are assigned. Setting
            ' Text after the load lets each stored template name match an item that now exists.
            Await InitTemplates()

            cmbValidatees.Text = observable.MailTemplateValidateES
            cmbValidateen.Text = observable.MailTemplateValidateEN
            cmbValidatenl.Text = observable.MailTemplateValidateNL
            cmbValidatede.Text = observable.MailTemplateValidateDE
            cmbValidatefr.Text = observable.MailTemplateValidateFR
            cmbPasswordde.Text = observable.MailTemplatePasswordDE
            cmbPasswordes.Text = observable.MailTemplatePasswordES
            cmbPasswordnl.Text = observable.MailTemplatePasswordNL
            cmbPassworden.Text = observable.MailTemplatePasswordEN
            cmbPasswordfr.Text = observable.MailTemplatePasswordFR

            chkReservationNoRecalculate.Checked = observable.SkipReservationCalculation

            ' The owner and payment options below come from the general settings object, not from
            ' InstellingenOnline.
            Dim setting As Instelling = varInstellingenController.GetObservableObject()
            chkOptiesGoedkeuren.Checked = setting.OwnerCanApproveOptions
            chkOwnerCanCreateBlocks.Checked = setting.OwnerCanCreateBlocks
            chkContentUpdates.Checked = setting.OwnerCanCreateContentUpdates

            chkPreferNotConnectedOnSundays.Checked = setting.PreferNotConnectedOnSundays
            ' The amount spinner is enabled only when the Sunday preference is on. The amount is
            ' still loaded when it is off.
            SpinEdit1.Enabled = setting.PreferNotConnectedOnSundays
            SpinEdit1.EditValue = setting.PreferNotConnectedOnSundaysFromAmount

            chkOnlineBetalenActief.Checked = setting.OnlinebetalenActief
            chkBellVillaCommissie.Checked = setting.BellVillaZonderCommissie
            chkBookingForOther.Checked = setting.CanCreateBookingBookingForOther
            chkRegistreerAlsBetaling.Checked = setting.OnlineBetalenDirectInBoekhouding
            ' OnlineBetaalmogelijkheden is a bit mask with one bit per method. For example, a
            ' value of 9 (1 + 8) checks chkIdeal and chkOverboeken and clears chkMrCash and
            ' chkDirectEBanking.
            chkIdeal.Checked = (setting.OnlineBetaalmogelijkheden And 1) = 1
            chkMrCash.Checked = (setting.OnlineBetaalmogelijkheden And 2) = 2
            chkOverboeken.Checked = (setting.OnlineBetaalmogelijkheden And 8) = 8
            chkDirectEBanking.Checked = (setting.OnlineBetaalmogelijkheden And 4) = 4

            ' Provider numbers 1, 3 and 4 map to combo indices 0, 1 and 2. Any other value,
            ' including Nothing, leaves the current selection as it is.
            Select Case setting.OnlineBetalenProvider
                Case 1
                    ComboBoxEdit1.SelectedIndex = 0
                Case 3
                    ComboBoxEdit1.SelectedIndex = 1
                Case 4
                    ComboBoxEdit1.SelectedIndex = 2
            End Select

            ' The provider is captured only while currentPaymentProviderInDatabase is still 0, so
            ' later refreshes keep the first loaded value. A Nothing provider gives 0, and the
            ' capture is then tried again on the next update.
            If currentPaymentProviderInDatabase = 0 Then currentPaymentProviderInDatabase = CType(setting.OnlineBetalenProvider.GetValueOrDefault(), PaymentProvider)

            chkBelfius.Checked = (setting.OnlineBetaalmogelijkheden And 256) = 256
            chkBitcoin.Checked = (setting.OnlineBetaalmogelijkheden And 32) = 32
            chkCreditcard.Checked = (setting.OnlineBetaalmogelijkheden And 16) = 16
            chkIncasso.Checked = (setting.OnlineBetaalmogelijkheden And 512) = 512
            chkSoFort.Checked = (setting.OnlineBetaalmogelijkheden And 128) = 128
            chkPaypal.Checked = (setting.OnlineBetaalmogelijkheden And 64) = 64
            ' OnlineBetalenBedrag is used as the combo index, so stored values must match the item
            ' order.
            cmbOnlineBetalenBedrag.SelectedIndex = setting.OnlineBetalenBedrag
            ' The same login box holds CcvApiKey for provider 4 and OnlinebetalenLogin for every
            ' other provider.
            If setting.OnlineBetalenProvider.GetValueOrDefault() = 4 Then
                txtOnlinebetalenLogin.EditValue = setting.CcvApiKey
            Else
                txtOnlinebetalenLogin.EditValue = setting.OnlinebetalenLogin
            End If

            cmbBoekenTot.EditValue = setting.OnlineBoekenTotEnMet
            chkBoekenPerGroep.Checked = setting.BoekenPerGroep

            chkCanCreateBookingOwner.Checked = setting.CanCreateBookingOwners
            chkBetalingenViaMijnOmgeving.Checked = setting.BetalenViaMijnOmgeving

            txtSuccessUrl.Text = setting.OnlinebetalenSuccessUrl
            txtFailedUrl.Text = setting.OnlinebetalenFailedUrl

            ' Only items of type Betaalwijze are compared by ID, and the loop stops at the first
            ' match. If nothing matches, the previous EditValue is kept.
            For Each item In cmbBetaalwijze.Properties.Items
                If TypeOf item Is Betaalwijze Then
                    If DirectCast(item, Betaalwijze).ID = setting.OnlineBetalenBetaalwijze Then
                        cmbBetaalwijze.EditValue = item
                        Exit For
                    End If
                End If
            Next

            ' Visibility is adjusted only for providers 1, 3 and 4; with any other value, or
            ' Nothing, the controls keep their current state. Provider 1 shows every method
            ' checkbox. Provider 3 hides all of them except chkIdeal, whose visibility it does not
            ' touch. Provider 4 also hides chkIdeal.
            If setting.OnlineBetalenProvider = 1 Then
                chkBelfius.Visible = True
                chkBitcoin.Visible = True
                chkCreditcard.Visible = True
                chkIncasso.Visible = True
                chkSoFort.Visible = True
                chkPaypal.Visible = True
                chkMrCash.Visible = True
                chkDirectEBanking.Visible = True

                LabelControl4.Text = "API Key"
                grpOnlineBetalen.Text = "Mollie"

                chkBetalingenViaMijnOmgeving.Visible = True
                cmbBetaalwijze.Visible = True
                txtSuccessUrl.Visible = True
                txtFailedUrl.Visible = True
            ElseIf setting.OnlineBetalenProvider = 3 Then
                chkBelfius.Visible = False
                chkBitcoin.Visible = False
                chkCreditcard.Visible = False
                chkIncasso.Visible = False
                chkSoFort.Visible = False
                chkPaypal.Visible = False
                chkMrCash.Visible = False
                chkDirectEBanking.Visible = False

                LabelControl4.Text = "API Key"
                grpOnlineBetalen.Text = "Buckaroo"

                chkBetalingenViaMijnOmgeving.Visible = True
                cmbBetaalwijze.Visible = True
                txtSuccessUrl.Visible = True
                txtFailedUrl.Visible = True
            ElseIf setting.OnlineBetalenProvider = 4 Then
                chkBelfius.Visible = False
                chkBitcoin.Visible = False
                chkCreditcard.Visible = False
                chkIdeal.Visible = False
                chkIncasso.Visible = False
                chkSoFort.Visible = False
                chkPaypal.Visible = False
                chkMrCash.Visible = False
                chkDirectEBanking.Visible = False

                LabelControl4.Text = "API Key"
                grpOnlineBetalen.Text = "CCV"

                chkBetalingenViaMijnOmgeving.Visible = True
                cmbBetaalwijze.Visible = True
                txtSuccessUrl.Visible = True
                txtFailedUrl.Visible = True
            End If

            setting = Nothing

            ' The permission check runs on every refresh. Without edit rights, every control is
            ' made read-only, and btnAnnuleren is then re-enabled so the form can still be closed.
            If Not GebruikerBeheerController.ActieToegestaanV2("_Settings_Edit") Then
                ControlHelper.MakeAllReadyOnly(Me)
                btnAnnuleren.Enabled = True
            End If
        Finally
            ' Resetting the flag in Finally makes sure it is cleared even when an assignment or
            ' the template load throws.
            varInViewUpdate = False
        End Try
    End Sub
End Class
