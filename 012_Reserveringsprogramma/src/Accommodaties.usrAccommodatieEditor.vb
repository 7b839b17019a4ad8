' Partial class of an editable DevExpress user control for accommodations. The constructor runs
' with the varInInit and varInViewUpdate flags raised, so change handlers stay quiet while it
' binds grids and combos, translates captions and shows or hides tabs by licensed module and user
' permission. After that, edit handlers check varInViewUpdate and pass user changes on to
' _controller. The accommodation grid's handlers choose its visible columns, add an unbound tick
' column and show each row's group name. Option Compare Text makes string comparisons in this file
' ignore case, including the field-name tests and Select Case below.
Option Compare Text

Imports System.Web
Imports Garrofen.Business
Imports Garrofen.Business.BusinessObjects
Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Dto.Resources
Imports Garrofen.Models
Imports Garrofen.Models.Conversion
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Garrofen.Utils
Imports DevExpress.Utils
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports Mindscape.Raygun4Net
Imports Reserveringsprogramma.My.Resources

Partial Public Class usrAccommodatieEditor
    Inherits XtraUserControl
    Implements IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)

    Private _commissionAgreementsController As New CommissionAgreementsController
    Private varIsReadOnly As Boolean = False
    Private _fillChannelInfo As Boolean = False

    ''' <summary>
    ''' Both flags are set before InitializeComponent, so handlers that test varInViewUpdate return
    ''' early while controls are filled. The Finally clears them even if a step throws, so later
    ''' user edits are not ignored.
    ''' </summary>
    Private Sub New()
        Try
            varInInit = True
            varInViewUpdate = True

            InitializeComponent()

            ' In the designer, setup stops after the generated layout, and the Finally still
            ' resets the flags.
            If Me.DesignMode Then Return

            ' Each button gets both a raster image and an SVG image from the project resources.
            btnAfbeeldingToevoegen.ImageOptions.Image = My.Resources.Add2
            btnAfbeeldingToevoegen.ImageOptions.SvgImage = My.Resources.svgImages.add
            btnAfbeeldingVerwijderen.ImageOptions.Image = My.Resources.Delete2
            btnAfbeeldingVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
            btnAfbeeldingWijzigen.ImageOptions.Image = My.Resources.Folder
            btnAfbeeldingWijzigen.ImageOptions.SvgImage = My.Resources.svgImages.folder_open

            ' Turns off the scheduler's asynchronous mode, so it works synchronously.
            SchedulerControl2.OptionsBehavior.UseAsyncMode = False

            cmbKleur.Properties.ShowCustomColors = True

            ' Copies the first 12 entries of AvailableColors into the colour picker's custom
            ' palette. Array.Copy throws if either array has fewer than 12 slots.
            Array.Copy(GantViewerHelper.AvailableColors, cmbKleur.Properties.CustomColors, 12)

            ' Registers this control as an observer of the language list, so later changes reach
            ' its IObserver(Of List(Of Taal)) implementation. The next line builds the language
            ' tabs from the current list straight away.
            TaalLijstController.InstanceGet().AddObserver(Me)


            GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)

            OmschrijvingenPanel.Dock = DockStyle.Fill
            OmschrijvingenPanel.BackColor = Color.Transparent

            PanelOnlineOmschrijving.Dock = DockStyle.Fill
            PanelOnlineOmschrijving.BackColor = Color.Transparent


            ' The display-text handler for the group column casts DataSource back to List(Of
            ' Accommodatie), so this source must stay that type. Binding also raises
            ' DataSourceChanged, which sets up the columns.
            GridControlAccommodaties.DataSource = AccommodatieLijstController.InstanceGet().FetchWithGroep()
            GridControlAccommodaties.RefreshDataSource()


            ' Each item has the enum's display name as caption, the enum value as value and -1 as
            ' image index. Items appear in the dropdown in the order they are added here.
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.None), AccommodationRoomType.None, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Bedroom), AccommodationRoomType.Bedroom, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Dining), AccommodationRoomType.Dining, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Kitchen), AccommodationRoomType.Kitchen, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Bathroom), AccommodationRoomType.Bathroom, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Livingroom), AccommodationRoomType.Livingroom, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.ToiletBathroom), AccommodationRoomType.ToiletBathroom, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Toilet), AccommodationRoomType.Toilet, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Garden), AccommodationRoomType.Garden, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Garage), AccommodationRoomType.Garage, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Frontyard), AccommodationRoomType.Frontyard, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Terrace), AccommodationRoomType.Terrace, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Hall), AccommodationRoomType.Hall, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Office), AccommodationRoomType.Office, -1))
            cmbRoomType.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(EnumExtensions.GetDisplayName(AccommodationRoomType.Balcony), AccommodationRoomType.Balcony, -1))

            btnAddRoom.Text = ResourceStrings.AddRoom
            ' Indexes the first custom header button, so the rooms tab control must have at least
            ' one.
            tabcontrolrooms.CustomHeaderButtons(0).Caption = ResourceStrings.AddRoom
            cmbRoomType.Properties.NullText = ResourceStrings.Roomtype
            cmbRoomType.Properties.NullValuePrompt = ResourceStrings.Roomtype
            searchKenmerkenRoom.Properties.NullText = ResourceStrings.AddFeature
            searchKenmerkenRoom.Properties.NullValuePrompt = ResourceStrings.AddFeature

            ' These navigator handlers are attached here in code rather than through Handles
            ' clauses.
            AddHandler gridAccommodatieKosten.EmbeddedNavigator.ButtonClick, AddressOf RowKostenDelete
            AddHandler GridControlEindafrekeningRegels.EmbeddedNavigator.ButtonClick, AddressOf EindAfrekeningRegelDelete
            AddHandler GridControl2.EmbeddedNavigator.ButtonClick, AddressOf GridControl2_EmbeddedNavigator_ButtonClick

            FillKosten()

            FillComboEigenaren(EigenaarLijstController.InstanceGet.FetchAll)
            FillBtwTarieven()

            btnAfbeeldingToevoegen.Caption = UIStrings.AfbeeldingToevoegen
            btnAfbeeldingVerwijderen.Caption = UIStrings.AfbeeldingVerwijderen
            btnAfbeeldingWijzigen.Caption = UIStrings.AfbeeldingWijzigen

            tabTalen.Text = UIStrings.Omschrijving
            XtraTabPage1.Text = UIStrings.Nederland

            tabSettings.Text = UIStrings.Instellingen

            lblKleur.Text = UIStrings.KleurInPlanbord
            LabelControl6.Text = UIStrings.Grootboekrekening

            tabAdres.Text = UIStrings.Adres
            ' These three captions are set again further down from ResourceStrings, and the later
            ' values are what the user sees.
            LabelControl9.Text = UIStrings.Plaats
            LabelControl8.Text = UIStrings.Postcode
            LabelControl7.Text = UIStrings.Adres


            tabMemo.Text = UIStrings.Memo
            GroupMemo.Text = UIStrings.Memo


            tabTor.Text = UIStrings.TORKoppeling
            LabelControl10.Text = UIStrings.Code
            LabelControl11.Text = UIStrings.Wachtwoord
            LabelControl12.Text = UIStrings.Gebruikersnaam


            tabPrijzen.Text = UIStrings.Prijzen
            tabKosten.Text = UIStrings.Kosten

            GridViewAccommodatieKosten.NewItemRowText = UIStrings.KostenToevoegen
            tabKenmerken.Text = UIStrings.Kenmerken
            tabAfbeeldingen.Text = UIStrings.Afbeeldingen
            tabOnline.Text = UIStrings.OnlineBeschrijving
            tabOrders.Text = UIStrings.OrdersFacturen

            GroupAccommodatie.Text = UIStrings.Accommodatie
            lblEigenaar.Text = UIStrings.Eigenaar
            chkPrijsPerPersoon.Properties.Caption = UIStrings.IngevoerdePrijzenZijnPerPersoon
            LabelControl5.Text = UIStrings.Max
            chkOnlineTonen.Properties.Caption = UIStrings.OnlineBoekbaar
            lblMinaantalPersonen.Text = UIStrings.MinAantalPersonen
            LabelNaam.Text = UIStrings.Naam
            LabelOmschrijving.Text = UIStrings.Omschrijving
            lblBtwTarief.Text = UIStrings.BtwTarief
            lblAankomsttijd.Text = UIStrings.Aankomsttijd
            lblVertrektijd.Text = UIStrings.Vertrektijd
            chkHuisdieren.Text = UIStrings.Huisdieren


            tabVrijeVelden.Text = ResourceStrings.FreeFields
            lblVrijveld1.Text = UIStrings.VrijVeld1
            lblVrijveld2.Text = UIStrings.VrijVeld2
            lblVrijveld3.Text = UIStrings.VrijVeld3
            lblVrijveld4.Text = UIStrings.VrijVeld4
            lblVrijveld5.Text = UIStrings.VrijVeld5
            tabBlokkering.Text = ResourceStrings.Blokkering

            ' Replaces the UIStrings caption given to tabKosten earlier, so ResourceStrings
            ' decides this tab's text.
            tabKosten.Text = ResourceStrings.Costs
            XtraTabPage5.Text = ResourceStrings.ConnectedAccommodations

            lblOverlegMetAccountant.Text = ResourceStrings.DiscussWithAccountant
            LabelControl18.Text = ResourceStrings.SpecificationCode
            chkOmzetTonen.Text = ResourceStrings.ShowTurnoverInOwnersModule
            chkAfrekenenUitPoule.Text = ResourceStrings.CalculateFromPool

            LabelControl20.Text = ResourceStrings.Title
            LabelControl21.Text = ResourceStrings.MetaDescription
            LabelControl22.Text = ResourceStrings.MetaKeywords
            LabelControl23.Text = ResourceStrings.SocialMediaTitle
            LabelControl24.Text = ResourceStrings.SocialDescription
            ' These overwrite the Postcode, Adres and Plaats captions set above.
            LabelControl8.Text = ResourceStrings.PostalCode
            LabelControl7.Text = ResourceStrings.AdresLabel
            LabelControl9.Text = ResourceStrings.City
            LabelControl26.Text = ResourceStrings.Country
            LabelControl17.Text = ResourceStrings.Location


            LabelControl3.Text = ResourceStrings.PriceType
            LabelControl4.Text = ResourceStrings.Allowance
            LabelControl13.Text = ResourceStrings.AmountsAreRoundedInEuros
            LabelControl2.Text = ResourceStrings.Accommodatie
            LabelControl19.Text = ResourceStrings.RateCode

            chkSyncWithChannelManager.Text = ResourceStrings.SyncWithChannelManagerEveryNight

            LabelControl28.Text = ResourceStrings.EMail
            LabelControl27.Text = ResourceStrings.Secret
            LabelControl29.Text = ResourceStrings.Password
            LabelControl32.Text = ResourceStrings.iCalURLForThisAccommodation
            LabelControl31.Text = ResourceStrings.CalendersToImport
            LabelControl33.Text = ResourceStrings.Accommodatie

            btnAanvinken.Text = ResourceStrings.Tick
            btnUitvinken.Text = ResourceStrings.Untick
            LabelControl25.Text = ResourceStrings.SelectedRows

            ' Each licensed-module check below sets PageVisible both ways, so a tab's designer
            ' visibility never decides the outcome.
            If Not LicentieCodeController.IsModuleActive(GarrofenModule.TOR) Then
                tabTor.PageVisible = False
            Else
                tabTor.PageVisible = True
            End If

            LabelControl38.Text = ResourceStrings.Username
            LabelControl37.Text = ResourceStrings.Password

            LabelControl34.Text = ResourceStrings.PriceType
            LabelControl15.Text = ResourceStrings.Allowance
            LabelControl14.Text = ResourceStrings.AmountsAreRoundedInEuros
            chkToeslagAtl.Text = ResourceStrings.AllowanceIsPercentage

            If Not LicentieCodeController.IsModuleActive(GarrofenModule.AtLeisure) Then
                tabAtLeisure.PageVisible = False
            Else
                tabAtLeisure.PageVisible = True
            End If


            If Not LicentieCodeController.IsModuleActive(GarrofenModule.BookingCom) Then
                tabBookingCom.PageVisible = False
            Else
                tabBookingCom.PageVisible = True
            End If


            If Not LicentieCodeController.IsModuleActive(GarrofenModule.Airbnb) Then
                tabAirbnb.PageVisible = False
            Else
                tabAirbnb.PageVisible = True
            End If


            BookingComToeslagLabelControl.Text = ResourceStrings.Allowance
            BookingComIsToeslagPercentageCheckEdit.Text = ResourceStrings.AllowanceIsPercentage
            BookingComSyncPricesCheckEdit.Text = ResourceStrings.SyncWithChannelManagerEveryNight
            BookingComAmountsAreRoundedInEuros.Text = ResourceStrings.AmountsAreRoundedInEuros


            If Not LicentieCodeController.IsModuleActive(GarrofenModule.ChannelManager) Then
                tabConnections.PageVisible = False
            Else
                tabConnections.PageVisible = True
            End If

            ' There is no Else branch here: when the treasurer module is active, the ledger and
            ' specification-code controls keep whatever visibility the designer gave them.
            If Not LicentieCodeController.IsModuleActive(GarrofenModule.TCItreasurer) Then
                LabelControl6.Visible = False
                cmbGrootboekrekeningen.Visible = False
                lblOverlegMetAccountant.Visible = False
                LabelControl18.Visible = False
                txtSpecificatiecode.Visible = False
            End If

            ' The blocking tab stays visible only for users who are allowed the action
            ' "Stamgegevens.Accommodaties.Blokkeren".
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Blokkeren") Then
                Me.tabBlokkering.PageVisible = False
            End If

            ' Tapkey locks are loaded only when that module is licensed and IsReadOnly is False.
            If LicentieCodeController.IsModuleActive(GarrofenModule.TapkeySmartLocks) AndAlso Not IsReadOnly Then
                FillTapkeyLocks()
            End If

        Finally
            ' Flags are cleared in the reverse order they were set, ending initialisation.
            varInViewUpdate = False
            varInInit = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows the group's Naam instead of the object's default text. A null group shows an empty
    ''' cell. Otherwise the row is fetched by ListSourceRowIndex, an index into the bound list, so
    ''' sorting or filtering the view does not shift it. For example, list item 3 with a group named
    ''' North shows North. Because the column filters by display text, auto-filtering matches this
    ''' name.
    ''' </summary>
    Private Sub GridViewAccommodaties_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewAccommodaties.CustomColumnDisplayText
        If e.Column.FieldName = "ReserveringGroep" Then
            If CType(e.Value, ReserveringGroep) Is Nothing Then
                e.DisplayText = ""
            Else
                Dim _Accommodatie = DirectCast(DirectCast(GridControlAccommodaties.DataSource, List(Of Accommodatie))(e.ListSourceRowIndex), Accommodatie)
                Dim _groep = _Accommodatie.ReserveringGroep
                If (_groep IsNot Nothing) Then
                    e.DisplayText = _groep.Naam
                Else
                    e.DisplayText = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Skipped during view updates, so loading a record does not write it back. Blank or
    ''' whitespace-only input stores an empty string. Any other text is passed through
    ''' Cryptography.Encrypt before it reaches the controller, so the raw key typed here is not what
    ''' gets stored.
    ''' </summary>
    Private Sub TextEdit2_EditValueChanged_2(sender As Object, e As EventArgs) Handles txtLegionellaApiKey.EditValueChanged
        If varInViewUpdate Then Exit Sub
        If String.IsNullOrWhiteSpace(txtLegionellaApiKey.Text) Then
            _controller.WijzigLegionellaApiKey("")
            Exit Sub
        Else
            _controller.WijzigLegionellaApiKey(Cryptography.Encrypt(txtLegionellaApiKey.Text, Nothing))
        End If
    End Sub

    ''' <summary>
    ''' CInt turns an empty EditValue (Nothing) into 0. A value that cannot be converted to an
    ''' integer throws InvalidCastException.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged_3(sender As Object, e As EventArgs) Handles txtLocationId.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigLegionellaLocationId(CInt(txtLocationId.EditValue))
    End Sub


    ''' <summary>
    ''' Each icon is rendered once per instance at 16 logical pixels, scaled to the screen's DPI by
    ''' PixelsToScreen.
    ''' </summary>
    Private _deleteImage As Image = My.Resources.svgImages.delete.Render(New Size(DrawingUtils.PixelsToScreen(16), DrawingUtils.PixelsToScreen(16)), Nothing, DefaultBoolean.Default, DefaultBoolean.Default)
    Private _editImage As Image = My.Resources.svgImages.edit.Render(New Size(DrawingUtils.PixelsToScreen(16), DrawingUtils.PixelsToScreen(16)), Nothing, DefaultBoolean.Default, DefaultBoolean.Default)
    Private _agreementsCombo As New RepositoryItemSearchLookUpEdit

    ''' <summary>
    ''' Runs on every rebind of the accommodation grid. BeginUpdate and EndUpdate in the Finally
    ''' batch the column changes into one repaint and always release the lock, even on error.
    ''' </summary>
    Private Sub GridViewAccommodaties_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAccommodaties.DataSourceChanged
        GridViewAccommodaties.BeginUpdate()
        Try
            ' All columns are made read-only but groupable. Only Naam and ReserveringGroep stay
            ' visible, and Select Case ignores case here because of Option Compare Text.
            For Each _col As GridColumn In GridViewAccommodaties.Columns
                _col.OptionsColumn.AllowEdit = False
                _col.OptionsColumn.ReadOnly = True
                _col.OptionsColumn.AllowGroup = DefaultBoolean.True
                Select Case _col.FieldName
                    Case "Naam"
                        _col.Visible = True
                        _col.Caption = UIStrings.Naam
                    Case "ReserveringGroep"
                        _col.Visible = True
                        _col.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
                        _col.AppearanceCell.Options.UseTextOptions = True
                        _col.Caption = UIStrings.Groep
                        ' Filtering by display text with Contains matches the group name produced
                        ' by CustomColumnDisplayText rather than the group object.
                        ' FieldNameSortGroup keeps sorting and grouping on the same field.
                        _col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                        _col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
                        _col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.Value
                        _col.FieldNameSortGroup = "ReserveringGroep"
                    Case Else
                        _col.Visible = False
                End Select
            Next

            ' TryCast gives Nothing if the added repository item is not a RepositoryItemCheckEdit,
            ' and the column's editor would then be Nothing.
            Dim _checkEdit As RepositoryItemCheckEdit = TryCast(GridControlAccommodaties.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)

            ' The column held in _dateCol is an unbound Boolean column named CheckMarkSelection.
            ' Its values do not come from Accommodatie, and it is the only editable column in the
            ' view.
            Dim _dateCol As GridColumn = GridViewAccommodaties.Columns.Add()
            _dateCol.OptionsColumn.AllowSort = DefaultBoolean.False
            _dateCol.Visible = True
            ' VisibleIndex 0 puts the tick column first. With AllowSize off, its width stays at 70
            ' logical pixels scaled for DPI.
            _dateCol.VisibleIndex = 0
            _dateCol.FieldName = "CheckMarkSelection"
            _dateCol.Caption = UIStrings.Toepassen
            _dateCol.OptionsColumn.ShowCaption = True
            _dateCol.OptionsColumn.AllowEdit = True
            _dateCol.OptionsColumn.AllowSize = False
            _dateCol.UnboundType = DevExpress.Data.UnboundColumnType.Boolean
            _dateCol.Width = DrawingUtils.PixelsToScreen(70)

            _dateCol.ColumnEdit = _checkEdit

            ' Fits the visible columns to their content while updates are still suspended.
            GridViewAccommodaties.BestFitColumns()
        Finally
            GridViewAccommodaties.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' When the value is an integer ID, finds the matching owner in the bound list and shows "Code,
    ''' Contactpersoon". For example, ID 7 with Code K7 shows "K7, " followed by the contact name.
    ''' If the ID is missing or the value is not an Integer, the default DisplayMember text stays.
    ''' The cast needs a List(Of KlantViewModel) data source.
    ''' </summary>
    Private Sub cmbKlant_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles cmbEigenaar.CustomDisplayText


        If TypeOf e.Value Is Integer Then

            Dim klantId As Integer = CInt(e.Value)
            Dim klant As KlantViewModel = CType(cmbEigenaar.Properties.DataSource, List(Of KlantViewModel)).Where(Function(k) k.ID = klantId).FirstOrDefault

            If (klant IsNot Nothing) Then
                e.DisplayText = $"{klant.Code}, {klant.Contactpersoon}"
            End If
        End If
    End Sub

    ''' <summary>
    ''' ID is the stored value and Contactpersoon the fallback text, which
    ''' cmbKlant_CustomDisplayText replaces with code and contact. The popup can be resized by
    ''' dragging its frame.
    ''' </summary>
    Private Sub FillComboEigenaren(klanten As List(Of KlantViewModel))

        cmbEigenaar.Properties.ValueMember = "ID"
        cmbEigenaar.Properties.DisplayMember = "Contactpersoon"

        cmbEigenaar.Properties.DataSource = klanten
        cmbEigenaar.Properties.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.FrameResize
        cmbEigenaar.Properties.PopupSizeable = True
    End Sub


End Class
