' Sets up the reservation editor user control and styles the rows of its object lookup. The
' constructor runs with varInViewupdate raised, and the Finally block always lowers it again.
' While the flag is up it loads the translated captions and reads feature flags, licensed modules,
' user permissions and the settings object. From these it decides which tabs, panels and fields
' are visible and builds the age band labels. It also attaches the grid navigator click handlers,
' creates the three server mode sources and hooks View_RowStyle to the view of _objectenCombo, so
' grayed out combo items are drawn in grey.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Reflection
Imports AtLeisureClasses
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Dto.Resources
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing.Helpers
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Reserveringsprogramma.My.Resources
Imports Unity
Imports CommitButtonEventArgs = DevExpress.Utils.CommitButtonEventArgs

Partial Public Class usrReserveringEditor
    Inherits XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs), IObserver(Of List(Of Klant), ViewUpdateArgs), IObserver(Of BtwPercentage, ViewUpdateArgs), IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Repository editor whose dropdown grid view has its RowStyle event routed to View_RowStyle by
    ''' the constructor.
    ''' </summary>
    Private _objectenCombo As New RepositoryItemSearchLookUpEdit
    ''' <summary>
    ''' Created with New, so its Key and Value start as Nothing until something assigns a real pair.
    ''' </summary>
    Private _outstandingCosts As New KeyValuePair(Of String, List(Of CostOutstanding))
    Private _foundKlanten As New Dictionary(Of Integer, Klant)
    Private alertshown As New List(Of Integer)
    Private _blockedIds As New List(Of Integer)

    ''' <summary>
    ''' Each of these three SVG resources is rendered once per instance to a 16x16 bitmap and kept
    ''' ReadOnly, so it is not rasterised again on every use.
    ''' </summary>
    Private ReadOnly _klantImage As Image = SvgImageExtension.Render(My.Resources.svgImages.users, New Size(16, 16))
    Private ReadOnly _ownerImage As Image = SvgImageExtension.Render(My.Resources.svgImages.user_svg, New Size(16, 16))
    Private ReadOnly _lockImage As Image = SvgImageExtension.Render(My.Resources.svgImages.lock, New Size(16, 16))

    ''' <summary>
    ''' Keyed by string, each entry holding a list of ArrangementItem.
    ''' </summary>
    Private cache As New Dictionary(Of String, List(Of ArrangementItem))

    Private Sub New()

        ' The Try/Finally means varInViewupdate is cleared even if a designer or controller call
        ' throws partway through setup.
        Try
            varInViewupdate = True
            InitializeComponent()
            ' Resolved from the shared Unity root container, so the validator instance depends on
            ' how that container is registered.
            Dim co = Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)()

            If co.IsFeatureFlagEnabled("Web - Chats") = False Then

                ' Removes whatever panel sits at index 0 of the dock manager's root panels; this
                ' relies on the designer's panel order, and RemoveAt throws if the collection is
                ' empty.
                Me.DockManager1.RootPanels.RemoveAt(0)

            End If

            If co.IsFeatureFlagEnabled("ReferredbyReservations") = False Then

                ' Both PageVisible and Visible are set in each branch, so the tab's state never
                ' depends on its designer default.
                Me.tabExtra.PageVisible = False
                Me.tabExtra.Visible = False
            Else

                Me.tabExtra.PageVisible = True
                Me.tabExtra.Visible = True
            End If

            ' Three separate hide steps: HideImmediately skips the auto-hide animation, and
            ' Visibility and Visible keep the panel hidden afterwards.
            DockPanel2.HideImmediately()
            DockPanel2.Visibility = DockVisibility.Hidden
            DockPanel2.Visible = False

            Me.SimpleButton1.Text = UIStrings.Aanpassen & " " & UIStrings.Provisie
            gpTotalen.Text = UIStrings.Totalen
            lblProvisieBedrag.Text = UIStrings.Provisie3
            lblProvisie.Text = UIStrings.Provisie4
            lblBtwOverig.Text = UIStrings.BtwOverig
            lblBtwLaag.Text = UIStrings.BtwLaag
            lblTotaalEx.Text = UIStrings.ExclBtw
            LabelControl9.Text = UIStrings.InclBtw
            lblBtwHoog.Text = UIStrings.BtwHoog


            tabBetalingen.Text = UIStrings.Betalingen

            LabelControl7.Text = UIStrings.BetalenVoor
            LabelControl12.Text = UIStrings.Betaald
            LabelControl11.Text = UIStrings.Aanbetaling
            LabelControl13.Text = UIStrings.TeBetalen

            tabPageFacturen.Text = UIStrings.ExtraOrdersFacturen

            tabMemo.Text = UIStrings.Memo
            tabMemoIntern.Text = UIStrings.MemoIntern

            gpStatus.Text = UIStrings.HuidigeStatusGeannuleerd
            LabelControl10.Text = UIStrings.GevondenVia
            lblAnnulering.Text = UIStrings.Annulering
            lblDatumBevestiging.Text = UIStrings.Bevestiging
            lblReserveringdatum.Text = UIStrings.Datum
            lblVervaldatum.Text = UIStrings.Vervaldatum
            lblFactuurDatum.Text = UIStrings.Factuurdatum
            lblFactuurnummer.Text = UIStrings.Factuurnummer
            gpReservering.Text = UIStrings.Reservering

            chkFactuurNaar.Text = UIStrings.FactuurNaar

            tabReizigers.Text = UIStrings.Reizigers
            XtraTabPage2.Text = UIStrings.Historie

            grpVrijeVelden.Text = UIStrings.VrijeVelden

            lblLabelTekst.Text = UIStrings.LabelTekst
            lblBron.Text = UIStrings.Bron
            lblLabel.Text = UIStrings.Label
            lblExternNr.Text = UIStrings.ExternNr
            lblHuisdieren.Text = UIStrings.Huisdieren1

            ' Age band labels follow the configured upper ages. For example, Baby 2, Kind 11,
            ' Jongeren 17 and Senior 65 give "0 - 2", "3 - 11", "12 - 17", adults from 18 and ">
            ' 65".
            If InstellingenBeheerController.InstanceGet.GetObservableObject.Baby IsNot Nothing Then
                ' The {0} inside this interpolated string is the literal number 0, so the baby
                ' band always starts at zero.
                lblBaby.Text = $"{UIStrings.Baby1} {0} - {InstellingenBeheerController.InstanceGet.GetObservableObject.Baby}"
            Else
                lblBaby.Text = UIStrings.Baby1
            End If

            ' Kind is compared as a nullable value, so a missing Kind makes the comparison Nothing
            ' and the Else branch runs.
            If InstellingenBeheerController.InstanceGet.GetObservableObject.Kind > 0 Then
                ' The lower bound is Baby plus one. With no Baby setting, GetValueOrDefault(-1)
                ' makes it 0, for example "0 - 11".
                lblKind.Text = $"{UIStrings.Kind1} {InstellingenBeheerController.InstanceGet.GetObservableObject.Baby.GetValueOrDefault(-1) + 1} - {InstellingenBeheerController.InstanceGet.GetObservableObject.Kind}"
            Else
                lblKind.Text = UIStrings.Kind1
            End If

            If InstellingenBeheerController.InstanceGet.GetObservableObject.Jongeren > 0 Then

                If InstellingenBeheerController.InstanceGet.GetObservableObject.Kind IsNot Nothing Then
                    ' Kind is known not to be Nothing here, so the band starts at Kind plus one,
                    ' for example Kind 11 gives "12 - 17".
                    lblJong.Text = $"{UIStrings.Jongeren} {InstellingenBeheerController.InstanceGet.GetObservableObject.Kind.GetValueOrDefault(-1) + 1} - {InstellingenBeheerController.InstanceGet.GetObservableObject.Jongeren}"
                Else
                    ' With no Kind setting, the lower bound falls back to Baby plus one, or 1 when
                    ' Baby is also unset, because of the default of 0.
                    lblJong.Text = $"{UIStrings.Baby} {InstellingenBeheerController.InstanceGet.GetObservableObject.Baby.GetValueOrDefault(0) + 1} - {InstellingenBeheerController.InstanceGet.GetObservableObject.Jongeren}"

                End If

            Else
                lblJong.Text = UIStrings.Jongeren
            End If

            ' The adult lower age comes from the first configured band of Jongeren, Kind or Baby
            ' that is above zero, plus one. For example, Jongeren 17 gives 18, and the Baby-only
            ' case uses the VolwassenVanafX0Jaar1 text.
            If InstellingenBeheerController.InstanceGet.GetObservableObject.Jongeren > 0 Then
                lblVolw.Text = String.Format(UIStrings.VolwassenVanafX0Jaar, InstellingenBeheerController.InstanceGet.GetObservableObject.Jongeren.GetValueOrDefault + 1)
            ElseIf InstellingenBeheerController.InstanceGet.GetObservableObject.Kind.GetValueOrDefault > 0 Then

                lblVolw.Text = String.Format(UIStrings.VolwassenVanafX0Jaar, InstellingenBeheerController.InstanceGet.GetObservableObject.Kind.GetValueOrDefault + 1)

            ElseIf InstellingenBeheerController.InstanceGet.GetObservableObject.Baby.GetValueOrDefault > 0 Then
                lblVolw.Text = String.Format(UIStrings.VolwassenVanafX0Jaar1, InstellingenBeheerController.InstanceGet.GetObservableObject.Baby.GetValueOrDefault + 1)
            Else

                lblVolw.Text = UIStrings.Volw

            End If

            ' A missing or zero Senior setting leaves the plain label, with no threshold.
            If InstellingenBeheerController.InstanceGet.GetObservableObject.Senior.GetValueOrDefault > 0 Then
                lblSr.Text = $"{UIStrings.Sr} > {InstellingenBeheerController.InstanceGet.GetObservableObject.Senior}"
            Else
                lblSr.Text = UIStrings.Sr
            End If

            ' When no band above zero is configured, the adult label is overwritten again with the
            ' generic persons caption, replacing whatever the branches above chose.
            If InstellingenBeheerController.InstanceGet.GetObservableObject.Baby.GetValueOrDefault <= 0 AndAlso InstellingenBeheerController.InstanceGet.GetObservableObject.Kind.GetValueOrDefault <= 0 AndAlso InstellingenBeheerController.InstanceGet.GetObservableObject.Jongeren.GetValueOrDefault <= 0 AndAlso InstellingenBeheerController.InstanceGet.GetObservableObject.Senior.GetValueOrDefault <= 0 Then
                lblVolw.Text = UIStrings.Personen
            End If


            lblTouroperator.Text = UIStrings.Touroperator

            lblArrangement.Text = UIStrings.Arrangement

            grpBijNood.Text = UIStrings.BijNood
            txtNoodNaam.Properties.NullValuePrompt = ResourceStrings.Name
            txtNoodNummer.Properties.NullValuePrompt = ResourceStrings.Phone

            tabBijlagen.Text = UIStrings.Bijlage
            tabPrijsBepaling.Text = ResourceStrings.PriceCalculation
            XtraTabPage1.Text = ResourceStrings.Tasks
            XtraTabPage4.Text = UIStrings.OnlineBetaalpogingen

            chkBetaaldatumsOpSlot.Text = UIStrings.BetaaldatumsOpSlot
            LabelControl6.Text = UIStrings.BijAankomst

            ' Invoice-to controls are hidden only when the invoices module is inactive; otherwise
            ' they keep their designer visibility.
            If LicentiecodeController.IsModuleActive(GarrofenModule.Facturen) = False Then
                chkFactuurNaar.Visible = False
                edtFactuurNaar.Visible = False
            End If

            ' Hides the history tab when the audit module is inactive, but the permission check
            ' further down assigns PageVisible again.
            If LicentiecodeController.IsModuleActive(GarrofenModule.Audit) = False Then
                XtraTabPage2.PageVisible = False
            End If

            ' PageVisible takes the module check result directly, so the online payment attempts
            ' tab is shown or hidden in both cases.
            XtraTabPage4.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.AirBNB)

            ' VERWIJDER keyplan tab als keyplan module inactief is.
            tabKeyplan.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.Keyplan)

            ' All six touroperator controls are hidden together when that module is inactive, so
            ' the label, commission fields and combo never show partly.
            If LicentiecodeController.IsModuleActive(GarrofenModule.Touroperator) = False Then
                lblTouroperator.Visible = False
                lblTouroperatorProvisieBedrag.Visible = False
                lblTouroperatorProvisiePercentage.Visible = False
                cmbTouroperator.Visible = False
                txtTouroperatorProvisieBedrag.Visible = False
                txtTouroperatorProvisiePercentage.Visible = False
            End If

            ' onzichtbaar maken van de cashregister ticketing aanpassingen als de thuiswinkel of kassa koppelingen niet actief zijn
            If Not (LicentiecodeController.IsModuleActive(GarrofenModule.ThuiswinkelModule) OrElse LicentiecodeController.IsModuleActive(GarrofenModule.KassaKoppelingModule)) Then
                CashRegisterSplitTicketsPerTravelerCheckBox.Visible = False
                CashRegisterTicketsToNewInvoiceCheckBox.Visible = False
            Else
                CashRegisterSplitTicketsPerTravelerCheckBox.Visible = True
                CashRegisterTicketsToNewInvoiceCheckBox.Visible = True

            End If

            LabelControl4.Text = UIStrings.Nummer
            LabelControl3.Text = UIStrings.Vertrekdatum
            LabelControl2.Text = UIStrings.Aankomstdatum
            LabelControl1.Text = UIStrings.Klant

            ' Each free field is shown only when the current user is allowed the matching Planbord
            ' action key.
            txtVrijveld1.Visible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Vrijveld1")
            txtVrijveld2.Visible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Vrijveld2")
            txtVrijveld3.Visible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Vrijveld3")
            txtVrijveld4.Visible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Vrijveld4")
            txtVrijveld5.Visible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Vrijveld5")

            ' Assigned unconditionally, so the user's auditing permission decides the history
            ' tab's final visibility, whatever the audit module check set earlier.
            XtraTabPage2.PageVisible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Auditing")

            tabBetalingen.PageVisible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Betalingen")
            tabReizigers.PageVisible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Reizigers")

            CashRegisterSplitTicketsPerTravelerCheckBox.Text = ResourceStrings.SplitCashRegisterTicketsForGuest
            CashRegisterTicketsToNewInvoiceCheckBox.Text = ResourceStrings.CashRegisterTicketsToNewInvoice

            ' Where is deferred: FetchAll runs once here, but the ActiefVeld filter is applied
            ' again each time _taken is enumerated.
            _taken = TaakDefinitieLijstController.InstanceGet.FetchAll.Where(Function(t) t.ActiefVeld <> 0)

            For Each t As TaakDefinitie In _taken
                chkTaken.Items.Add(t, True) 'true om hen allemaal aangevinkt te hebben bij initieel aanmaken
            Next

            ' The settings object is fetched once into a local for the prompt and label setup
            ' below.
            Dim lInstellingen = InstellingenBeheerController.InstanceGet.GetObservableObject()

            ' Without this flag the prompt would show only for null values, not for empty strings.
            txtVrijveld1.Properties.NullValuePromptShowForEmptyValue = True
            txtVrijveld2.Properties.NullValuePromptShowForEmptyValue = True
            txtVrijveld3.Properties.NullValuePromptShowForEmptyValue = True
            txtVrijveld4.Properties.NullValuePromptShowForEmptyValue = True
            txtVrijveld5.Properties.NullValuePromptShowForEmptyValue = True

            ' The configured free field names become the placeholders, so empty setting names
            ' leave the fields without a prompt.
            txtVrijveld1.Properties.NullValuePrompt = lInstellingen.Vrijveld1Naam
            txtVrijveld2.Properties.NullValuePrompt = lInstellingen.Vrijveld2Naam
            txtVrijveld3.Properties.NullValuePrompt = lInstellingen.Vrijveld3Naam
            txtVrijveld4.Properties.NullValuePrompt = lInstellingen.Vrijveld4Naam
            txtVrijveld5.Properties.NullValuePrompt = lInstellingen.Vrijveld5Naam

            ' Falls back to fixed English text when the configured name is null, empty or
            ' whitespace only.
            txtHousekeeping.Properties.NullValuePrompt = If(Not String.IsNullOrWhiteSpace(lInstellingen.HouseKeepingTextNaam), lInstellingen.HouseKeepingTextNaam, "Housekeeping text")

            ' A colon is appended after either the configured name or the fallback, for example
            ' "Housekeeping 1:".
            lblHousekeeping1.Text = $"{If(Not String.IsNullOrWhiteSpace(lInstellingen.HouseKeeping1Naam), lInstellingen.HouseKeeping1Naam, "Housekeeping 1")}:"
            lblHousekeeping2.Text = $"{If(Not String.IsNullOrWhiteSpace(lInstellingen.HouseKeeping2Naam), lInstellingen.HouseKeeping2Naam, "Housekeeping 2")}:"
            lblHousekeeping3.Text = $"{If(Not String.IsNullOrWhiteSpace(lInstellingen.HouseKeeping3Naam), lInstellingen.HouseKeeping3Naam, "Housekeeping 3")}:"
            lblHousekeeping4.Text = $"{If(Not String.IsNullOrWhiteSpace(lInstellingen.HouseKeeping4Naam), lInstellingen.HouseKeeping4Naam, "Housekeeping 4")}:"
            lblHousekeeping5.Text = $"{If(Not String.IsNullOrWhiteSpace(lInstellingen.HouseKeeping5Naam), lInstellingen.HouseKeeping5Naam, "Housekeeping 5")}:"

            txtGevondenVia.Visible = GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.GevondenVia")

            If My.Settings.ToonHiddenRows = True Then
                ' The icon of the fourth custom navigator button reflects the saved hidden-rows
                ' setting; the indexes refer to ImageCollection1, which is set as the navigator
                ' image list further down.
                GridControlReserveringRegels.EmbeddedNavigator.Buttons.CustomButtons(3).ImageIndex = 13
            Else
                GridControlReserveringRegels.EmbeddedNavigator.Buttons.CustomButtons(3).ImageIndex = 14
            End If

            ' Navigator click handlers are attached here in code, one per grid, so they run in
            ' addition to any designer wiring.
            AddHandler GridControlInformational.EmbeddedNavigator.ButtonClick, AddressOf Me.GridControlInformational_EmbeddedNavigator_ButtonClick
            AddHandler GridControlReserveringRegels.EmbeddedNavigator.ButtonClick, AddressOf Me.gridControl1_EmbeddedNavigator_ButtonClick
            AddHandler GridControlBetalingen.EmbeddedNavigator.ButtonClick, AddressOf Me.GridControlBetalingen_EmbeddedNavigator_ButtonClick
            AddHandler gridReizigers.EmbeddedNavigator.ButtonClick, AddressOf Me.gridReizigers_EmbeddedNavigator_ButtonClick

            ' The display shows the abbreviated weekday, then the current culture's short date and
            ' short time patterns, for example "ddd" followed by "M/d/yyyy h:mm tt" under en-US.
            cmbAankomstdatum.Properties.DisplayFormat.FormatString = "ddd " & CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
            cmbVertrekdatum.Properties.DisplayFormat.FormatString = "ddd " & CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern

            GridControlReserveringRegels.EmbeddedNavigator.Buttons.ImageList = ImageCollection1

            ' Two sources use the KlantenEigenaren query and one uses Eigenaren; each is a
            ' separate instance, so the lookups bound to them do not share one source object.
            _GarrofenServerModeSource = New GarrofenServerModeSource(QueryType.KlantenEigenaren)

            _GarrofenServerModeSourceF = New GarrofenServerModeSource(QueryType.KlantenEigenaren)

            _GarrofenServerModeSourceE = New GarrofenServerModeSource(QueryType.Eigenaren)

            ' The cast exposes the lookup's dropdown GridView so its RowStyle event can be
            ' handled; this must run after the editor exists, which the field initializer ensures.
            AddHandler CType(Me._objectenCombo, DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEditBase).View.RowStyle, AddressOf View_RowStyle

        Finally
            varInViewupdate = False
        End Try

    End Sub


    ''' <summary>
    '''     Event gekoppeld gezet aan de row stijlen van de lookup van
    '''     Uitgrijzen van combo items.
    '''     Gekoppeld aan De lookup van ALLE objecten.
    ''' </summary>
    Private Sub View_RowStyle(sender As Object, e As RowStyleEventArgs)

        ' Negative handles belong to group rows and other non-data rows, which have no
        ' ReserveringComboItem behind them.
        If e.RowHandle < 0 Then
            Exit Sub
        End If

        ' Rows whose object is not a ReserveringComboItem get TryCast Nothing and keep their
        ' default appearance.
        Dim item = TryCast(CType(sender, BaseView).GetRow(e.RowHandle), ReserveringComboItem)
        If item IsNot Nothing Then
            If item.GrayedOut Then
                ' HighPriority lets this grey appearance override the grid's own row appearances,
                ' such as selection or focus colours.
                e.HighPriority = True
                e.Appearance.BackColor = Color.FromArgb(240, 240, 240)
                e.Appearance.ForeColor = Color.FromArgb(90, 90, 90)
                ' The Use flags make the grid apply the assigned colours; without them BackColor
                ' and ForeColor would be ignored.
                e.Appearance.Options.UseBackColor = True
                e.Appearance.Options.UseForeColor = True

            End If
        End If
    End Sub

End Class
