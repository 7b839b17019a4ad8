' Edits the online reservation settings through two controllers: the online-settings controller,
' which this form observes, and the general settings controller. Each control's change handler
' forwards its value through a Wijzig call, but only while varInViewUpdate is False, so values the
' form sets on itself are not echoed back. The layout and rateplan combos are filled from list
' controllers, and the stored ID is selected. OK saves through both controllers and closes.
' Closing with unsaved online changes asks for confirmation first.
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Classes
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Models
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data
Imports Garrofen.Dto.Resources
Imports Garrofen.Shared
Imports Unity

Partial Public Class frmOnlineInstellingen
    Inherits DevExpress.XtraEditors.XtraForm
    Implements IObserver(Of InstellingenOnline, ViewUpdateArgs)

    Sub New()

        ' Raised before InitializeComponent so any change events fired while the designer and this
        ' constructor set control values are ignored by the handlers; it is lowered again further
        ' down.
        varInViewUpdate = True
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        OnlineInstellingenBeheerController.Reset()

        ' Reset runs before InstanceGet, so the instance fetched and observed here is the one
        ' returned after the reset.
        varController = OnlineInstellingenBeheerController.InstanceGet
        varController.AddObserver(Me)

        InstellingenBeheerController.Reset()

        varInstellingenController = InstellingenBeheerController.InstanceGet()
        ' One language tab is built per entry in the language list; the template handlers further
        ' down pass that tab's language back to the controller.
        UsrEmailTemlate1.GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)


        'Resources.UIStrings
        Me.tabConfiguratie.Text = My.Resources.UIStrings.Instellingen
        ' Several captions set from UIStrings and Resources1 are assigned again from
        ' ResourceStrings below; the later assignment is the text shown.
        chkDirectBijwerken.Properties.Caption = My.Resources.UIStrings.BezettingDirectBijwerkenNaOpslaanVanReserv
        Me.XtraTabPage1.Text = My.Resources.UIStrings.Email
        Me.btnOk.Text = My.Resources.UIStrings.Ok
        Me.btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        Me.Text = My.Resources.UIStrings.OnlineReserveringenInstellingen

        'Resources1
        Me.tabOnlineBetalen.Text = Resources1.OnlineBetalen
        Me.tabAccount.Text = Resources1.Account
        Me.tabAfbeeldingen.Text = Resources1.Afbeeldingen
        Me.GroupControl3.Text = Resources1.Configuratie
        Me.LabelControl5.Text = Resources1.Boekentotenmet
        Me.chkBoekenPerGroep.Text = Resources1.Boekenpergroep
        Me.chkOmzetTonen.Text = Resources1.OmzetTonenEigenaren
        Me.CheckEdit2.Text = Resources1.MinstayAlleenAankomst
        Me.LabelControl2.Text = Resources1.Tijdzone
        Me.LabelControl1.Text = Resources1.AccountNaam
        Me.LabelControl8.Text = Resources1.Klantenportaal
        Me.grpKlein.Text = Resources1.Klein
        Me.grpMiddel.Text = Resources1.Middel
        Me.grpGroot.Text = Resources1.Groot
        Me.chkBetalingenViaMijnOmgeving.Text = ResourceStrings.Betalingenviamijnomgeving

        Me.LabelControl32.Text = "Valuta"

        'ResourceStrings
        Me.tabOnlineBetalen.Text = Garrofen.Dto.Resources.ResourceStrings.OnlinePayments
        Me.tabAccount.Text = Garrofen.Dto.Resources.ResourceStrings.Account
        Me.tabAfbeeldingen.Text = Garrofen.Dto.Resources.ResourceStrings.Images
        Me.GroupControl3.Text = Garrofen.Dto.Resources.ResourceStrings.Configuration
        Me.LabelControl5.Text = Garrofen.Dto.Resources.ResourceStrings.BookingUntil
        Me.chkBoekenPerGroep.Text = Garrofen.Dto.Resources.ResourceStrings.BookForGroup
        Me.chkOmzetTonen.Text = Garrofen.Dto.Resources.ResourceStrings.ShowTurnoverToOwners
        Me.chkCanCreateBookingOwner.Text = Garrofen.Dto.Resources.ResourceStrings.OwnerCanCreatebookingInPortal
        Me.CheckEdit1.Text = Garrofen.Dto.Resources.ResourceStrings.OnlyAllowDeparturesOnArrivals
        Me.CheckEdit2.Text = Garrofen.Dto.Resources.ResourceStrings.OnlyUseMinstayForArrivalDate
        Me.LabelControl2.Text = Garrofen.Dto.Resources.ResourceStrings.Timezone

        Me.chkOnlineBetalenActief.Text = Garrofen.Dto.Resources.ResourceStrings.ActivateOnlinePayments
        Me.LabelControl6.Text = Garrofen.Dto.Resources.ResourceStrings.PaymentMethods
        Me.LabelControl7.Text = Garrofen.Dto.Resources.ResourceStrings.AmountMoney
        Me.LabelControl24.Text = Garrofen.Dto.Resources.ResourceStrings.PaymentMethod
        Me.chkRegistreerAlsBetaling.Text = Garrofen.Dto.Resources.ResourceStrings.RegisterAsPayment


        Me.LabelControl1.Text = Garrofen.Dto.Resources.ResourceStrings.AccountName
        Me.LabelControl8.Text = Garrofen.Dto.Resources.ResourceStrings.CustomerPortalURL
        Me.grpKlein.Text = Garrofen.Dto.Resources.ResourceStrings.Small
        Me.grpMiddel.Text = Garrofen.Dto.Resources.ResourceStrings.Medium
        Me.grpGroot.Text = Garrofen.Dto.Resources.ResourceStrings.Large
        Me.chkOverboeken.Text = "Overboeken"
        Me.LabelControl10.Text = Garrofen.Dto.Resources.ResourceStrings.Width
        Me.LabelControl17.Text = Garrofen.Dto.Resources.ResourceStrings.Width
        Me.LabelControl21.Text = Garrofen.Dto.Resources.ResourceStrings.Width

        Me.LabelControl13.Text = Garrofen.Dto.Resources.ResourceStrings.Height
        Me.LabelControl15.Text = Garrofen.Dto.Resources.ResourceStrings.Height
        Me.LabelControl19.Text = Garrofen.Dto.Resources.ResourceStrings.Height

        Me.lblBookableNumberOfNights.Text = Garrofen.Dto.Resources.ResourceStrings.Bookablenumberofnights
        LabelControl27.Text = "Aantal nachten vooraf boeken:"

        LabelControl44.Text = "Aantal uren vooraf boeken:"

        chkSendBooking.Text = Garrofen.Dto.Resources.ResourceStrings.SendMailAfterBooking

        ' Each visibility here depends on a licensed module, checked once at construction.
        With chkBoekenPerGroep
            .Visible = LicentiecodeController.IsModuleActive(GarrofenModule.OptieBoekingenPerGroep)
        End With

        Me.tabOnlineBetalen.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.OnlineBetalen)


        Me.grpEigenaren.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.OptieSluitenVoorOnline)


        ' The platform tab appears only if Ctrl and Shift are both held down at the moment the
        ' form is constructed.
        tabPlatform.PageVisible = My.Computer.Keyboard.CtrlKeyDown AndAlso My.Computer.Keyboard.ShiftKeyDown

        ' SelectedIndex of this combo is cast straight to BetaalBedrag in its change handler, so
        ' this order must match that enum's numeric values: index 0 deposit, 1 total amount, 2
        ' deposit or total.
        cmbOnlineBetalenBedrag.Properties.Items.AddRange(New Object() {Garrofen.Dto.Resources.ResourceStrings.Deposit,
                                                                        Garrofen.Dto.Resources.ResourceStrings.TotalAmount,
                                                                        Garrofen.Dto.Resources.ResourceStrings.DepositOrTotalAmount})

        ' From here on, control changes reach the controllers again.
        varInViewUpdate = False
        ' An unlicensed group-booking option is hidden and also forced off.
        If Not Me.chkBoekenPerGroep.Visible Then
            Me.chkBoekenPerGroep.Checked = False
        End If

        For Each lItem As Garrofen.Data.Models.Betaalwijze In BetaalwijzeLijstController.InstanceGet().FetchAll
            cmbBetaalwijze.Properties.Items.Add(lItem)
        Next


        ' The feature flag validator comes from the shared Unity root container; the flag decides
        ' whether the content-update checkbox is shown.
        Dim featureFlagValidator As IFeatureFlagValidator = Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)()

        If featureFlagValidator.IsFeatureFlagEnabled("Contentwijzigingen Eigenaar") = True Then
            chkContentUpdates.Visible = True
        Else
            chkContentUpdates.Visible = False
        End If

        ' Resolved before UpdateView runs; the form disposes it in Dispose by casting it to
        ' IDisposable.
        _MandrillController = Garrofen.Shared.Container.RootContainer.Resolve(Of IMandrillController)
        ' Fills every control from the current observable.
        UpdateView(varController.GetObservableObject, Nothing)
    End Sub


    Private WithEvents _MandrillController As IMandrillController

    ''' <summary>
    ''' GetErrorIcon is a shared event reached through the type name, so its handler must be removed
    ''' here, or the static event would keep this form referenced after it closes.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        RemoveHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If _MandrillController IsNot Nothing Then
            CType(_MandrillController, IDisposable).Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Layouts are routed by type. An invoice layout goes to both the customer and owner invoice
    ''' lists, and an extra-invoice layout goes to both extra-invoice lists. An end-settlement
    ''' layout goes only to the owner end list.
    ''' </summary>
    Private Sub FillLayouts()

        Me.cmbLayoutCustomerInvoices.Properties.Items.Clear()
        Me.cmbLayoutCustomerExtraInvoices.Properties.Items.Clear()

        Me.cmbLayoutOwnerInvoices.Properties.Items.Clear()
        Me.cmbLayoutOwnerExtraInvoices.Properties.Items.Clear()
        Me.cmbLayoutOwnerEndInvoices.Properties.Items.Clear()

        For Each lLayout As ReserveringLayoutLijstItem In ReserveringLayoutLijstController.InstanceGet.FetchAll

            Select Case lLayout.LayoutType

                Case LayoutType.Factuur
                    Me.cmbLayoutCustomerInvoices.Properties.Items.Add(lLayout)
                    Me.cmbLayoutOwnerInvoices.Properties.Items.Add(lLayout)

                Case LayoutType.ExtraFactuur
                    Me.cmbLayoutCustomerExtraInvoices.Properties.Items.Add(lLayout)
                    Me.cmbLayoutOwnerExtraInvoices.Properties.Items.Add(lLayout)

                Case LayoutType.Eindafrekening
                    Me.cmbLayoutOwnerEndInvoices.Properties.Items.Add(lLayout)

            End Select

            ' GetValueOrDefault turns an unset stored layout into 0, so nothing is selected unless
            ' some layout has ID 0. A stored value of 7 selects the layout whose ID is 7.
            If Me.varController.GetObservableObject.CustomerLayoutInvoice.GetValueOrDefault = lLayout.ID Then Me.cmbLayoutCustomerInvoices.SelectedItem = lLayout
            If Me.varController.GetObservableObject.OwnerLayoutInvoice.GetValueOrDefault = lLayout.ID Then Me.cmbLayoutOwnerInvoices.SelectedItem = lLayout
            If Me.varController.GetObservableObject.CustomerLayoutExtraInvoice.GetValueOrDefault = lLayout.ID Then Me.cmbLayoutCustomerExtraInvoices.SelectedItem = lLayout
            If Me.varController.GetObservableObject.OwnerLayoutExtraInvoice.GetValueOrDefault = lLayout.ID Then Me.cmbLayoutOwnerExtraInvoices.SelectedItem = lLayout
            If Me.varController.GetObservableObject.OwnerLayoutEndInvoice.GetValueOrDefault = lLayout.ID Then Me.cmbLayoutOwnerEndInvoices.SelectedItem = lLayout


        Next


    End Sub

    ''' <summary>
    ''' When CCV is chosen while a login/API key is still filled in, the provider is set back to the
    ''' one recorded as saved before anything is written. After a successful save, that record is
    ''' moved to the new provider.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim lInstelling As Instelling = varInstellingenController.GetObservableObject
        If lInstelling.OnlineBetalenProvider = PaymentProvider.CCV AndAlso String.IsNullOrWhiteSpace(lInstelling.OnlinebetalenLogin) = False Then
            XtraMessageBox.Show(Me,
                                "Let op: omdat er nog steeds een API-Key is ingevuld voor " & currentPaymentProviderInDatabase.ToString & " blijft dit de actieve payment provider voor online betalingen." & Environment.NewLine &
                                "Maak dit veld leeg als u CCV als actieve payment provider wilt gebruiken.",
                                "",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)



            lInstelling.OnlineBetalenProvider = CInt(currentPaymentProviderInDatabase)
        End If

        Try
            ' The online settings are written before the general settings. If the second Update
            ' throws, the first has already been saved. The message is shown and the form stays
            ' open.
            varController.Update()
            varInstellingenController.Update()
            currentPaymentProviderInDatabase = lInstelling.OnlineBetalenProvider
            Me.Close()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout bij opslaan", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only the online controller's NeedsSave is checked here. Button2 is No, so pressing Enter
        ' in the prompt keeps the form open.
        If varController.NeedsSave Then
            If XtraMessageBox.Show(Me,
                                   My.Resources.UIStrings.WijzigingenNogNietOpgeslagen,
                                   My.Resources.UIStrings.SchermVerlaten,
                                   MessageBoxButtons.YesNo,
                                   MessageBoxIcon.Question,
                                   MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub DxErrorProvider1_GetErrorIcon(e As DevExpress.XtraEditors.DXErrorProvider.GetErrorIconEventArgs)

        ' Only User1 errors get the custom check icon; every other error type keeps the default
        ' icon.
        If e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.User1 Then
            e.ErrorIcon = My.Resources.check2
        End If

    End Sub

    ''' <summary>
    ''' Part of the observer contract with the online controller.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of InstellingenOnline, ViewUpdateArgs).DisableNotify


    ''' <summary>
    ''' Refills ComboBoxEdit2 with every rateplan and selects the one whose ID matches
    ''' DefaultRateplan. An unset default compares as 0.
    ''' </summary>
    Public Sub FillRateplans(observable As InstellingenOnline)

        Me.ComboBoxEdit2.Properties.Items.Clear()

        For Each lRateplan As Garrofen.Data.Models.Rateplan In RateplanLijstController.InstanceGet.FetchAll
            ComboBoxEdit2.Properties.Items.Add(lRateplan)

            If observable.DefaultRateplan.GetValueOrDefault = lRateplan.ID Then

                ComboBoxEdit2.SelectedItem = lRateplan
            End If

        Next
    End Sub

    Private Sub UsrEmailTemlate1_TabIndexChanged(sender As Object, e As EventArgs) Handles UsrEmailTemlate1.TabIndexChanged
        ' Re-applies the controller's stored templates to whichever language tab is now active.
        UsrEmailTemlate1.SetLandActiveTab(varController.Templates)
    End Sub

    Private Sub UsrEmailTemlate1_TemplateChanged(sender As Object, e As TemplateChangedEventArgs) Handles UsrEmailTemlate1.TemplateChanged
        ' The whole handler is skipped during view updates. Subject and body are only stored when
        ' ContentChanged is set, and both are written for the language the event reports.
        If varInViewUpdate = False Then
            If e.ContentChanged Then
                varController.WijzigOnlineOnderwerp(e.Onderwerp, e.Land)
                varController.WijzigOnlineBericht(e.Bericht, e.Land)
            End If
            Try
                ' The flag is raised so the template events caused by the refresh do not re-enter
                ' this handler. Finally lowers it even if the refresh throws.
                varInViewUpdate = True
                UsrEmailTemlate1.SetLandActiveTab(varController.Templates)
            Finally
                varInViewUpdate = False
            End Try
        End If
    End Sub


    Private Sub chkDirectBijwerken_CheckedChanged(sender As Object, e As EventArgs) Handles chkDirectBijwerken.CheckedChanged
        If varInViewUpdate = False Then
            varController.WijzigDirectBijwerken(chkDirectBijwerken.Checked)
        End If
    End Sub

    Private Sub chkOnlineBetalenActief_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlineBetalenActief.CheckedChanged
        If varInViewUpdate = False Then
            varInstellingenController.WijzigOnlinebetalenActief(chkOnlineBetalenActief.Checked)
        End If
    End Sub

    Private Sub txtOnlinebetalenLogin_EditValueChanged(sender As Object, e As EventArgs) Handles txtOnlinebetalenLogin.EditValueChanged
        If varInViewUpdate = False Then
            ' EditValue is passed through CStr, so an empty editor value reaches the controller as
            ' Nothing rather than failing.
            varInstellingenController.WijzigOnlinebetalenLogin(CStr(txtOnlinebetalenLogin.EditValue))
        End If
    End Sub

    ''' <summary>
    ''' Ten payment checkboxes share this handler. Any toggle recomputes the complete set instead of
    ''' changing a single flag.
    ''' </summary>
    Private Sub chkIdeal_CheckedChanged(sender As Object, e As EventArgs) Handles _
        chkIdeal.CheckedChanged,
        chkMrCash.CheckedChanged,
        chkDirectEBanking.CheckedChanged,
        chkOverboeken.CheckedChanged,
        chkCreditcard.CheckedChanged,
        chkIncasso.CheckedChanged,
        chkBitcoin.CheckedChanged,
        chkSoFort.CheckedChanged,
        chkPaypal.CheckedChanged,
        chkBelfius.CheckedChanged
        If varInViewUpdate = False Then
            UpdateOnlineBetaalMogelijkheden()
        End If
    End Sub

    ''' <summary>
    ''' The flag set is rebuilt from Geen each time, and only boxes that are both visible and
    ''' checked count, so a hidden box drops out even if it is still ticked. For example, iDEAL and
    ''' PayPal checked with all else clear gives Ideal Or Paypal. The result replaces the
    ''' controller's whole value.
    ''' </summary>
    Private Sub UpdateOnlineBetaalMogelijkheden()
        Dim lBetaalmogelijkheden As OnlineBetaalMogelijkheden = OnlineBetaalMogelijkheden.Geen

        If chkIdeal.Visible And chkIdeal.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.Ideal
        End If

        If chkMrCash.Visible And chkMrCash.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.MrCash
        End If

        If chkDirectEBanking.Visible And chkDirectEBanking.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.DirectEBanking
        End If

        If chkOverboeken.Visible And chkOverboeken.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.Overboeken
        End If

        If chkBelfius.Visible And chkBelfius.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.Belfius
        End If

        If chkBitcoin.Visible And chkBitcoin.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.Bitcoin
        End If


        If chkCreditcard.Visible And chkCreditcard.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.Creditcard
        End If

        If chkIncasso.Visible And chkIncasso.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.SDD
        End If

        If chkSoFort.Visible And chkSoFort.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.SoFort
        End If

        If chkPaypal.Visible And chkPaypal.Checked Then
            lBetaalmogelijkheden = lBetaalmogelijkheden Or OnlineBetaalMogelijkheden.Paypal
        End If

        varInstellingenController.WijzigOnlineBetaalmogelijkheden(lBetaalmogelijkheden)

    End Sub

    Private Sub cmbOnlineBetalenBedrag_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOnlineBetalenBedrag.SelectedIndexChanged
        If varInViewUpdate = False Then
            ' The index is cast directly, so index 1 becomes the BetaalBedrag value 1. An empty
            ' selection gives -1.
            varInstellingenController.WijzigOnlineBetalenBedrag(CType(cmbOnlineBetalenBedrag.SelectedIndex, BetaalBedrag))
        End If
    End Sub
End Class
