' Edits one promotion held by an ActieBeheerController and keeps the controls and the controller
' in step in both directions. UpdateView is the observer callback: it copies the promotion's
' fields into editors, checkboxes, grids and tab visibility, and derives which options are shown
' or enabled from its kind, flags and licence modules. Each change handler goes the other way and
' passes the new value to the matching Wijzig method on the controller. The shared flag
' varInViewUpdate is raised while the view is being filled, so values written by code are not sent
' back to the controller. UpdateView, the description tab handler and every change handler use
' varController, which only the constructor that takes a controller assigns.
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab

Partial Public Class usrActieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Actie, ViewUpdateArgs)

    ''' <summary>
    ''' Starts True so that events raised while the designer code runs, captions are set and lists
    ''' are filled in the constructor are ignored. It is cleared at the end of the constructor and
    ''' raised again for the length of each UpdateView.
    ''' </summary>
    Private varInViewUpdate As Boolean = True

    ''' <summary>
    ''' Loads the tab icons and localized captions, fills the combo boxes and the arrival day list,
    ''' and hides options that need a licence module.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        XtraTabPage1.ImageOptions.Image = My.Resources.houses
        XtraTabPage1.ImageOptions.SvgImage = My.Resources.svgImages.houses
        XtraTabPage3.ImageOptions.Image = My.Resources.currency_euro
        XtraTabPage3.ImageOptions.SvgImage = My.Resources.svgImages.currency_euro
        XtraTabPage2.ImageOptions.Image = My.Resources.date_time
        XtraTabPage2.ImageOptions.SvgImage = My.Resources.svgImages.calendar_clock
        XtraTabPage4.ImageOptions.Image = My.Resources.percent
        XtraTabPage4.ImageOptions.SvgImage = My.Resources.svgImages.symbol_percent
        gpActie.Text = My.Resources.UIStrings.Acties
        LabelControl13.Text = My.Resources.UIStrings.Omschrijving
        XtraTabPage5.Text = My.Resources.UIStrings.Nederland
        LabelNaam.Text = My.Resources.UIStrings.Naam
        chkCouponcode.Properties.Caption = My.Resources.UIStrings.ActiverenDoorMiddelVanCouponcode
        XtraTabPage1.Text = My.Resources.UIStrings.Accommodaties
        XtraTabPage3.Text = My.Resources.UIStrings.Prijzen
        LabelControl4.Text = My.Resources.UIStrings.ActieEindigtOp
        LabelControl5.Text = My.Resources.UIStrings.ActieStartOp
        XtraTabPage2.Text = My.Resources.UIStrings.Activering
        XtraTabPage4.Text = My.Resources.UIStrings.Korting
        lblPerLangMidweek.Text = My.Resources.UIStrings.PerLangeMidweek
        lblkortza.Text = My.Resources.UIStrings.PerKortWeekendZa
        lblPerPeriode.Text = My.Resources.UIStrings.PerPeriode
        lblPerWeekend.Text = My.Resources.UIStrings.PerWeekend
        chkVastePrijs.Properties.Caption = My.Resources.UIStrings.VastePrijsInstellen
        LabelControl11.Text = My.Resources.UIStrings.Kortingspercentage
        LabelControl7.Text = My.Resources.UIStrings.PerDag
        lblkortvr.Text = My.Resources.UIStrings.PerKortWeekendVr
        lblPerMidweek.Text = My.Resources.UIStrings.PerMidweek
        lblPerWeek.Text = My.Resources.UIStrings.PerWeek
        chkAltijd.Text = My.Resources.UIStrings.Altijd
        chkOptioneel.Text = My.Resources.UIStrings.OptioneelTeKiezenHandmatigControleren
        chkLeeftijd.Text = ResourceStrings.ByAge
        lblSoort.Text = My.Resources.UIStrings.Soort
        lblMinAantalNachten.Text = My.Resources.UIStrings.MinAantalNachten
        lblMaxAantalNachten.Text = My.Resources.UIStrings.MaxAantalNachten
        lblMaxDagenVoorAankomst.Text = My.Resources.UIStrings.MaxDagenVoorAankomst
        chkStaffel.Text = My.Resources.UIStrings.Staffel
        tabStaffel.Text = My.Resources.UIStrings.Staffel
        lblNa.Text = My.Resources.UIStrings.Na
        lblKorting.Text = My.Resources.UIStrings.Korting
        btnToevoegen.Text = ResourceStrings.Add
        chkKortingCumulatief.Text = My.Resources.UIStrings.KortingenCumulatief
        lblGeselecteerdeRijen.Text = ResourceStrings.SelectedRows
        btnAanvinken.Text = ResourceStrings.Tick
        btnUitvinken.Text = ResourceStrings.Untick
        ' The order of these items matters: UpdateView sets SelectedIndex to WaardeSoort - 1, so
        ' WaardeSoort 1 selects Baby, 2 Child and 3 Senior, and 0 gives -1, which means no
        ' selection.
        cmbBijLeeftijd.Properties.Items.AddRange(New Object() {ResourceStrings.Baby, ResourceStrings.Child, ResourceStrings.Senior})
        ' Index 0 is the special offer and index 1 the discount type; UpdateView picks index 1
        ' when IsKorting is set.
        ComboBoxEdit1.Properties.Items.AddRange(New Object() {ResourceStrings.SpecialOffer, ResourceStrings.DiscountType})
        ' Each day's value is a power of two, so a set of days fits in one integer as bit flags.
        ' UpdateView ticks a day when its bit is set in Actiefdagen; for example 5 = 1 + 4 ticks
        ' Monday and Wednesday.
        chkAankomstdagen.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", ResourceStrings.Monday), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", ResourceStrings.Tuesday), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", ResourceStrings.Wednesday), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", ResourceStrings.Thursday), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", ResourceStrings.Friday), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", ResourceStrings.Saturday), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", ResourceStrings.Sunday)})

        ' Without the PreferredPromotion module, the always, optional, coupon and tier options are
        ' hidden.
        If Not LicentiecodeController.IsModuleActive(GarrofenModule.PreferredPromotion) Then
            chkAltijd.Visible = False
            chkOptioneel.Visible = False
            chkCouponcode.Visible = False
            txtCouponcode.Visible = False
            chkStaffel.Visible = False
        End If

        ' From here on, user edits reach the controller.
        varInViewUpdate = False
    End Sub

    ''' <summary>
    ''' Runs the parameterless constructor first, then stores the controller and registers this
    ''' control as its observer. It then builds one description tab per language.
    ''' </summary>
    Public Sub New(ByVal controller As ActieBeheerController)
        Me.New()
        varController = controller
        varController.AddObserver(Me)
        GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll())
    End Sub

    ''' <summary>
    ''' There is one description panel, and each time a tab is selected it is moved onto that tab,
    ''' because a WinForms control can have only one parent. The text is then reloaded for that
    ''' tab's language.
    ''' </summary>
    Private Sub tabOmschrijvingen_ActiveTabChanged(ByVal sender As Object, ByVal e As TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        ' Can be Nothing, for example right after GenerateLandenTabs clears the pages.
        If tabOmschrijvingen.SelectedTabPage Is Nothing Then Exit Sub
        OmschrijvingPanel.Dock = DockStyle.Fill
        tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingPanel)
        SetOmschrijvingActiveTab(varController.Actie)
    End Sub

    ''' <summary>
    ''' Each tab's Tag holds the language ID as a string. Later code turns it back into an Integer,
    ''' both to match ActieOmschrijving.Land and to pass to WijzigOmschrijving.
    ''' </summary>
    Private Sub GenerateLandenTabs(ByVal landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()
        For Each land In landen
            Dim tab = tabOmschrijvingen.TabPages.Add(land.Omschrijving)
            tab.Tag = CStr(land.ID)
        Next
    End Sub

    ''' <summary>
    ''' Looks through the promotion's descriptions for the first one whose Land equals the selected
    ''' tab's language ID. The first match wins, and if none matches the box is emptied.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(ByVal observable As Actie)
        If observable Is Nothing Then Exit Sub
        ' The string Tag is converted to Integer implicitly.
        Dim landId As Integer = tabOmschrijvingen.SelectedTabPage.Tag
        For Each actieTekst In observable.ActieOmschrijving
            If landId = actieTekst.Land Then
                txtOmschrijving.Text = actieTekst.Omschrijving
                Exit Sub
            End If
        Next
        'Geen omschrijving aanwezig
        txtOmschrijving.Text = String.Empty
    End Sub

#Region "IObserver interface"

    Public Property DisableNotify As Boolean Implements IObserver(Of Actie, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Fills every control from the promotion. If any step throws, the exception is caught and the
    ''' remaining steps are skipped, but Finally still clears the flag, so later user edits are
    ''' forwarded again.
    ''' </summary>
    Public Sub UpdateView(ByVal observable As Actie, ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Actie, ViewUpdateArgs).UpdateView
        ' Stops the change handlers from writing these values back to the controller.
        varInViewUpdate = True
        Try
            txtNaam.EditValue = observable.Naam

            txtActieStart.EditValue = observable.ActieVanaf
            txtActieEinde.EditValue = observable.ActieTotEnMet
            txtActieEinde.Properties.MinValue = observable.ActieVanaf

            txtAankomstVanaf.EditValue = varController.Actie.Kortingperiode1.Vanaf
            txtAankomstTotEnMet.EditValue = varController.Actie.Kortingperiode1.TotEnMet
            txtAankomstTotEnMet.Properties.MinValue = varController.Actie.Kortingperiode1.Vanaf

            ' txtDagPrijs shows either the first discount period's day price or the promotion's
            ' Waarde, depending on whether txtKortweekendZa is visible.
            ' txtDagPrijs_EditValueChanged uses the same test to choose where to write. This
            ' method hides txtKortweekendZa further down, so as long as it stays hidden, later
            ' updates take the Waarde branch.
            If txtKortweekendZa.Visible Then
                txtDagPrijs.EditValue = varController.Actie.Kortingperiode1.Dagprijs
            Else
                txtDagPrijs.EditValue = varController.Actie.Waarde
            End If
            txtKortWeekendPrijs.EditValue = varController.Actie.Kortingperiode1.Kortweekendprijs
            txtKortweekendZa.EditValue = varController.Actie.Kortingperiode1.Prijs1
            txtMidWeekPrijs.EditValue = varController.Actie.Kortingperiode1.Midweekprijs
            txtLangeMidweek.EditValue = varController.Actie.Kortingperiode1.Prijs2
            txtWeekend.EditValue = varController.Actie.Kortingperiode1.Weekendprijs
            txtWeekPrijs.EditValue = varController.Actie.Kortingperiode1.Weekprijs
            txtPerPeriode.EditValue = varController.Actie.Kortingperiode1.PeriodePrijs
            txtPercentage.EditValue = varController.Actie.Kortingperiode1.Percentage
            ' A nonzero Regelnummer on the first discount period stands for a fixed price.
            chkVastePrijs.Checked = (varController.Actie.Kortingperiode1.Regelnummer <> 0)
            chkCouponcode.Checked = observable.CouponCodeVereist
            chkOptioneel.Checked = observable.Optioneel
            ' Soort 1 is age based and Soort 4 is a tier (staffel) promotion; Soort 0, the plain
            ' kind, is tested further down.
            chkLeeftijd.Checked = (observable.Soort = 1)
            chkStaffel.Checked = (observable.Soort = 4)
            chkMagCombineren.Checked = observable.MagCombineren
            chkMeenemenInberekening.Checked = observable.MeenemenInBellVillaTor
            chkAlleenBinnenVerblijfsperiode.Checked = observable.AlleenOverVerblijfPeriode
            ' The stay-period option is shown only when no fixed price is set.
            chkAlleenBinnenVerblijfsperiode.Visible = Not (observable.Kortingperiode1.Regelnummer <> 0)
            chkSendToAirbnb.Checked = observable.SendToAirbnb
            chkSendToBooking.Checked = observable.SendToBooking
            txtBookingPromotionId.Visible = False
            LabelControl6.Visible = False

            ' The tier tab is shown only for Soort 4.
            tabStaffel.PageVisible = (observable.Soort = 4)

            ' Shown when any one of the four modules is active.
            chkMeenemenInberekening.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.KortingOpMeerAvonden) OrElse
                                                LicentiecodeController.IsModuleActive(GarrofenModule.BellBoekingsModule) OrElse
                                                LicentiecodeController.IsModuleActive(GarrofenModule.TorBoekingsModule) OrElse
                                                LicentiecodeController.IsModuleActive(GarrofenModule.All)

            ' The channels tab is shown only for a plain (Soort 0), non-discount promotion that is
            ' not included in the calculation and has no minimum or maximum nights. In addition,
            ' exactly one of two things must hold (Xor): AantalNachtenVoorAankomst is between 1
            ' and 28, or MinAantalNachtenVoorAankomst is nonzero and a multiple of 28 or 30. For
            ' example, 14 and 0 gives True Xor False and the tab is shown; 14 and 56 gives True
            ' Xor True and it is hidden; 0 and 60 shows it.
            tabChannels.PageVisible = Not observable.MeenemenInBellVillaTor AndAlso (observable.Soort = 0) AndAlso Not observable.IsKorting AndAlso
                                        (observable.MinAantalNachten.GetValueOrDefault() = 0 AndAlso observable.MaxAantalNachten.GetValueOrDefault() = 0 AndAlso ((observable.AantalNachtenVoorAankomst.GetValueOrDefault() > 0 AndAlso observable.AantalNachtenVoorAankomst.GetValueOrDefault() <= 28) Xor ((observable.MinAantalNachtenVoorAankomst.GetValueOrDefault() <> 0) AndAlso (observable.MinAantalNachtenVoorAankomst.GetValueOrDefault() Mod 28 = 0 OrElse observable.MinAantalNachtenVoorAankomst.GetValueOrDefault() Mod 30 = 0))))
            ' When the tab is hidden, the channel flags and the Booking promotion ID are cleared
            ' directly on the promotion object, not through a controller method.
            If Not tabChannels.PageVisible Then
                observable.SendToAirbnb = False
                observable.SendToBooking = False
                observable.BookingPromotionId = ""
            End If

            ' A plain promotion with neither a coupon nor the optional flag counts as always
            ' active. Unless IsReadOnly is set, the user is told that settings may have been
            ' dropped, but only if the always box was not already ticked.
            If Not observable.CouponCodeVereist AndAlso Not observable.Optioneel AndAlso observable.Soort = 0 Then
                If Not IsReadOnly Then
                    If Not chkAltijd.Checked Then
                        XtraMessageBox.Show(Me, "Let op, door de laatste wijziging kunnen er instellingen zijn weggevallen, controleer alle instellingen van deze actie.", "Let op", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
                chkAltijd.Checked = True
            End If

            ' Each day is first reset and then ticked when its bit is present; for example,
            ' Actiefdagen 96 = 32 + 64 ticks Saturday and Sunday.
            For Each item As CheckedListBoxItem In chkAankomstdagen.Items
                item.CheckState = CheckState.Unchecked
                ' The string item value ("1" to "64") is converted to its integer bit before the
                ' mask test.
                If (observable.Actiefdagen And CInt(item.Value)) = CInt(item.Value) Then
                    item.CheckState = CheckState.Checked
                End If
            Next
            ' With the stay-period option on, the date captions speak of the stay instead of the
            ' arrival.
            If chkAlleenBinnenVerblijfsperiode.Checked Then
                LabelControl1.Text = "Verblijf tot en met"
                LabelControl2.Text = "Verblijf vanaf"
                grpActief.Text = "Verblijf op"
            Else
                LabelControl1.Text = My.Resources.UIStrings.AankomstTotEnMet
                LabelControl2.Text = My.Resources.UIStrings.AankomstVanaf
                grpActief.Text = ResourceStrings.ArrivalOn
            End If

            txtCouponcode.EditValue = observable.CouponCode
            txtMinAantalNachten.EditValue = observable.MinAantalNachten
            txtMaxAantalNachten.EditValue = observable.MaxAantalNachten
            txtDagenVoorAankomst.EditValue = observable.AantalNachtenVoorAankomst
            txtMinDagenVoorAankomst.EditValue = observable.MinAantalNachtenVoorAankomst

            ' The coupon code can be edited only while the coupon box is ticked.
            txtCouponcode.Enabled = chkCouponcode.Checked
            cmbBijLeeftijd.SelectedIndex = observable.WaardeSoort - 1
            cmbBijLeeftijd.Enabled = (observable.Soort = 1)

            If observable.IsKorting Then
                ComboBoxEdit1.SelectedIndex = 1
            Else
                ComboBoxEdit1.SelectedIndex = 0
            End If

            chkKortingCumulatief.Checked = observable.StaffelCumulatief

            ' Setting the source to Nothing first makes the grid bind again even when ActieStaffel
            ' is the same list instance as before.
            GridControlStaffel.DataSource = Nothing
            GridControlStaffel.DataSource = observable.ActieStaffel

            ' If ActieStaffel is Nothing, ?.Count yields Nothing, the comparison is Nothing, and
            ' If treats that as False, so the Else branch runs.
            If observable.ActieStaffel?.Count > 0 Then
                ' Once tiers exist, the tier type and discount kind are locked to the values of
                ' the first tier, and those values are used directly as combo indexes.
                Dim firstStep = observable.ActieStaffel.First()
                cmbStaffelSoort.SelectedIndex = firstStep.ActieStaffelSoort
                cmbStaffelSoort.Enabled = False

                cmbStaffelKortingSoort.SelectedIndex = firstStep.KortingSoort
                cmbStaffelKortingSoort.Enabled = False
            Else
                cmbStaffelSoort.Enabled = True
                cmbStaffelKortingSoort.Enabled = True
            End If

            ' ToList copies the groups into a new list, and the individual accommodations are
            ' added after them, so the grid shows groups first.
            Dim accommodaties = AccommodatieLijstController.InstanceGet.FetchWithGroep().ToList()
            accommodaties.AddRange(AccommodatieLijstController.InstanceGet.FetchAllOjects())
            GridControl1.DataSource = accommodaties
            GridControl1.RefreshDataSource()

            ' All price fields per length of stay are hidden, and so is the prices tab. Among the
            ' price editors only txtDagPrijs, captioned as the discount, stays visible.
            LabelControl7.Text = ResourceStrings.Discount
            lblkortvr.Visible = False
            lblkortza.Visible = False
            lblPerLangMidweek.Visible = False
            lblPerMidweek.Visible = False
            lblPerPeriode.Visible = False
            lblPerWeek.Visible = False
            lblPerWeekend.Visible = False
            txtKortWeekendPrijs.Visible = False
            txtMidWeekPrijs.Visible = False
            txtWeekend.Visible = False
            txtWeekPrijs.Visible = False
            txtPerPeriode.Visible = False
            txtKortweekendZa.Visible = False
            txtLangeMidweek.Visible = False
            XtraTabPage3.PageVisible = False
            ' Fixed price mode enables the price editors and locks the percentage; otherwise the
            ' reverse. Only one of the two ways to set a discount can be edited at a time.
            If chkVastePrijs.Checked Then
                txtDagPrijs.Enabled = True
                txtKortWeekendPrijs.Enabled = True
                txtMidWeekPrijs.Enabled = True
                txtWeekend.Enabled = True
                txtWeekPrijs.Enabled = True
                txtPerPeriode.Enabled = True
                txtKortweekendZa.Enabled = True
                txtLangeMidweek.Enabled = True
                txtPercentage.Enabled = False
            Else
                txtDagPrijs.Enabled = False
                txtKortWeekendPrijs.Enabled = False
                txtMidWeekPrijs.Enabled = False
                txtWeekend.Enabled = False
                txtWeekPrijs.Enabled = False
                txtKortweekendZa.Enabled = False
                txtLangeMidweek.Enabled = False
                txtPerPeriode.Enabled = False
                txtPercentage.Enabled = True
            End If

            ' A discount-type promotion cannot use a coupon, age or optional activation, and the
            ' combine option is hidden.
            If observable.IsKorting Then
                chkCouponcode.Enabled = False
                chkLeeftijd.Enabled = False
                chkOptioneel.Enabled = False
                chkMagCombineren.Visible = False
            Else
                chkMagCombineren.Visible = True
                chkCouponcode.Enabled = True
                chkLeeftijd.Enabled = True
                chkOptioneel.Enabled = True
            End If

            ' Reloads the description for whichever language tab is currently selected.
            SetOmschrijvingActiveTab(observable)

        Catch ex As Exception

        Finally
            varInViewUpdate = False
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Stores the text under the language of the selected tab; the string Tag is converted back to
    ''' its integer ID.
    ''' </summary>
    Private Sub txtOmschrijving_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOmschrijving.TextChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigOmschrijving(CInt(tabOmschrijvingen.SelectedTabPage.Tag), txtOmschrijving.Text)
    End Sub

    Private Sub txtNaam_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNaam.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigNaam(CStr(txtNaam.EditValue))
    End Sub

    ''' <summary>
    ''' This handler and the date and amount handlers below all follow one pattern: ignore the event
    ''' during UpdateView, otherwise cast EditValue and pass it to the matching controller method.
    ''' </summary>
    Private Sub DateEdit3_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtActieStart.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigActieStart(CType(txtActieStart.EditValue, Date))
    End Sub

    Private Sub DateEdit2_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtActieEinde.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigActieEinde(CType(txtActieEinde.EditValue, Date))
    End Sub

    Private Sub DateEdit4_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAankomstVanaf.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigAankomstVanaf(CType(txtAankomstVanaf.EditValue, Date))
    End Sub

    Private Sub DateEdit1_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAankomstTotEnMet.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigAankomstTotEnMet(CType(txtAankomstTotEnMet.EditValue, Date))
    End Sub

    ''' <summary>
    ''' The amount handlers cast EditValue to Decimal before passing it on.
    ''' </summary>
    Private Sub txtPerPeriode_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPerPeriode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPerPeriode(CType(txtPerPeriode.EditValue, Decimal))
    End Sub

    Private Sub txtPercentage_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPercentage.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPercentage(CType(txtPercentage.EditValue, Decimal))
    End Sub

    Private Sub txtWeekPrijs_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeekPrijs.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPerWeek(CType(txtWeekPrijs.EditValue, Decimal))
    End Sub

    Private Sub txtKortWeekendPrijs_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKortWeekendPrijs.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPerKortWeekend(CType(txtKortWeekendPrijs.EditValue, Decimal))
    End Sub

    Private Sub txtMidWeekPrijs_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMidWeekPrijs.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPerMidweek(CType(txtMidWeekPrijs.EditValue, Decimal))
    End Sub

    ''' <summary>
    ''' Uses the same visibility test as UpdateView, so the value goes back to the same field it was
    ''' loaded from: the day price of the discount period, or the promotion's Waarde.
    ''' </summary>
    Private Sub txtDagPrijs_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDagPrijs.EditValueChanged
        If varInViewUpdate Then Exit Sub
        If txtKortweekendZa.Visible Then
            varController.WijzigKortingPerDag(CType(txtDagPrijs.EditValue, Decimal))
        Else
            varController.WijzigWaarde(CType(txtDagPrijs.EditValue, Decimal))
        End If

    End Sub

    Private Sub txtKortweekendZa_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKortweekendZa.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPerKortWeekendZa(CType(txtKortweekendZa.EditValue, Decimal))
    End Sub

    Private Sub txtLangeMidweek_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLangeMidweek.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPerLangeMidweek(CType(txtLangeMidweek.EditValue, Decimal))
    End Sub

    ''' <summary>
    ''' Turns fixed price mode on or off. UpdateView reads this state back from Regelnummer being
    ''' nonzero, not from a separate flag.
    ''' </summary>
    Private Sub chkAfronden_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVastePrijs.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigVastePrijs(chkVastePrijs.Checked)
    End Sub

    Private Sub txtWeekend_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeekend.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKortingPerWeekend(CType(txtWeekend.EditValue, Decimal))
    End Sub

    ''' <summary>
    ''' Makes two controller calls in this order: first it sets the kind to a coupon promotion, then
    ''' it marks the coupon code as required.
    ''' </summary>
    Private Sub chkCouponcode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCouponcode.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigSoort(Soort.CouponcodeActie)
        varController.WijzigCouponCodeNodig(True)
    End Sub

    ''' <summary>
    ''' Passes the typed coupon code to the controller; the field can be edited only while the
    ''' coupon box is ticked.
    ''' </summary>
    Private Sub txtCouponcode_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCouponcode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigCouponcode(CStr(txtCouponcode.EditValue))
    End Sub


End Class
