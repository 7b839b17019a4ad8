' A WinForms user control that edits one extra-cost record (ExtraKosten) and observes four
' subjects: the record itself, the VAT percentages, the language list and the program settings.
' When the record's controller notifies it, UpdateView copies every field into the controls while
' varInViewupdate is set. While that flag is set, the change handlers return at once. Outside a
' refresh, each handler forwards the one edited value to a Wijzig method on varController.
' Per-language texts sit on one shared panel that is moved into whichever language tab is selected
' and refilled for that language. Dispose detaches the control from all four subjects before the
' base disposal runs.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraTab
Imports DevExpress.XtraEditors.DXErrorProvider
Imports Unity

Partial Public Class usrKostenEditor
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of ExtraKosten, ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of Instelling, ViewUpdateArgs)


    ''' <summary>
    ''' Fills the controls from the record while varInViewupdate is True, so the change handlers
    ''' ignore the resulting events. The Finally clears the flag even after an early Return or an
    ''' exception, so later user edits reach the controller again.
    ''' </summary>
    Public Sub UpdateView(observable As ExtraKosten, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of ExtraKosten, ViewUpdateArgs).UpdateView
        Dim isAantalCorrectieEnabled As Boolean
        Dim accommodaties As List(Of Accommodatie)
        Dim featureFlagValidator As Garrofen.Business.Interfaces.IFeatureFlagValidator

        Try
            varInViewupdate = True
            ' A null record clears only the controls listed here. Others, such as stock, online
            ' booking and the per-language texts, keep the values of the record shown before.
            If observable Is Nothing Then
                txtCode.Text = ""
                txtEenheid.Text = ""
                txtMemo.Rtf = ""
                txtOmschrijving.Text = ""
                txtPrijsInclusief.EditValue = Nothing
                chkAltijdToevoegen.Checked = False
                gridControlPrijzen.DataSource = Nothing
                cmbBtwPercentage.SelectedItem = Nothing
                ' The price type falls back to PerReservering instead of an empty selection,
                ' matching the fallback used by cmbPrijsSoort_CustomDisplayText.
                Me.cmbPrijsSoort.EditValue = PrijsSoort.PerReservering
                cmbPrijsMax.EditValue = Nothing
                chkMax.Checked = False
                txtPrijsMin.EditValue = 0
                cmbPrijsMin.EditValue = Nothing
                chkMin.Checked = False
                txtPrijsMax.EditValue = 0
                chkOmzetEigenaar.Checked = False
                chkBijHuurTellen.Checked = False
                chkProvisieBerekenen.Checked = False
                Return
            End If
            Me.txtVoorraad.EditValue = observable.Voorraad
            Me.txtCode.Text = observable.Code
            Me.txtEenheid.Text = observable.Eenheid
            Me.txtMemo.Rtf = If(observable.Memo, "")

            Me.txtPrijsInclusief.EditValue = observable.PrijsInclusiefBtw
            Me.chkAltijdToevoegen.Checked = observable.AltijdToevoegen

            Me.chkOnlineTeBoeken.Checked = observable.OnlineTeBoeken
            Me.chkTeruggaveBijAnnuleren.Checked = observable.TeruggaveBijAnnuleren
            ' The cancel-percentage option can only be changed while refund-on-cancel is on, but
            ' its checked state is loaded either way.
            Me.chkVolgensAnnuleringsPercentage.Enabled = observable.TeruggaveBijAnnuleren
            Me.chkVolgensAnnuleringsPercentage.Checked = observable.CancelConformPercentage
            Me.cmbGrootboekrekeningen.EditValue = observable.Grootboekrekening
            Me.chkUitgeschakeld.Checked = observable.Disabled
            Me.chkPayOnArrival.Checked = observable.PayOnArrival
            Me.chkBijHuurTellen.Checked = observable.InHuurVoorPercentage
            Me.chkOmzetEigenaar.Checked = observable.OmzetVoorEigenaar

            ' The owner-percentage controls are shown only when the EigenaarPercentages licence
            ' module is active. The licence is queried once per control.
            Me.chkOmzetEigenaar.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.EigenaarPercentages)
            Me.chkProvisieBerekenen.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.EigenaarPercentages)
            Me.LabelControl13.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.EigenaarPercentages)
            Me.LabelControl16.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.EigenaarPercentages)
            Me.txtKortingEigenaren.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.EigenaarPercentages)

            ' Repeating price types show the per-X-days controls. For example, PerWeek gives True
            ' and shows txtXNachten and both day fields, while PerReservering hides them. Their
            ' values are still loaded further down whether they are visible or not.
            isAantalCorrectieEnabled = observable.PrijsSoort = PrijsSoort.PerXDagen OrElse
                observable.PrijsSoort = PrijsSoort.PerWeek OrElse
                observable.PrijsSoort = PrijsSoort.PerZondag OrElse
                observable.PrijsSoort = PrijsSoort.PerZaterdag OrElse
                observable.PrijsSoort = PrijsSoort.PerXDagenPerLeeftijdsGroep OrElse
                observable.PrijsSoort = PrijsSoort.PerWeekend OrElse
                observable.PrijsSoort = PrijsSoort.PerXDagen OrElse
                observable.PrijsSoort = PrijsSoort.PerAfgeronde24Uren

            Me.lblXNachten.Visible = isAantalCorrectieEnabled
            Me.txtXNachten.Visible = isAantalCorrectieEnabled
            Me.lblPerXDaysFirstDay.Visible = isAantalCorrectieEnabled
            Me.lblPerXDaysSecondDay.Visible = isAantalCorrectieEnabled
            Me.txtPerXDaysFirstDay.Visible = isAantalCorrectieEnabled
            Me.txtPerXDaysSecondDay.Visible = isAantalCorrectieEnabled
            Me.txtExpression.Text = observable.CostCondition
            Me.LabelControl20.Visible = isAantalCorrectieEnabled
            ' The item index comes straight from CostApplicableTo, so the combo's item order must
            ' follow that value's numbering. The same holds for cmbInbegrepenBijHuur below.
            Me.cmbBeschikbaarOp.SelectedIndex = observable.CostApplicableTo
            Me.txtAantalbepaling.EditValue = observable.AantalCorrectie
            Me.txtNumberOfFreeItems.EditValue = observable.NumberOfFreeItems
            Me.PictureEdit1.EditValue = observable.Afbeelding
            Me.txtSpecificatiecode.Text = observable.SpecificatieCode
            Me.chkProvisieBerekenen.Checked = observable.ProvisieBerekenen
            Me.chkProvisieBerekenen.Enabled = observable.OmzetVoorEigenaar
            Me.cmbGroup.Text = observable.Group
            Me.cmbKeyplanType.EditValue = observable.KostenSoortTD
            Me.txtRegelnummer.EditValue = observable.Regelnummer
            cmbInbegrepenBijHuur.SelectedIndex = observable.IngebrepenBijHuur
            ' Carrying the discount over only matters when the cost is included in the rent, so
            ' the checkbox is hidden for NietInbegrepen.
            chkKortingMeenemen.Visible = observable.IngebrepenBijHuur <> InbegrepenBijHuur.NietInbegrepen
            Me.txtLeeftijdgroepen.Visible = observable.PrijsSoort = PrijsSoort.ActualPricePerAgeCategory OrElse observable.PrijsSoort = PrijsSoort.CostOfUseExcludedAccommodation OrElse observable.PrijsSoort = PrijsSoort.PerXDagenPerLeeftijdsGroep
            Me.txtLeeftijdgroepen.EditValue = observable.Leeftijdgroepen
            chkIsOptionalForOwner.Checked = observable.IsOptionalForOwner
            txtAankomstVanaf.EditValue = observable.AankomstVanaf
            txtAankomstTotEnMet.EditValue = observable.AankomstTotEnMet
            Me.chkCanSpecifyDate.EditValue = observable.CanSpecifyDate
            Me.txtKortingEigenaren.EditValue = observable.KortingEigenaren
            Me.txtChannelID.EditValue = observable.ChannelId

            Me.txtXNachten.EditValue = observable.Xdagen
            Me.txtPerXDaysFirstDay.EditValue = observable.XdagenFirstDay
            Me.txtPerXDaysSecondDay.EditValue = observable.XdagenSecondDay

            txtMaxAantal.EditValue = observable.MaxAantal

            chkTouroperatorProvisieBerekenen.Checked = observable.KostenTouroperatorBerekenen
            chkCalculateFullperiod.Checked = observable.AlwaysCalculateForFullStay
            chkKortingMeenemen.Checked = observable.KortingOvernemen

            ' Exactly one of the two checkboxes is visible. The inclusive-calculation option
            ' appears only for PerAccommodatie, and the count-in-rent option appears for every
            ' other price type.
            If observable.PrijsSoort = PrijsSoort.PerAccommodatie Then
                chkInclusief.Visible = True
                chkBijHuurTellen.Visible = False
            Else
                chkInclusief.Visible = False
                chkBijHuurTellen.Visible = True
            End If
            tabKeyplan.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.ExportNaarThomasDorman)

            tabSmartHOTEL.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.SmartHOTELDamagedItemsNewView)

            ' The prices tab header turns bold when the current price differs from the base price.
            ' For example, a base of 10 with a current price of 12 gives bold, and equal values
            ' give regular.
            If observable.PrijsInclusiefBtw <> observable.ActuelePrijs Then
                tabPrijzen.Appearance.Header.FontStyleDelta = FontStyle.Bold
            Else
                tabPrijzen.Appearance.Header.FontStyleDelta = FontStyle.Regular
            End If

            Me.chkInclusief.Checked = observable.BerekenenOverInclusief

            ' ToList makes a new list for the grid, so adding or removing rows in the grid changes
            ' that list and not the record's own collection.
            gridControlPrijzen.DataSource = New System.ComponentModel.BindingList(Of ExtraKostenPrijs)(observable.ExtraKostenPrijs.ToList())

            ' Columns are looked up by field name, so these names must match the columns the grid
            ' generates from ExtraKostenPrijs.
            GridViewPrijzen.Columns("ID").Visible = False
            GridViewPrijzen.Columns("ExtraKosten1").Visible = False
            GridViewPrijzen.Columns("ExtraKosten").Visible = False
            GridViewPrijzen.Columns("TakePriceIfIntersects").Caption = "Toepassen indien overlapt"

            ' Auto width is switched off before BestFitColumns so that columns take their content
            ' width and the grid can scroll sideways.
            GridViewPrijzen.OptionsView.ColumnAutoWidth = False
            GridViewPrijzen.BestFitColumns()

            ' The accommodation grid is rebuilt on every refresh from two fetches joined into one
            ' list: first the grouped entries, then all objects.
            accommodaties = AccommodatieLijstController.InstanceGet.FetchWithGroep().ToList
            accommodaties.AddRange(AccommodatieLijstController.InstanceGet.FetchAllOjects())

            Me.GridControl1.DataSource = accommodaties
            GridControl1.RefreshDataSource()
            ' The selection is cleared first, so a VAT ID with no matching item leaves the combo
            ' empty. If several items matched, the last one would stay selected.
            Me.cmbBtwPercentage.SelectedItem = Nothing

            'Dit lijkt ackward maar er zijn memory issues in Devexpress ComboboxItemCollection bij het selecteren via value of text
            For Each i In Me.cmbBtwPercentage.Properties.Items
                If DirectCast(i, Garrofen.Data.Models.BtwPercentage).ID = observable.BtwPercentage Then
                    Me.cmbBtwPercentage.SelectedItem = i
                End If
            Next

            Me.cmbPrijsSoort.EditValue = observable.PrijsSoort
            Me.cmbPrijsMax.EditValue = observable.MaxSoort
            Me.chkMax.Checked = observable.MaxPrijs
            Me.txtPrijsMax.EditValue = observable.PrijsInclusiefBtwMax

            Me.cmbPrijsMin.EditValue = observable.MinSoort
            Me.chkMin.Checked = observable.MinPrijs
            Me.txtPrijsMin.EditValue = observable.PrijsInclusiefBtwMin

            Me.txtPrijsMax.Enabled = chkMax.checked ' When the controls are enabled by default DevExpress selects all the text in the control. This sets the control to not-enabled which removes this behaviour.  
            Me.cmbPrijsMax.Enabled = chkMax.checked
            Me.txtPrijsMin.Enabled = chkMin.checked
            Me.cmbPrijsMin.Enabled = chkMin.checked

            Me.chkUitsluitenVanFactuur.Checked = observable.ExcludeFromInvoice
            ' Excluding from the invoice can be edited only with pay-on-arrival checked, owner
            ' revenue unchecked and included-in-rent equal to 0. For example, pay-on-arrival on
            ' with owner revenue on leaves it disabled.
            Me.chkUitsluitenVanFactuur.Enabled = chkPayOnArrival.Checked AndAlso
                Not chkOmzetEigenaar.Checked AndAlso
                observable.IngebrepenBijHuur = 0
            Me.chkUitsluitenVanFactuur.Visible = Not chkOmzetEigenaar.Checked AndAlso
                LicentiecodeController.IsModuleActive(GarrofenModule.EigenaarPercentages)
            ' While pay-on-arrival and exclude-from-invoice are both checked, pay-on-arrival is
            ' locked, so the exclusion must be removed first. Owner revenue is locked only while
            ' it is unchecked and the exclusion is checked.
            Me.chkPayOnArrival.Enabled = Not chkPayOnArrival.Checked OrElse Not chkUitsluitenVanFactuur.Checked
            Me.chkOmzetEigenaar.Enabled = chkOmzetEigenaar.Checked OrElse Not chkUitsluitenVanFactuur.Checked
            Me.lblWarningExcludeFromInvoice.Visible = chkUitsluitenVanFactuur.Checked
            ' A record excluded from the invoice cannot change its included-in-rent setting.
            Me.cmbInbegrepenBijHuur.Enabled = Not observable.ExcludeFromInvoice

            ' The validator is resolved from the root container on every refresh. When the named
            ' sync flag is on, the ledger combo is disabled, and this method never sets it back to
            ' enabled.
            featureFlagValidator = Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IFeatureFlagValidator)()
            If featureFlagValidator.IsFeatureFlagEnabled("Sync - Exact") = True Then
                Me.cmbGrootboekrekeningen.Enabled = False
            End If

            ' The final visibility of the exclusion checkbox depends only on this feature flag,
            ' because it is assigned after the licence-based assignment above. The warning label
            ' follows it.
            Me.chkUitsluitenVanFactuur.Visible = featureFlagValidator.IsFeatureFlagEnabled("Informatieve factuurregels")
            Me.lblWarningExcludeFromInvoice.Visible = Me.chkUitsluitenVanFactuur.Visible

            ' The per-language texts are loaded last and still inside the guard, so filling them
            ' does not echo back to the controller.
            SetOmschrijvingActiveTab(observable)
        Finally
            varInViewupdate = False
        End Try
    End Sub

    ''' <summary>
    ''' Reads the language code from the selected tab's Tag, which must convert with CInt, and fills
    ''' the three per-language fields from the matching ExtraKostenLand entry. If no entry matches,
    ''' the fields are emptied. A null record leaves them untouched. When called from the tab-change
    ''' handler, varInViewupdate is not set, so any changed text raises the text handlers and writes
    ''' the value back for that language.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(ByVal observable As ExtraKosten)
        Dim tagLandencode As Integer
        If Not observable Is Nothing Then
            tagLandencode = CInt(Me.tabOmschrijvingen.SelectedTabPage.Tag)

            For Each kostenLand As ExtraKostenLand In observable.ExtraKostenLand
                If tagLandencode = kostenLand.Land Then

                    Me.txtOmschrijving.Text = kostenLand.Omschrijving
                    Me.txtBeschrijving.Text = kostenLand.Beschrijving
                    txtChannelcodes.EditValue = kostenLand.ChannelManagerCode
                    Return

                End If
            Next

            Me.txtOmschrijving.Text = String.Empty
            Me.txtBeschrijving.Text = String.Empty
            txtChannelcodes.EditValue = String.Empty

        End If

    End Sub

    ''' <summary>
    ''' Create, Delete, Save and Read only forward to the controller and touch no controls
    ''' themselves. Note that Save maps to the controller's Update.
    ''' </summary>
    Public Sub Create()
        varController.Create()
    End Sub

    Public Sub Delete()
        varController.Delete()
    End Sub

    Public Sub Save()
        Me.varController.Update()
    End Sub

    Public Sub Read(ByVal id As Integer)
        Me.varController.Read(id)
    End Sub

    ''' <summary>
    ''' Each handler below returns while varInViewupdate is set, so loading a record never turns
    ''' into Wijzig calls. Only user edits are forwarded.
    ''' </summary>
    Private Sub txtCode_ValueChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged
        If varInViewupdate Then Return
        varController.WijzigCode(txtCode.Text)
    End Sub

    Private Sub chkAltijdToevoegen_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltijdToevoegen.CheckedChanged
        If varInViewupdate Then Return
        varController.WijzigAltijdToevoegen(chkAltijdToevoegen.Checked)
    End Sub

    Private Sub cmbBtwPercentage_ValueChanged(sender As Object, e As EventArgs) Handles cmbBtwPercentage.SelectedValueChanged
        If varInViewupdate Then Return
        ' The controller receives the ID of the selected BtwPercentage object, not the displayed
        ' text.
        varController.WijzigBtwPercentageID(DirectCast(Me.cmbBtwPercentage.SelectedItem, BtwPercentage).ID)
    End Sub

    Private Sub cmbPrijsSoort_ValueChanged(sender As Object, e As EventArgs) Handles cmbPrijsSoort.EditValueChanged
        If varInViewupdate Then Return
        varController.WijzigPrijssoort(Me.cmbPrijsSoort.EditValue)
    End Sub

    Private Sub txtPrijsInclusief_ValueChanged(sender As Object, e As EventArgs) Handles txtPrijsInclusief.EditValueChanged
        If varInViewupdate Then Return
        varController.WijzigPrijsInclusief(Me.txtPrijsInclusief.EditValue)
    End Sub

    Private Sub txtEenheid_ValueChanged(sender As Object, e As EventArgs) Handles txtEenheid.TextChanged
        If varInViewupdate Then Return
        varController.WijzigEenheid(Me.txtEenheid.Text)
    End Sub

    Private Sub txtOmschrijving_ValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving.TextChanged
        If varInViewupdate Then Return
        ' The language-specific edits pass the selected tab's Tag as the language code, so text
        ' typed on a language tab is stored for that language.
        varController.WijzigOmschrijving(CInt(Me.tabOmschrijvingen.SelectedTabPage.Tag), Me.txtOmschrijving.Text)
    End Sub

    Private Sub txtBeschrijving_ValueChanged(sender As Object, e As EventArgs) Handles txtBeschrijving.TextChanged
        If varInViewupdate Then Return
        varController.WijzigBeschrijving(CInt(Me.tabOmschrijvingen.SelectedTabPage.Tag), Me.txtBeschrijving.Text)
    End Sub

    Private Sub txtChannelcodes_EditValueChanged(sender As Object, e As EventArgs) Handles txtChannelcodes.EditValueChanged
        If varInViewupdate Then Return
        varController.WijzigChannelcodes(CInt(Me.tabOmschrijvingen.SelectedTabPage.Tag), Me.txtChannelcodes.EditValue)
    End Sub

    Private Sub chkOnlineTeBoeken_CheckedChanged(sender As Object, e As EventArgs) Handles chkOnlineTeBoeken.CheckedChanged
        If varInViewupdate Then Return
        varController.WijzigOnlineTeBoeken(chkOnlineTeBoeken.Checked)
    End Sub

    Private Sub chkTeruggaveBijAnnuleren_CheckedChanged(sender As Object, e As EventArgs) Handles chkTeruggaveBijAnnuleren.CheckedChanged
        If varInViewupdate Then Return
        varController.WijzigTeruggaveBijAnnuleren(chkTeruggaveBijAnnuleren.Checked)
    End Sub

    Private Sub txtMemo_ValueChanged(sender As Object, e As EventArgs) Handles txtMemo.TextChanged
        If varInViewupdate Then Return
        ' The RTF is forwarded only when the editor reports Modified, so events that don't set
        ' Modified send nothing to the controller.
        If txtMemo.Modified Then varController.WijzigMemo(txtMemo.Rtf)
    End Sub

    ''' <summary>
    ''' Any change to a VAT percentage refills the combos. The notifying object itself is not used.
    ''' </summary>
    Public Sub UpdateViewBtwPercentages(observable As BtwPercentage, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of BtwPercentage, ViewUpdateArgs).UpdateView
        FillCombos()
    End Sub

    ''' <summary>
    ''' A change in the language list rebuilds the language tabs from the new list.
    ''' </summary>
    Public Sub UpdateViewLanden(observable As List(Of Taal), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Taal), ViewUpdateArgs).UpdateView
        GenerateLandenTabs(observable)
    End Sub

    ''' <summary>
    ''' One description panel is shared by all language tabs. Adding it to the new page moves it
    ''' there, because a control has a single parent. Its texts are then reloaded from the
    ''' controller's current record for that language.
    ''' </summary>
    Private Sub tabOmschrijvingen_ActiveTabChanged(sender As Object, e As TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged

        If tabOmschrijvingen.SelectedTabPage IsNot Nothing Then
            OmschrijvingPanel.Dock = DockStyle.Fill
            tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingPanel)
            SetOmschrijvingActiveTab(varController.Kosten)

        End If

    End Sub

    Private Sub cmbPrijsSoort_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles cmbPrijsSoort.CustomDisplayText
        ' A null value displays as PerReservering. Otherwise the stored value is converted through
        ' CInt to the enum to get its text.
        e.DisplayText = CType(CInt(If(e.Value, PrijsSoort.PerReservering)), PrijsSoort).GetPrijsSoortText
    End Sub

    Private Sub cmbBtwPercentage_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles cmbBtwPercentage.CustomDisplayText
        If e.Value Is Nothing Then
            e.DisplayText = ""
            Return
        End If
        ' The combo holds BtwPercentage objects, so their Omschrijving is shown. An empty
        ' selection shows an empty string.
        e.DisplayText = DirectCast(e.Value, BtwPercentage).Omschrijving
    End Sub

    Public Sub UpdateViewInstellingen(observable As Instelling, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Instelling, ViewUpdateArgs).UpdateView
        SetPrijsLabel()
    End Sub

    ''' <summary>
    ''' The label switches between inclusive and exclusive VAT wording from the global
    ''' PrijzenInclusiefBtw setting. It runs on every settings notification.
    ''' </summary>
    Private Sub SetPrijsLabel()
        If InstellingenBeheerController.InstanceGet.GetObservableObject().PrijzenInclusiefBtw = True Then
            Me.lblPrijsInclusiefBtw.Text = My.Resources.UIStrings.PrijsInclBtw
        Else
            Me.lblPrijsInclusiefBtw.Text = My.Resources.UIStrings.PrijsExclBtw
        End If
    End Sub

    ''' <summary>
    ''' Setting the guard first keeps change events raised while child controls are disposed from
    ''' reaching the controller. The shared static GetErrorIcon event is unhooked so it stops
    ''' referring to this control. The Finally makes sure the base disposal runs even if detaching
    ''' fails.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            varInViewupdate = True
            RemoveHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf Me.DxErrorProvider1_GetErrorIcon

            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If

            ' The control disposes its own controller and sets it to Nothing, so any handler
            ' running after this point cannot use it.
            If Not Me.varController Is Nothing Then
                Me.varController.RemoveObserver(Me)
                varController.Dispose()
                varController = Nothing
            End If

            ' The casts choose which of the implemented observer interfaces each singleton
            ' controller removes.
            BtwPercentageBeheerController.InstanceGet.RemoveObserver(DirectCast(Me, IObserver(Of BtwPercentage, ViewUpdateArgs)))
            TaalLijstController.InstanceGet.RemoveObserver(DirectCast(Me, IObserver(Of List(Of Taal), ViewUpdateArgs)))
            InstellingenBeheerController.InstanceGet.RemoveObserver(DirectCast(Me, IObserver(Of Instelling, ViewUpdateArgs)))
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub GridViewPrijzen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewPrijzen.DataSourceChanged
        ' Rebinding can regenerate the columns, so the currency editor is attached to the Prijs
        ' column again after every data source change.
        GridViewPrijzen.Columns("Prijs").ColumnEdit = UIHelper.getCurrencyCalcEdit
    End Sub

    ''' <summary>
    ''' Each observer interface has its own DisableNotify backed by a separate field, so suppressing
    ''' one subject's notifications leaves the other three alone. Only the ExtraKosten one is
    ''' public.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of ExtraKosten, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyKosten
        End Get
        Set(ByVal value As Boolean)
            _DisableNotifyKosten = value
        End Set
    End Property

    Private Property BtwDisableNotify As Boolean Implements IObserver(Of BtwPercentage, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyBtw
        End Get
        Set(value As Boolean)
            _DisableNotifyBtw = value
        End Set
    End Property

    Private Property LandDisableNotify As Boolean Implements IObserver(Of List(Of Taal), ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyLand
        End Get
        Set(value As Boolean)
            _DisableNotifyLand = value
        End Set
    End Property

    Private Property InstellingDisableNotify As Boolean Implements IObserver(Of Instelling, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyInstelling
        End Get
        Set(ByVal value As Boolean)
            _DisableNotifyInstelling = value
        End Set
    End Property

    ''' <summary>
    ''' Validates on leaving the field. It is skipped when read-only or blank, and non-integer text
    ''' gets an error of type User1, which DxErrorProvider1_GetErrorIcon shows with its own icon.
    ''' </summary>
    Private Sub cmbGrootboekrekeningen_Leave(sender As Object, e As EventArgs) Handles cmbGrootboekrekeningen.Leave
        Dim tmpString As String = ""
        Dim tmpInteger As Integer = 0

        If varIsReadOnly Then Return
        If String.IsNullOrWhiteSpace(Me.cmbGrootboekrekeningen.EditValue) Then Return

        tmpString = Me.cmbGrootboekrekeningen.EditValue

        If Int32.TryParse(tmpString, tmpInteger) = False Then
            DxErrorProvider1.SetError(cmbGrootboekrekeningen, My.Resources.UIStrings.GeldigeGrootboekrekening, ErrorType.User1)
        End If
    End Sub

    ''' <summary>
    ''' An empty value clears the ledger account. Text that parses as an integer, such as "7000", is
    ''' forwarded as 7000. Text that does not parse, such as "70A", is not forwarded, and the Leave
    ''' check flags it instead.
    ''' </summary>
    Private Sub cmbGrootboekrekeningen_EditValueChanged(sender As Object, e As EventArgs) Handles cmbGrootboekrekeningen.EditValueChanged
        Dim tmpGrootboekrekeningID As Integer

        If varInViewupdate Then Return


        If cmbGrootboekrekeningen.EditValue Is Nothing Then
            varController.WijzigGrootboekrekening(Nothing)
            Return
        End If

        If Int32.TryParse(Me.cmbGrootboekrekeningen.EditValue, tmpGrootboekrekeningID) Then
            varController.WijzigGrootboekrekening(tmpGrootboekrekeningID)
        End If


    End Sub

    Private Sub DxErrorProvider1_GetErrorIcon(e As DevExpress.XtraEditors.DXErrorProvider.GetErrorIconEventArgs)
        ' Only User1 errors get the custom icon. Other error types keep the default icon.
        If e.ErrorType = ErrorType.User1 Then
            e.ErrorIcon = My.Resources.check2
        End If

    End Sub

    ''' <summary>
    ''' Both min and max enable states are recomputed before the guard, so they follow the
    ''' checkboxes during a refresh as well. Only user clicks are forwarded to the controller.
    ''' </summary>
    Private Sub chkMax_CheckedChanged(sender As Object, e As EventArgs) Handles chkMax.CheckedChanged
        Me.txtPrijsMax.Enabled = chkMax.Checked ' When the controls are enabled by default DevExpress selects all the text in the control. This sets the control to not-enabled which removes this behaviour.  
        Me.cmbPrijsMax.Enabled = chkMax.Checked
        Me.txtPrijsMin.Enabled = chkMin.Checked
        Me.cmbPrijsMin.Enabled = chkMin.Checked

        If varInViewupdate Then Return
        varController.wijzigMaxPrijsIngave(chkMax.Checked)
    End Sub

    Private Sub chkMin_CheckedChanged(sender As Object, e As EventArgs) Handles chkMin.CheckedChanged
        Me.txtPrijsMax.Enabled = chkMax.checked ' When the controls are enabled by default DevExpress selects all the text in the control. This sets the control to not-enabled which removes this behaviour.  
        Me.cmbPrijsMax.Enabled = chkMax.checked
        Me.txtPrijsMin.Enabled = chkMin.checked
        Me.cmbPrijsMin.Enabled = chkMin.checked
        If varInViewupdate Then Return
        varController.wijzigMinPrijsIngave(chkMin.Checked)
    End Sub

    ''' <summary>
    ''' The min and max amounts and the max type are forwarded as the raw EditValue, so converting
    ''' them to numbers is left to the controller.
    ''' </summary>
    Private Sub txtPrijsMax_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsMax.EditValueChanged
        If varInViewupdate Then Return
        varController.wijzigPrijsMaximum(Me.txtPrijsMax.EditValue)
    End Sub

    Private Sub cmbPrijsMax_EditValueChanged(sender As Object, e As EventArgs) Handles cmbPrijsMax.EditValueChanged
        If varInViewupdate Then Return
        varController.wijzigPrijsMaxSoort(Me.cmbPrijsMax.EditValue)
    End Sub

    Private Sub txtPrijsMin_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsMin.EditValueChanged
        If varInViewupdate Then Return
        varController.wijzigPrijsMinimum(Me.txtPrijsMin.EditValue)
    End Sub

End Class
