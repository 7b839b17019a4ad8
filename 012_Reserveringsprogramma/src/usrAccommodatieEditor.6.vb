' Loads an accommodation model into the editor's controls each time the observed accommodation
' notifies a change. When no model is passed, a few address and payment fields are cleared and
' nothing else happens. Otherwise the order is: module-gated tab visibility, room tabs rebuilt
' from the model, CRUD-only refreshes, then an early exit for single-property updates before the
' bulk copy of fields, grids, combo selections, feature values and images. The varInViewUpdate
' flag is held True for the whole call and restored afterwards, including on early exits. Option
' Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text

Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Api
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Garrofen.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports System.ComponentModel
Imports System.Linq
Imports Unity

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Garrofen.Data.Models.Accommodatie, ViewUpdateArgs)

    ''' <summary>
    ''' Observer callback that does the whole copy from model to controls. The view update arguments
    ''' decide how much runs: CRUD actions rebuild language tabs, prices and permissions, and only
    ''' CRUD actions or updates with several changed properties reach the field copying further
    ''' down.
    ''' </summary>
    Public Overloads Sub UpdateView(observable As Garrofen.Data.Models.Accommodatie, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Garrofen.Data.Models.Accommodatie, ViewUpdateArgs).UpdateView

        ' The previous flag value is kept and put back in Finally rather than reset to False, so a
        ' nested call leaves the flag True for the outer call until that one ends.
        Dim wasInViewUpdate As Boolean = varInViewUpdate
        varInViewUpdate = True

        Try
            Dim rowHandle As Integer = GridViewPrijzen.FocusedRowHandle

            ' With no model, only these controls are cleared and the method returns, so every
            ' other control keeps the values of the previous accommodation. The Finally block
            ' still restores the flag.
            If observable Is Nothing Then
                txtMemo.Rtf = ""
                txtOmschrijving.Text = ""
                txtAdres.EditValue = Nothing
                txtPostcode.EditValue = Nothing
                txtPlaats.EditValue = Nothing
                cmbEigenaar.EditValue = Nothing
                txtAanbetalingsbedrag.EditValue = Nothing
                txtAanbetalingspercentage.EditValue = Nothing
                txtAankomsttijd.EditValue = Nothing
                txtVertrektijd.EditValue = Nothing
                Exit Sub

            End If

            ' The label is shown only when TorType equals 4.
            LabelControl51.Visible = observable.TorType = 4

            tabLegionella.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.Basis_Legionella)
            tabpageIcal.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.Basis_IcalExport)
            ' Two module flags are combined with a bitwise Or into a single argument for one
            ' visibility check.
            tabCubilis.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis_KoppelingMetGroepen Or GarrofenModule.Cubilis_KoppelingMetErkenners)
            tabWebhotelier.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier_Export)
            tabAtLeisure.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.ATLeisure)
            tabBookingCom.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.BookingCom_Koppeling)
            tabAirbnb.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.AirBnB)
            XtraTabPage8.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.HControl)
            tabTapkey.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.TapKey)

            ' The index is captured before Clear and applied again after the rebuild, so the same
            ' position stays selected when the set of rooms is unchanged.
            Dim selectedTab = tabcontrolrooms.SelectedTabPageIndex

            tabcontrolrooms.TabPages.Clear()

            ' One tab per room, titled with the room type's display name. The room entity is
            ' stored in Tag so the room can be read back from the selected tab.
            For Each room In observable.AccommodationRoom
                Dim tabPage = tabcontrolrooms.TabPages.Add(room.AccommodationRoomType.GetDisplayName)
                tabPage.Tag = room

            Next

            tabcontrolrooms.SelectedTabPageIndex = selectedTab

            SetActiveRoom()

            ' _fillChannelInfo is only ever set to True here, and only for concept changes while
            ' the editor is editable.
            If viewUpdateArgs.CrudActie = CrudActie.Conceptwijzigingen AndAlso Me.IsReadOnly = False Then
                _fillChannelInfo = True
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis_KoppelingMetErkenners) Then
                tabCubilis.Text = "SmartHOTEL"
            End If

            ' Language tabs and prices are regenerated only for CRUD actions in editable mode, so
            ' plain property updates skip this work.
            If (viewUpdateArgs.IsCrudActie AndAlso Me.IsReadOnly = False) Then
                GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)
                FillPrijzen()

                If Me.IsReadOnly = False Then
                    SchedulerControl2.GoToToday()
                End If
            End If

            ' Reservation history and the features tab are refreshed only after concept changes or
            ' a save.
            If viewUpdateArgs.CrudActie = CrudActie.Conceptwijzigingen OrElse viewUpdateArgs.CrudActie = CrudActie.Opslaan Then
                HistorieReserveringenBijwerken()
                FillKenmerkenTab()
            End If


            'Kan ook door de instantiate van de data in de view gelegd worden maar soms gaat dit mis en dan doen we dit
            'alsnog programmatisch
            FillComboLanden(LandLijstController.InstanceGet.FetchAll())

            ' A single-property update without a CRUD action stops here. Only the tabs, rooms and
            ' country combo above are refreshed, and none of the field values below are copied.
            If viewUpdateArgs.MeerderePropertiesGewijzigd = False AndAlso viewUpdateArgs.IsCrudActie = False Then
                Exit Sub
            End If


            ' The feature flag validator is resolved from the Unity root container on every call
            ' that gets this far.
            Dim featureFlagValidator = Garrofen.Shared.Container.RootContainer.Resolve(Of IFeatureFlagValidator)()

            ' Users without the full edit right but with the limited right get selected tab groups
            ' made editable, one sub-right per group. Users with the full right skip this whole
            ' block.
            If viewUpdateArgs.IsCrudActie Then
                If GebruikerBeheerController.ActieToegestaanV2("_Accommodations_NewEdit") = False Then
                    If GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited") Then

                        If GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited_Descriptions") Then
                            ControlHelper.MakeAllEditable(Me.tabOnline)
                            ControlHelper.MakeAllEditable(Me.tabTalen)
                        End If

                        If GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited_Features") Then
                            ControlHelper.MakeAllEditable(Me.tabKenmerken)
                            ControlHelper.MakeAllEditable(Me.XtraTabControl1)
                        End If

                        If GebruikerBeheerController.ActieToegestaanV2("_Accommodations_Limited_Images") Then
                            ControlHelper.MakeAllEditable(Me.tabAfbeeldingen)
                        End If

                    End If

                End If

                'gesloten wanneer exact waar is
                If featureFlagValidator.IsFeatureFlagEnabled("Sync - Exact") Then
                    ' The ledger combo is only disabled here and is never re-enabled when the flag
                    ' is off.
                    cmbGrootboekrekeningen.Enabled = False
                End If

            End If

            ' The commission agreements tab is hidden when the flag is off and is never made
            ' visible again in this method.
            If featureFlagValidator.IsFeatureFlagEnabled("Commissieafspraken") = False Then
                tabcommissionagreements.PageVisible = False
            End If

            chkUitgeschakeld.Checked = observable.Disabled

            ' The Legionella API key is stored encrypted and is decrypted for display, with
            ' Nothing passed as the second argument.
            txtLegionellaApiKey.Text = Cryptography.Decrypt(observable.LegionellaApiKey, Nothing)
            txtLocationId.EditValue = observable.LegionellaLocationID

            cmbLand.EditValue = observable.LandID

            txtNaam.Text = observable.Naam
            txtCode.EditValue = observable.Code
            txtAdres.Text = observable.Adres
            txtPostcode.Text = observable.Postcode
            txtPlaats.Text = observable.Plaats
            txtMinAantalPersonen.EditValue = observable.MinAantalPersonen
            ' The maximum persons edit is bound to the number of sleeping places.
            txtMaxAantalPersonen.EditValue = observable.Slaapplaatsen
            chkOnlineTonen.Checked = observable.OnlineBeschikbaar
            cmbGrootboekrekeningen.EditValue = observable.Grootboekrekening
            txtAanbetalingsbedrag.EditValue = observable.AanbetalingsBedrag
            txtAanbetalingspercentage.EditValue = observable.AanbetalingsPercentage
            txtAankomsttijd.EditValue = observable.Aankomsttijd
            txtVertrektijd.EditValue = observable.Vertrektijd
            txtUrlWebsite.EditValue = observable.UrlWebsite

            chkPrijsPerPersoon.Checked = observable.PrijsPerPersoon
            If observable.PrijsPerPersoon = False Then
                chkPrijsPerPersoon.Visible = False
            End If

            txtUser.Text = observable.TorUsername
            txtPass.Text = observable.TorPassword

            txtAtlGebruikersnaam.Text = observable.ATLUsername
            txtAtlWachtwoord.Text = observable.ATLPassword
            ' The stored sync type is used directly as the combo's item index, so its value must
            ' match the order of the items.
            cmbAtlPrijstype.SelectedIndex = observable.ATLPriceSyncType
            txtAtlToeslag.EditValue = observable.ATLToeslag
            txtAtlCommission.EditValue = observable.ATLCommission
            chkToeslagAtl.Checked = observable.ATLToeslagIsPercentage
            chkToeslagTor.Checked = observable.TorToeslagIsPercentage
            chkIsMaster.Checked = observable.IsMaster
            txtAtlPriceCode.Text = observable.ATLPriceCode
            txtSlagbomen.EditValue = observable.BarrierCode

            ' The master checkbox is hidden when group booking is off, unless this accommodation
            ' is already a master, so an existing setting stays visible.
            If (InstellingenBeheerController.InstanceGet().GetObservableObject().BoekenPerGroep = False AndAlso chkIsMaster.Checked = False) Then
                chkIsMaster.Visible = False
            End If

            ' Only the first Booking.com entry in the channel settings is used. When there is
            ' none, the Booking.com controls are left untouched.
            Dim bookingComChannelSet = observable.AccommodatieChannelSettings.FirstOrDefault(Function(x) x.ChannelType = Garrofen.Data.Models.ChannelType.BookingCom)
            If bookingComChannelSet IsNot Nothing Then
                BookingComRoomCodeTextEdit.Text = bookingComChannelSet.ChannelAccommodatieIdentifier
                BookingComRateCodeTextEdit.Text = bookingComChannelSet.ChannelRateCode
                ' The sync-prices box is checked only when the channel price type is PerNight.
                BookingComSyncPricesCheckEdit.Checked = bookingComChannelSet.ChannelPriceType = ChannelPriceType.PerNight
                BookingComToeslagTextEdit.EditValue = bookingComChannelSet.Toeslag
                BookingComIsToeslagPercentageCheckEdit.Checked = bookingComChannelSet.ToeslagIsPercentage

            End If

            Dim airbnbSet = observable.AccommodatieChannelSettings.FirstOrDefault(Function(x) x.ChannelType = Garrofen.Data.Models.ChannelType.Airbnb)

            If airbnbSet IsNot Nothing Then
                txtAirbnbRoomid.Text = airbnbSet.ChannelAccommodatieIdentifier
                txtAirbnbPrijsverhogenMet.EditValue = airbnbSet.Toeslag
                chkAirbnbIsPercentage.Checked = airbnbSet.ToeslagIsPercentage
            End If

            txtHotek.Text = observable.HotekCode

            ' HotekDoors is read position by position, and each '1' checks the door item at the
            ' same index. For example, "101" checks items 0 and 2. Positions that are not '1'
            ' leave their items as they were.
            If String.IsNullOrWhiteSpace(observable.HotekDoors) = False Then

                For i = 0 To observable.HotekDoors.Length - 1
                    If observable.HotekDoors(i) = "1"c Then
                        chkHotekDoors.Properties.Items(i).CheckState = CheckState.Checked
                    End If
                Next
            End If

            chkHControlSendPhone.Checked = observable.HcontrolSendPhone
            chkHcontrolSendPlates.Checked = observable.HcontrolSendPlate

            dtTeltMeeVanaf.EditValue = observable.ExludeFromReports

            txtHcontrolEmailLogin.Text = observable.HcontrolEmail
            txtHcontrolMarginDeparture.EditValue = observable.HcontrolMargin
            ' The same two margin values fill both the HControl edits and the Tapkey edits.
            txtTapkeyMarginDeparture.EditValue = observable.HcontrolMargin
            txtHcontrolMarginArrival.EditValue = observable.HcontrolMarginArrival
            txtTapKeyMargingArrival.EditValue = observable.HcontrolMarginArrival
            txtHcontrolSecret.Text = Cryptography.Decrypt(observable.HcontrolSecret, Nothing)
            txtHcontrolPassword.Text = Cryptography.Decrypt(observable.HcontrolPassword, Nothing)

            txtBabyWithoutBed.EditValue = observable.BabyCountWithoutBed
            txtSortOrderRecommended.EditValue = observable.RecommendedSortOrder

            ' Both labels change only when a send time exists. The g format gives the general
            ' short date and time.
            If observable.HControlSendOn.HasValue Then
                lblVerzondenOntvangen.Text = String.Format("verzonden op {0:g} utc, received on {1:g} utc", observable.HControlSendOn, observable.HControlReceivedOn)
                lbltapkeylastupdate.Text = String.Format("verzonden op {0:g} utc", observable.HControlSendOn)
            End If

            ' Any exception while assigning the Tapkey locks is caught and ignored, so the
            ' remaining fields still load.
            Try
                TokenEdit2.EditValue = observable.TapKeyLocks
            Catch ex As Exception

            End Try


            TokenEdit1.EditValue = observable.ICalCalendars
            cmbTorType.SelectedIndex = observable.TorType

            ' Credentials stay editable only for TorType 0 to 3. Any other type disables them and
            ' blanks the username and password that were just filled in above.
            Select Case observable.TorType

                Case 0, 1, 2, 3
                    txtUser.Enabled = True
                    txtPass.Enabled = True

                Case Else
                    txtUser.Enabled = False
                    txtPass.Enabled = False
                    txtUser.Text = ""
                    txtPass.Text = ""
            End Select

            ComboBoxEdit1.SelectedIndex = observable.TorPriceSyncType
            txtTorToeslag.EditValue = observable.TorToeslag

            ' The iCal URL is built from the online settings username and the accommodation ID.
            txtIcalUrl.Text = $"https://web.calendarhost.example/{OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().Gebruikersnaam}/ical/{observable.ID}"


            chkHuisdieren.Checked = observable.HuisdierenToegestaan
            txtHuisdierenMax.EditValue = observable.AantalHuisdieren
            txtGeoCode.EditValue = observable.GeoCode


            txtVrijveld1.EditValue = observable.VrijVeld1
            txtVrijveld2.EditValue = observable.VrijVeld2
            txtVrijveld3.EditValue = observable.VrijVeld3
            txtVrijveld4.EditValue = observable.VrijVeld4

            txtVrijveld5.EditValue = observable.VrijVeld5

            txtLocatie.EditValue = observable.Locatie

            txtSpecificatiecode.Text = observable.SpecificatieCode
            chkSyncWithChannelManager.Checked = observable.SyncWithChannelManager

            ' The owner checkboxes exist only when an owner is set. The revenue flag falls back
            ' from the accommodation, to the owner client, to the global online setting.
            If observable.Eigenaar.HasValue Then
                chkOmzetTonen.Visible = True
                chkAfrekenenUitPoule.Visible = True

                Dim klant = KlantLijstController.GetById(observable.Eigenaar.Value)

                If klant IsNot Nothing Then
                    ' For example, if the accommodation value is Nothing and the client value is
                    ' True, the box is checked whatever the global setting is.
                    chkOmzetTonen.Checked = observable.OmzetEigenaarTonen.GetValueOrDefault(klant.OmzetEigenaarTonen.GetValueOrDefault(OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().OmzetEigenarenTonen))
                Else
                    chkOmzetTonen.Checked = observable.OmzetEigenaarTonen.GetValueOrDefault(OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().OmzetEigenarenTonen)
                End If

                chkAfrekenenUitPoule.Checked = observable.AfrekenenUitPoule
            Else
                chkOmzetTonen.Visible = False
                chkAfrekenenUitPoule.Visible = False
            End If

            ' ToList makes a copy, so rows added or removed in this grid change the copy and not
            ' the entity collection. Edits to existing rows still change the shared objects.
            GridControlBlokkering.DataSource = New BindingList(Of AccommodatieBlokkering)(observable.AccommodatieBlokkering.ToList())

            ' Columns are looked up by property name. A missing name returns no column, and
            ' setting Visible on it then fails, so these names must match the blocking type's
            ' properties.
            Me.GridViewBlokkering.Columns("ID").Visible = False
            Me.GridViewBlokkering.Columns("Accommodatie1").Visible = False
            Me.GridViewBlokkering.Columns("CreatedOn").Visible = False
            Me.GridViewBlokkering.Columns("CreatedBy").Visible = False
            Me.GridViewBlokkering.Columns("Accommodatie").Visible = False
            Me.GridViewBlokkering.Columns("CannotOverwrite").Visible = False


            Me.GridViewBlokkering.Columns("Vanaf").ColumnEdit = UIHelper.GetDateEdit()
            Me.GridViewBlokkering.Columns("TotEnMet").ColumnEdit = UIHelper.GetDateEdit()
            Me.GridViewBlokkering.Columns("Reden").ColumnEdit = New RepositoryItemTextEdit()
            Me.GridViewBlokkering.Columns("MetTijd").ColumnEdit = UIHelper.GetCheckEdit()

            ' The minimum width is scaled for screen DPI and set before BestFitColumns, so
            ' best-fit cannot make the reason column narrower than that.
            Me.GridViewBlokkering.Columns("Reden").MinWidth = DrawingUtils.PixelsToScreen(300)
            Me.GridViewBlokkering.BestFitColumns()


            ' Unlike the blocking grid, this BindingList wraps the entity's own list, so rows
            ' added in the grid land directly in the accommodation's commission agreements.
            _bindingList = New BindingList(Of AccommodationCommisionAgreement)(observable.AccommodationCommisionAgreement)

            Me.GridControl2.DataSource = _bindingList

            Me.GridView1.Columns("ID").Visible = False
            Me.GridView1.Columns("Accommodation").Visible = False
            Me.GridView1.Columns("AccommodationID").Visible = False
            Me.GridView1.Columns("CommissionAgreement").Visible = False
            Me.GridView1.Columns("CommissionAgreementID").Visible = False

            ' ValidFrom is moved to the second visible position.
            Me.GridView1.Columns("ValidFrom").VisibleIndex = 1

            'Bedtypes
            GridControlBedtypes.DataSource = observable.SleepPlaces
            ' Both bed type grids are bound to the same collection, so an edit in one appears in
            ' the other after a refresh.
            GridControlBedtypes2.DataSource = observable.SleepPlaces


            GridViewBedtypes.RefreshData()
            GridViewBedtypes2.RefreshData()

            cmbEigenaar.EditValue = observable.Eigenaar

            cmbEigenaar.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Accommodatie_Eigenaren)
            tabAccommodatieExtra.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.Accommodatie_Eigenaren)
            chkBeschikbaarInEigenarenomgeving.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Accommodatie_Eigenaren)
            chkBeschikbaarInEigenarenomgeving.Checked = observable.BeschikbaarInEigenarenOmgeving
            lblEigenaar.Visible = LicentiecodeController.IsModuleActive(GarrofenModule.Accommodatie_Eigenaren)
            ' The button appears only when the accommodation has an owner and the owners module is
            ' active.
            SimpleButton1.Visible = observable.Eigenaar IsNot Nothing AndAlso LicentiecodeController.IsModuleActive(GarrofenModule.Accommodatie_Eigenaren)

            ' foundRoom is reused as the match flag for three separate combo lookups and is reset
            ' before each one.
            Dim foundRoom As Boolean = False

            ' Bij geselecteerde Accommodatie Cubilis ID koppelen
            For Each cmbItem As Room In cmbCubilis.Properties.Items
                If cmbItem.Id = observable.CubilisId Then
                    cmbCubilis.EditValue = cmbItem
                    foundRoom = True
                    Exit For
                End If
            Next
            If foundRoom = False Then
                cmbCubilis.EditValue = Nothing
            End If

            foundRoom = False
            ' Bij geselecteerde Accommodatie RateCode koppelen
            For Each cmbItem As RateCode In cmbRateCodes.Properties.Items
                If cmbItem.Id = observable.ChannelManagerRateCode Then
                    cmbRateCodes.EditValue = cmbItem
                    foundRoom = True
                    Exit For
                End If
            Next
            If foundRoom = False Then
                cmbRateCodes.EditValue = Nothing
            End If

            foundRoom = False
            ' Bij geselecteerde Accommodatie Webhotelier ID koppelen
            For Each cmbItem As Room In cmbWebhoteliers.Properties.Items
                If cmbItem.Id = observable.WebhotelierCode Then
                    cmbWebhoteliers.EditValue = cmbItem
                    foundRoom = True
                    Exit For
                End If
            Next
            If foundRoom = False Then
                cmbWebhoteliers.EditValue = Nothing
            End If

            GridViewAccommodaties.RefreshData()

            gridAccommodatieKosten.DataSource = observable.AccommodatieKosten
            gridAccommodatieKosten.RefreshDataSource()

            GridControlEindafrekeningRegels.DataSource = New BindingList(Of AccommodatieEigenaarRegel)(observable.AccommodatieEigenaarRegel)

            GridControlEindafrekeningRegels.RefreshDataSource()
            If observable.KleurInPlanbord IsNot Nothing Then
                cmbKleur.EditValue = observable.KleurInPlanbord
            Else
                cmbKleur.EditValue = Nothing
            End If

            ' Only items of type BtwPercentage are compared by ID. When no item matches, the
            ' previous selection stays in place.
            If observable.BtwTarief IsNot Nothing Then

                For Each item In cmbBtwTarief.Properties.Items

                    If TypeOf item Is BtwPercentage Then
                        Dim combobtwpercentage As BtwPercentage = item

                        If combobtwpercentage.ID = observable.BtwTarief Then
                            cmbBtwTarief.SelectedItem = item
                            Exit For
                        End If
                    End If
                Next

            End If

            ' The split container becomes visible only after a full load has got past both early
            ' exits.
            SplitContainerControl1.Visible = True

            SetOmschrijvingActiveTab(observable)

            ' Feature editors are recognised by a Kenmerk in their Tag. A saved value is converted
            ' with TypedWaarde for the feature's Soort, and otherwise the typed default is used.
            For Each ctrl As Control In tabKenmerken.Controls

                If ctrl.Tag IsNot Nothing Then

                    Dim kenmerk As Kenmerk = ctrl.Tag

                    'Controleren of het kenmerk is opgeslagen,
                    'anders de standaard waarde gebruiken
                    For Each accKenmerk As Garrofen.Data.Models.AccommodatieKenmerk In observable.AccommodatieKenmerk

                        If kenmerk.ID = accKenmerk.KenmerkID Then
                            ' CType requires any tagged control with a saved value to be a
                            ' BaseEdit, while the default path below uses TryCast and silently
                            ' skips other controls.
                            CType(ctrl, DevExpress.XtraEditors.BaseEdit).EditValue = accKenmerk.TypedWaarde(kenmerk.Soort)
                            GoTo Gevonden
                        End If

                    Next

                    Dim edit = TryCast(ctrl, DevExpress.XtraEditors.BaseEdit)
                    If edit IsNot Nothing Then
                        edit.EditValue = kenmerk.TypedDefaultWaarde
                    End If

                End If
' The label sits at the end of the loop body, so the GoTo skips the default assignment and moves
' on to the next control.
Gevonden:
            Next

            ' Images are sorted by OrderNumber, and the model's list is then replaced and
            ' renumbered from zero. For example, numbers 5, 2 and 9 become 0, 1 and 2 in sorted
            ' order. OrderBy is stable, so images with equal numbers keep their relative order.
            observable.AccommodatieAfbeelding = observable.AccommodatieAfbeelding.OrderBy(Function(a) a.OrderNumber).ToList()
            For i As Integer = 0 To observable.AccommodatieAfbeelding.Count - 1
                observable.AccommodatieAfbeelding(i).OrderNumber = i
            Next

            GridControl1.DataSource = observable.AccommodatieAfbeelding
            GridControl1.RefreshDataSource()


            ' A Nothing memo is shown as an empty rich text document.
            txtMemo.Rtf = If(observable.Memo, "")

        Finally
            ' This runs on every exit path, including both early Exit Sub statements.
            varInViewUpdate = wasInViewUpdate
        End Try

    End Sub


End Class
