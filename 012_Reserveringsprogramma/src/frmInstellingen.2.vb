' Settings form for the reservation program, built on a DevExpress XtraForm. The constructor gets
' the settings controller and loads the country grid and cost data. It then fills captions and
' combo lists while varInViewUpdate is True, loads the stored settings with FillInstellingen, and
' hooks the country grid's navigator to RowLandDelete. OnShown runs once the form is displayed and
' shows, hides or disables tabs and fields according to the active licence modules and one feature
' flag. The controller held in varController is shared by all of these steps and backs both the
' settings values and the country list.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Reserveringsprogramma.My.Resources
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports Unity

Partial Public Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Removes a country through the controller, using the focused row's data-source index rather
    ''' than its visible row handle, so sorting or filtering the grid still addresses the right item
    ''' in the controller's list.
    ''' </summary>
    Private Sub RowLandDelete(ByVal sender As Object, ByVal e As NavigatorButtonClickEventArgs)
        varController.RemoveLand(GridViewLanden.GetFocusedDataSourceRowIndex)
    End Sub

    ''' <summary>
    ''' Runs after the constructor has finished, including FillInstellingen, so the visibility and
    ''' enabled states set here are the ones the user finally sees.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)

        'LICENTIES
        If LicentiecodeController.IsModuleActive(GarrofenModule.Eigenarenmodule) = False Then
            ' Without the owners module, every owner and commission field is hidden, and the
            ' owners tab page is hidden as well.
            lblBtwtariefEigenaren.Visible = False
            lblEigenarenHeader.Visible = False
            cmbBtwTariefEigenaren.Visible = False

            LabelControl39.Visible = False
            txtGrootboekEindafrekening.Visible = False
            lblGrootboekProvisieBedrag.Visible = False
            lblGrootboekProvisie.Visible = False
            chkBerekenProvisieInEx.Visible = False
            LabelControl59.Visible = False
            txtGrootboekVooruitbetalingen.Visible = False
            LabelControl58.Visible = False
            LabelControl60.Visible = False
            txtPercentageVooruitbetalingen.Visible = False
            LabelControl61.Visible = False
            chkBerekenProvisieInEx.Visible = False
            chkBerekendeProvisieIsExBtw.Visible = False
            tabEigenaren.PageVisible = False

        End If


        ' Hidden first and shown again further down only if at least one of the three modules
        ' checked in that block is active.
        tabNuvopos.PageVisible = False
        ' The tab is visible exactly when its module is licensed.
        tabExact.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.Exact)

        'CASHREGISTERIMPORTS
        cmbCashRegisterBetalingen.Visible = False


        'NUVOPOS
        If LicentiecodeController.IsModuleActive(GarrofenModule.booq) OrElse LicentiecodeController.IsModuleActive(GarrofenModule.Nuvopos) OrElse LicentiecodeController.IsModuleActive(GarrofenModule.Lightspeed) Then
            ' With any of the three modules active, the API key, URL and amount-grouping fields
            ' stay hidden and only the payment group combo is shown.
            tabNuvopos.PageVisible = True

            lblNuvoposApiKey.Visible = False
            txtNuvoposApiKey.Visible = False
            LabelControl29.Visible = False
            txtNuvoposApiUrl.Visible = False
            chkBedragenVerzamelen.Visible = False

            ' The caption comes from the first active module in this order. For example, if the
            ' second and third modules are both active, the tab shows the second module's name.
            If LicentiecodeController.IsModuleActive(GarrofenModule.booq) Then
                tabNuvopos.Text = "booq"
            ElseIf LicentiecodeController.IsModuleActive(GarrofenModule.Nuvopos) Then
                tabNuvopos.Text = "Nuvopos"
            Else
                tabNuvopos.Text = "Lightspeed"

            End If

            NuvoposExportOnCheckinCheckbox.Visible = False
            NuvoposImportOnCheckoutCheckBox.Visible = False
            cmbCashRegisterBetalingen.Visible = True

            ' Fills the payment combo with the cost groups from KostenLijstController.
            cmbCashRegisterBetalingen.Properties.DataSource = KostenLijstController.GetGroups

        End If

        'Exact Sync
        Dim validator = Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)()
        ' The flag is looked up by its string key through the IFeatureFlagValidator resolved from
        ' the root Unity container. When the flag is on, the ledger account fields and the whole
        ' group are disabled and the web label is shown.
        If validator.IsFeatureFlagEnabled("Sync - Exact") Then

            cmbGrootboekrekeningen.Enabled = False
            txtGrootboekVooruitbetalingen.Enabled = False
            txtGrootboekEindafrekening.Enabled = False
            lblExactWeb.Visible = True

            grpExact.Enabled = False

            ' With a DatabaseId of 0 the label is still visible but keeps its designer text and
            ' styling. Only a non-zero id gets the link text, blue underlined font and hand
            ' cursor.
            If GarrofenServices.DatabaseId <> 0 Then
                lblExactWeb.Text = "Automatisch synchroniseren staat ingeschaked, beheer uw exact koppeling in Garrofen Web: https://web.portal.example/"
                lblExactWeb.Appearance.ForeColor = Color.Blue
                lblExactWeb.Appearance.FontStyleDelta = FontStyle.Underline
                lblExactWeb.Cursor = Cursors.Hand
            End If
        Else
            ' When the flag is off, the label is hidden and the group is enabled again, undoing
            ' any disabled state.
            lblExactWeb.Visible = False
            grpExact.Enabled = True
        End If

        ' Each of these tabs is hidden when its module is not licensed. None of them is ever made
        ' visible here, so their visibility otherwise stays as the designer set it.
        If LicentiecodeController.IsModuleActive(GarrofenModule.KeyplanFacility) = False Then
            tabFacility2.PageVisible = False
        End If
        If LicentiecodeController.IsModuleActive(GarrofenModule.KeyplanSchoonmaak) = False Then
            tabStEnD.PageVisible = False
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Keyplan) = False Then
            tabKeyplan.PageVisible = False
        End If


        If LicentiecodeController.IsModuleActive(GarrofenModule.Webhoteliers) = False Then
            tabWebhoteliers.PageVisible = False
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Veltetro) = False Then
            tabVeltetro.PageVisible = False
        End If


        '------ YOB ------
        If LicentiecodeController.IsModuleActive(GarrofenModule.Yob) Then
            ' The first module in this chain takes precedence. If both are active, only its tab is
            ' shown and the label reads the VAT code text. This overrides the ledger-account
            ' caption the constructor gives LabelControl24.
            tabSnelStart.PageVisible = False
            tabYob.PageVisible = True

            LabelControl24.Text = UIStrings.BTWCode
        ElseIf LicentiecodeController.IsModuleActive(GarrofenModule.MySnelStart) Then
            tabSnelStart.PageVisible = True
            tabYob.PageVisible = False
            LabelControl24.Text = UIStrings.Grootboekrekening
        Else
            ' With neither module active, both tabs are hidden and the label falls back to the
            ' ledger-account caption.
            tabSnelStart.PageVisible = False
            tabYob.PageVisible = False
            LabelControl24.Text = UIStrings.Grootboekrekening

        End If

        ' These three tabs simply follow their module's licence, shown when it is active and
        ' hidden otherwise.
        If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
            tabCubilis.PageVisible = True
        Else
            tabCubilis.PageVisible = False
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Smarthotel) Then
            tabSmartHotel.PageVisible = True
        Else
            tabSmartHotel.PageVisible = False
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.CatControl) Then
            tabCatControl.PageVisible = True
        Else
            tabCatControl.PageVisible = False
        End If

    End Sub

    ''' <summary>
    ''' The flag is set before anything else so that it is True for the whole setup block.
    ''' </summary>
    Public Sub New()
        varInViewUpdate = True

        ' The Finally clause clears varInViewUpdate even if InitializeComponent or one of the fill
        ' steps throws, so the flag never stays set after construction.
        Try

            ' This call is required by the designer.
            InitializeComponent()

            ' Reset is called before InstanceGet, so the controller kept in varController is the
            ' one obtained after the reset.
            InstellingenBeheerController.Reset()

            ' Add any initialization after the InitializeComponent() call.
            varController = InstellingenBeheerController.InstanceGet()

            ' FillLanden and FillKosten use varController, so they must follow its assignment. The
            ' last-changed timestamp read just below becomes DateTime's default value when the
            ' stored value is Nothing.
            FillLanden()

            'EV-95
            FillKosten()

            'NU-4, YOB-5
            varDatumTijdLaatstGewijzigd = varController.GetObservableObject().DatumtijdLaatstGewijzigd.GetValueOrDefault()

            ' Both panels start hidden with transparent backgrounds.
            KortingPanel.Visible = False
            KortingPanel.BackColor = Color.Transparent
            PanelPercentages.BackColor = Color.Transparent
            PanelPercentages.Visible = False

            btnOk.Text = UIStrings.Ok
            btnAnnuleren.Text = UIStrings.Annuleren

            XtraTabPage1.Text = UIStrings.Algemeen
            LabelControl39.Text = UIStrings.GrootboekrekeningProvisie

            ' Each invoice-date combo gets its items in a fixed order and starts at index 0. The
            ' second combo has a fourth option and the third has only two.
            ComboBoxEdit1.Properties.Items.Clear()
            ComboBoxEdit1.Properties.Items.AddRange(New Object() {UIStrings.AanmaakFactuurIsFactuurdatum, UIStrings.AankomstdatumIsFactuurdatum, UIStrings.VertrekdatumIsFactuurdatum})
            ComboBoxEdit1.SelectedIndex = 0

            ComboBoxEdit2.Properties.Items.Clear()
            ComboBoxEdit2.Properties.Items.AddRange(New Object() {UIStrings.AanmaakFactuurIsFactuurdatum, UIStrings.AankomstdatumIsFactuurdatum, UIStrings.VertrekdatumIsFactuurdatum, "Factuurdatum overnemen van Factuur"})
            ComboBoxEdit2.SelectedIndex = 0

            ComboBoxEdit5.Properties.Items.Clear()
            ComboBoxEdit5.Properties.Items.AddRange(New Object() {"Factuurdatum overnemen van Factuur", "Annuleringdatum is factuurdatum"})
            ComboBoxEdit5.SelectedIndex = 0

            LabelControl43.Text = ResourceStrings.DiscussWithAccountant


            LabelControl38.Text = UIStrings.BepaalFactuurdatum

            lblEigenarenHeader.Text = UIStrings.Eigenarenmodule
            lblBtwtariefEigenaren.Text = UIstrings.BtwTariefProvisieEindafrekening

            LabelControl31.Text = UIStrings.Dagen

            LabelControl32.Text = UIStrings.Betaling

            ' The three date combos list the same four dates in the same order, and the three
            ' before/after combos share one order too, so an index means the same choice in every
            ' pair.
            cmbAanbetalingDatum.Properties.Items.Clear()
            cmbAanbetalingDatum.Properties.Items.AddRange(New Object() {UIStrings.Aankomstdatum, UIStrings.Vertrekdatum, UIStrings.Reserveerdatum, UIStrings.Bevestigingsdatum})

            cmbAanbetalingVoorNa.Properties.Items.Clear()
            cmbAanbetalingVoorNa.Properties.Items.AddRange(New Object() {UIStrings.Voor, UIStrings.Na})

            cmbOptieDatum.Properties.Items.Clear()
            cmbOptieDatum.Properties.Items.AddRange((New Object() {UIStrings.Aankomstdatum, UIStrings.Vertrekdatum, UIStrings.Reserveerdatum, UIStrings.Bevestigingsdatum}))

            cmbOptieVoorNa.Properties.Items.Clear()
            cmbOptieVoorNa.Properties.Items.AddRange((New Object() {UIStrings.Voor, UIStrings.Na}))


            cmbBetalingDatum.Properties.Items.Clear()
            cmbBetalingDatum.Properties.Items.AddRange(New Object() {UIStrings.Aankomstdatum, UIStrings.Vertrekdatum, UIStrings.Reserveerdatum, UIStrings.Bevestigingsdatum})

            cmbBetalingVoorNa.Properties.Items.Clear()
            cmbBetalingVoorNa.Properties.Items.AddRange(New Object() {UIStrings.Voor, UIStrings.Na})

            LabelControl23.Text = UIStrings.VanHetTotaleFactuurbedrag

            LabelControl22.Text = UIStrings.Dagen


            LabelControl21.Text = UIStrings.Aanbetalingspercentage


            LabelControl20.text = UIStrings.Aanbetaling

            LabelControl19.text = UIStrings.Vertrektijd
            LabelControl18.text = UIStrings.Aankomsttijd


            LabelControl3.text = UIStrings.BtwTariefAccommodaties
            chkBtwPlichtig.Properties.Caption = UIStrings.BtwPlichtig
            chkPrijzen.Properties.Caption = UIStrings.InvoerenPrijzenInclusiefBtw

            LabelControl2.text = UIStrings.VolgendFactuurnummer

            LabelControl1.text = UIStrings.VolgendReserveringsnummer

            XtraTabPage2.text = UIStrings.Afdrukken
            GroupControl2.text = UIStrings.Logo
            btnLeegmaken.text = UIStrings.MaakLeeg
            btnKiesLogo.text = UIStrings.LogoKiezen

            GroupControl1.text = UIStrings.Bedrijfsgegevens
            LabelControl11.text = UIStrings.VrijVeld5
            LabelControl10.text = UIStrings.VrijVeld4
            LabelControl9.text = UIStrings.VrijVeld3
            LabelControl8.text = UIStrings.VrijVeld2
            LabelControl7.text = UIStrings.VrijVeld1
            LabelControl6.text = UIStrings.PostcodePlaats
            LabelControl5.text = UIStrings.Adres
            LabelControl4.text = UIStrings.Naam

            tabTalen.text = UIStrings.Talen

            GridViewLanden.NewItemRowText = UIStrings.KlikHierOmEenNieuwLandToeTeVoegen

            XtraTabPage6.text = UIStrings.Btw

            btnSelectAdmi.text = UIStrings.SelecteerAdministratie

            LabelControl25.text = UIStrings.Wachtwoord
            LabelControl26.text = UIStrings.Gebruikersnaam
            LabelControl27.text = UIStrings.Administratie
            LabelControl28.text = UIStrings.ServerOfFolder
            chkJetOfSQL.Properties.Caption = UIStrings.AdministratieOpSQLServer

            tabYob.text = UIStrings.Cash
            GroupControl3.text = UIStrings.Cash
            LabelControl33.text = UIStrings.Wachtwoord
            LabelControl34.text = UIStrings.Gebruikersnaam
            LabelControl36.text = UIStrings.Relatienummer

            ' Carriage return and line feed are passed as format arguments, so the resource text
            ' places a line break wherever it uses those placeholders.
            LabelControl12.text = String.Format(UIStrings.SelecteerDePeriodenWaarinKortingWordtGegev, vbCr, vbLf)
            ' This caption is only a starting value, because OnShown sets LabelControl24 again
            ' according to the licensed modules.
            LabelControl24.text = UIStrings.Grootboekrekening
            LabelControl17.text = UIStrings.PercentageVanaf
            LabelControl16.text = UIStrings.Vanaf
            LabelControl15.text = UIStrings.HuidigPercentage

            BarButtonItem1.Caption = UIStrings.Nieuw
            BarButtonItem2.Caption = UIStrings.Aanpassen_s
            BarButtonItem3.Caption = UIStrings.Verwijderen_s

            Me.Text = UIStrings.Instellingen

            lblPrijsType.Text = UIStrings.PrijstypeAccommodaties
            lblAanbetalingsbedrag.Text = UIStrings.Aanbetalingsbegrag
            lblAanvullendeFactuurdatum.Text = UIStrings.BepaalAanvullendeFactuurdatum

            lblUrlAlgemeneVoorwaarden.Text = UIStrings.UrlAlgemeneVoorwaarden
            lblBaby.Text = UIStrings.Baby
            lblKind.Text = UIStrings.Kind

            tabEigenaren.Text = UIStrings.Eigenaren
            tabReserveringen.Text = UIStrings.Reserveringen
            tabLanden.Text = UIStrings.Landen

            ' Several of these captions are assigned again from ResourceStrings further down.
            ' Because the later assignments run afterwards, those are the texts the user sees.
            chkRateplanRequired.Text = Resources1.VerplichtRateplanKiezen
            lblTm1.Text = Resources1.tM
            lblTm2.Text = Resources1.tM
            lblTm3.Text = Resources1.vA

            lblGrootboekProvisieBedrag.Text = ResourceStrings.DiscussWithAccountant
            chkBerekenProvisieInEx.Text = Resources1.ProvisieBerekenen
            chkBerekendeProvisieIsExBtw.Text = Resources1.BerekendProvisieIs
            LabelControl60.Text = Resources1.PercentageVooruitbetalen
            LabelControl61.Text = Resources1.VanDeReedsOntvangenBetalingen
            LabelControl59.Text = Resources1.GrootboekVooruitbetalingen
            LabelControl58.Text = ResourceStrings.DiscussWithAccountant

            gpVrijveldNamen.Text = ResourceStrings.FreeFieldNames
            lblVrijveld1.Text = UIStrings.VrijVeld1
            lblVrijveld2.Text = UIStrings.VrijVeld2
            lblVrijveld3.Text = UIStrings.VrijVeld3
            lblVrijveld4.Text = UIStrings.VrijVeld4
            lblVrijveld5.Text = UIStrings.VrijVeld5

            ' These lines replace the texts given to the same tabs, checkboxes and labels a few
            ' lines earlier, so ResourceStrings decides their final captions.
            tabEigenaren.Text = ResourceStrings.Owners
            tabReserveringen.Text = ResourceStrings.Reservations
            tabLanden.Text = ResourceStrings.Countries

            chkRateplanRequired.Text = ResourceStrings.RateplanRequired
            lblTm1.Text = ResourceStrings.MaxAge
            lblTm2.Text = ResourceStrings.MaxAge
            lblTm3.Text = ResourceStrings.MinAge
            chkBerekenProvisieInEx.Text = ResourceStrings.CalculateCommissionOnTheBasisOfTheRentExcludingVAT
            chkBerekendeProvisieIsExBtw.Text = ResourceStrings.CalculatedVommissionExcludesVat
            LabelControl60.Text = ResourceStrings.PercentagePrepay
            LabelControl61.Text = ResourceStrings.OfPaymentsRecieved
            LabelControl59.Text = ResourceStrings.LedgerAccountPrepayments
            LabelControl42.Text = ResourceStrings.InvoicesFrom

            GroupControl4.Text = ResourceStrings.MySnelStartCredentials
            LabelControl14.Text = ResourceStrings.Username
            LabelControl13.Text = ResourceStrings.Password

            'Cubilis
            GrpCubilisInstellingen.text = ResourceStrings.Settings
            ' The username and password captions are reused in each integration group, so changing
            ' these resource strings changes every group at once.
            LabelControl52.Text = ResourceStrings.Username
            LabelControl53.Text = ResourceStrings.Password
            chkCubilis.Text = ResourceStrings.UpdateCubilisWhenSyncing
            chkCubilisVerwerkModifications.Text = ResourceStrings.UpdateModifications
            chkCubilisVerwerkCancellations.Text = ResourceStrings.UpdateCancellations
            LabelControl56.text = ResourceStrings.TextLine
            LabelControl57.text = ResourceStrings.Process

            ' EV-535
            CashRegisterTicketsToNewInvoiceCheckBox.Text = ResourceStrings.CashRegisterTicketsToNewInvoice

            'EV-718
            CashRegisterSplitTicketsPerTravelerCheckBox.Text = ResourceStrings.SplitCashRegisterTicketsForGuest

            'EV-40
            LabelControl51.Text = ResourceStrings.PaymentGroup

            'Extra costs
            LayoutControlItem4.Text = ResourceStrings.ExtraCostsNone
            ' The four LayoutControlItem captions name the extra-cost levels: none, low, high and
            ' additional.
            LayoutControlItem3.Text = ResourceStrings.ExtraCostsLow
            LayoutControlItem2.Text = ResourceStrings.ExtraCostsHigh
            LayoutControlItem1.Text = ResourceStrings.ExtraCostsAdditional

            ''snelstart resources
            grpInstellingen.Text = ResourceStrings.Settings
            ' Same settings, username and password captions as in the groups above, here for the
            ' fields of this group.
            LabelControl73.Text = ResourceStrings.Username
            LabelControl72.Text = ResourceStrings.Password

            'Keyplan resources
            chkKeyplanSynchroniseren.Text = ResourceStrings.SyncData

            'Smarthotel resources
            GroupControl5.Text = ResourceStrings.Settings
            ' This group gets a password, hotel code and URL caption, but no username caption.
            LabelControl62.Text = ResourceStrings.Password
            LabelControl64.Text = ResourceStrings.HotelCode
            LabelControl65.Text = ResourceStrings.URL

            'YOB resources
            lblYobAdministratie.Text = ResourceStrings.Administration
            ' The invoices-from caption is the same resource already used for LabelControl42.
            LabelControl44.Text = ResourceStrings.JournalCodeSales
            LabelControl50.Text = ResourceStrings.SalesAccountNumber
            LabelControl67.Text = ResourceStrings.InvoicesFrom

            ' The checkbox captions set here are for controls that OnShown hides when any of the
            ' three cash-register modules is active.
            GroupControl6.Text = ResourceStrings.Settings
            NuvoposImportOnCheckoutCheckBox.Text = ResourceStrings.ImportFromNuvoposOnCheckout
            NuvoposExportOnCheckinCheckbox.Text = ResourceStrings.ExportToNuvoposOnCheckin
            chkBedragenVerzamelen.Text = ResourceStrings.GroupPaymentsByTicket
        Finally
            ' Cleared here so that FillInstellingen and everything after it run with
            ' varInViewUpdate False.
            varInViewUpdate = False
        End Try
        ' Runs outside the Try, after captions and combo items exist, so the stored settings are
        ' loaded into fully prepared controls.
        FillInstellingen()


        ' The handler is attached last, after the grid has already been bound by FillLanden.
        AddHandler gridControlLanden.EmbeddedNavigator.ButtonClick, AddressOf RowLandDelete
    End Sub

    ''' <summary>
    ''' Reloads the countries in the controller and binds the grid to a new BindingList each time,
    ''' which replaces any earlier data source.
    ''' </summary>
    Private Sub FillLanden()
        varController.ReadLanden()
        gridControlLanden.DataSource = New BindingList(Of Taal)(varController.Landen)
    End Sub

    ''' <summary>
    ''' The username and password fields are editable only while the checkbox whose caption marks
    ''' the administration as being on SQL Server is checked.
    ''' </summary>
    Private Sub EnableDisableSqlAuthentication()
        txtSnelStartGebruiker.Enabled = chkJetOfSQL.Checked
        txtSnelStartWachtwoord.Enabled = chkJetOfSQL.Checked
    End Sub
End Class
