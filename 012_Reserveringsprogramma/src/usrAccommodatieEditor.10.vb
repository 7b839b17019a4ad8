' Binds the accommodation editor's price grid and timeline scheduler to the controller's price and
' booking-table data, styles each scheduled day by its flags, and hides price rows that have no
' days near the visible range. It also pushes rates to the channel integrations allowed by the
' licence modules. Most handlers forward one edited setting to _controller and return early while
' varInViewUpdate is set, so values written into controls during a view refresh are not sent back
' as edits. The storage mappings set in FillPrijzen, notably PrijsID as resource id, are what the
' appointment and filter events later rely on. Option Compare Text makes string comparisons here
' case-insensitive, including the Select Case on column names.
Option Compare Text
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Drawing
Imports ExactOnline.Client.Models
Imports Perrich.SepaWriter.Enums
Partial Public Class usrAccommodatieEditor
    Inherits XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Taal), ViewUpdateArgs)

    ''' <summary>
    ''' Binds the grid first, then configures the scheduler, so a failure while binding the grid
    ''' does not stop the scheduler from being set up.
    ''' </summary>
    Private Sub FillPrijzen()

        'Dag periode prijzen

        Try
            GridControlPrijzen.SuspendLayout()
            GridControlPrijzen.DataSource = _controller.Prijzen

        Catch ex As Exception
            'Avoids the exeption about the closing of the RowList in the prijsEditor
        Finally
            ' ResumeLayout sits in Finally so the grid's layout is resumed even when the binding
            ' above throws and is swallowed.
            GridControlPrijzen.ResumeLayout()
        End Try
        Try
            'warmteveld
            SchedulerControl2.SuspendLayout()

            'bind the control to the data source
            SchedulerStorage1.Resources.Mappings.Id = "ID"
            SchedulerStorage1.Resources.Mappings.Caption = "Naam"
            ' Only day prices become scheduler resources; hourly prices stay in the grid only.
            ' Each resource takes its id from ID and its row caption from Naam.
            SchedulerStorage1.Resources.DataSource = _controller.Prijzen.Where(Function(p) p.IsUurPrijs = False)

            ' Bind the scheduler storage appointment mappings to the objects
            ' in the DataSource list (Boekingstabel)
            SchedulerStorage1.Appointments.Mappings.Start = "Datum"
            SchedulerStorage1.Appointments.Mappings.End = "EindDatum"
            SchedulerStorage1.Appointments.Mappings.Subject = "PrijsMetMinStay"
            ' Links each booking-table row to its price resource by PrijsID;
            ' SchedulerStorage1_FilterResource reads this same property to decide which resources
            ' to show.
            SchedulerStorage1.Appointments.Mappings.ResourceId = "PrijsID"

            ' The mappings are assigned before the data source, so the rows are read with these
            ' field names when they are bound.
            SchedulerStorage1.Appointments.DataSource = _controller.BoekingTabel


            'handelt de boekingen in de weergave af
            SchedulerControl2.TimelineView.AppointmentDisplayOptions.AppointmentAutoHeight = True
            ' Suppresses the arrows that mark an appointment running past the visible range.
            SchedulerControl2.TimelineView.AppointmentDisplayOptions.ContinueArrowDisplayType = AppointmentContinueArrowDisplayType.Never
            SchedulerControl2.TimelineView.AppointmentDisplayOptions.AppointmentAutoHeight = True

            'Jan 2019 - Schaling aangepast aan de rest van de app. (weeknummer en dagnaam onder de dagnummer) + kleine taakbalk winst

            SchedulerControl2.TimelineView.Scales(4).Enabled = True
            SchedulerControl2.TimelineView.Scales(4).Visible = True

            ''DIT  moet uitgezet worden want dan krijg je een extra rij boven in de scheduler die helemaal niets weergeeft en dan hebben
            ''alle resources (objecten aan de linkerkant weer teveel ruimte boven elkaar)
            SchedulerControl2.TimelineView.Scales(3).Enabled = False
            SchedulerControl2.TimelineView.Scales(3).Visible = False

            SchedulerControl2.TimelineView.Scales(2).Enabled = True
            SchedulerControl2.TimelineView.Scales(2).Visible = True

            SchedulerControl2.TimelineView.Scales(1).Enabled = False
            SchedulerControl2.TimelineView.Scales(1).Visible = False
            SchedulerControl2.TimelineView.Scales(0).Enabled = True
            SchedulerControl2.TimelineView.Scales(0).Visible = True
            SchedulerControl2.OptionsView.EnableAnimation = False

            SchedulerControl2.TimelineView.LayoutChanged()
            ' The 40-pixel width, passed through DrawingUtils.PixelsToScreen, matches the Width /
            ' 40 day estimate used in SchedulerControl2_FilterResource.
            SchedulerControl2.TimelineView.Scales(4).Width = DrawingUtils.PixelsToScreen(40)

            SchedulerControl2.ActiveView.LayoutChanged()
            SchedulerControl2.OptionsView.EnableAnimation = False
        Finally
            ' This Try has no Catch, so an exception reaches the caller, but only after
            ' ResumeLayout has run.
            SchedulerControl2.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Fits as many resource rows as the current height allows, with 80 pixels reserved and 50
    ''' pixels per row. Example: Height 580 gives (580 - 80) / 50 = 10. "/" is floating division,
    ''' and assigning to Integer rounds half to even, so 605 gives 10.5, stored as 10. A height
    ''' under about 105 gives 0 or less, and Math.Max raises that to 1.
    ''' </summary>
    Private Sub RecountResources()
        ' BeginUpdate and EndUpdate make the page-size change redraw once.
        SchedulerControl2.BeginUpdate()
        Dim VisibleResources As Integer = ((SchedulerControl2.Height - 80) / 50)

        SchedulerControl2.TimelineView.ResourcesPerPage = Math.Max(VisibleResources, 1)
        SchedulerControl2.EndUpdate()
    End Sub
    ''' <summary>
    ''' Stuurt aan de hand van het omgevingskanaal informatie door naar de channelmanager
    ''' hierin wordt locatie, naam en het omgevingskanaal meegegeven. Bij de rooms wordt najaren kamer per kamer en per dag doorgegeven met bijbehorende prijs
    ''' Onder de restrictions wordt de minimum aantal overnachtingen meegegeven
    ''' zowel bij de rooms als bij de restrictions gaat het om een lijst. Dus er kunnen meerdere kamers binnen 1 channelmanager update staan. De prijzen in de channelmanager
    ''' staan altijd per gast.
    ''' </summary>
    Private Sub UpdateChannelManagerRates(prijs As Boekingstabel)

        ' Each licensed integration module adds its channel to the list the update is sent for.
        Dim VarModules As New List(Of Channel)
        If LicentiecodeController.IsModuleActive(GarrofenModule.BookingChannelManager) Then
            VarModules.Add(Channel.BookingCom)
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.ATL) Then
            VarModules.Add(Channel.AtLeisure)
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Hcontrol) Then
            VarModules.Add(Channel.Hcontrol)
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Novinco) Then
            VarModules.Add(Channel.Novinco)
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Megatix) Then
            VarModules.Add(Channel.Megatix)
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Unispace) Then
            VarModules.Add(Channel.Unispace)
        End If

        ' Website and Travelbase are added regardless of licence.
        VarModules.Add(Channel.Website)


        VarModules.Add(Channel.Travelbase)

        Dim acco = _controller.Accommomodatie

        'Als een accommodatie niet is gekoppeld aan de channel manager dan hoeven er geen restricties of prijzen doorgestuurd te worden
        If acco.SyncWithChannelManager = False AndAlso acco.TorPriceSyncType = TorPriceSyncType.None AndAlso acco.ATLPriceSyncType = ATLPriceSyncType.None AndAlso
            Not acco.AccommodatieChannelSettings.Any(Function(x) x.ChannelPriceType <> ChannelPriceType.None) Then

            Exit Sub
        End If

        Try
            ' Website and Travelbase are always added above, so the count is at least 2 here and
            ' the update runs whenever the early-exit check passes.
            If VarModules.Count > 0 Then

                ' RunSync blocks the calling UI thread until the asynchronous update finishes. Any
                ' exception it raises is discarded by the empty Catch below.
                AsyncHelpers.RunSync(Function()
                                         Return GarrofenController.UpdateChannelManagerAvailabilities(acco, prijs, VarModules)
                                     End Function)


            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Verwijderde en aangepaste boekingen weergeven met iconen
    ''' </summary>
    Private Sub SchedulerControl2_InitAppointmentImages(ByVal sender As Object, e As AppointmentImagesEventArgs) Handles SchedulerControl2.InitAppointmentImages

        ' GetObjectRow returns the underlying Boekingstabel row because the appointments are bound
        ' to _controller.BoekingTabel in FillPrijzen.
        Dim ap As Boekingstabel = SchedulerStorage1.Appointments.GetObjectRow(e.Appointment)

        Dim imageInfo As New AppointmentImageInfo
        ' Both icons are added when a row is both disabled and manually adjusted.
        If ap.Uitgeschakeld Then
            e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = _deleteImage})
        End If
        If ap.HandmatigAangepast Then
            e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = _editImage})
        End If

    End Sub

    ''' <summary>
    ''' Colours one scheduled day from its row flags. The background changes only for disabled or
    ''' manually adjusted rows, while the font style is set explicitly in both branches.
    ''' </summary>
    Private Sub SchedulerControl2_AppointmentViewInfoCustomizing(sender As Object, e As AppointmentViewInfoCustomizingEventArgs) Handles SchedulerControl2.AppointmentViewInfoCustomizing


        Dim ap As Boekingstabel = SchedulerStorage1.GetObjectRow(e.ViewInfo.Appointment)
        ' Uitgeschakeld takes precedence, so a disabled row that was also manually adjusted shows
        ' coral, not the orange adjusted colour.
        If ap.Uitgeschakeld Then
            e.ViewInfo.Appearance.BackColor = Color.LightCoral
        ElseIf ap.HandmatigAangepast Then
            e.ViewInfo.Appearance.BackColor = Color.FromArgb(255, 196, 88)
        End If


        ' An unavailable day is drawn bold and struck through. Setting Regular otherwise clears
        ' the style when the appearance is reused.
        If Not ap.Beschikbaar Then
            e.ViewInfo.Appearance.FontStyleDelta = FontStyle.Bold Or FontStyle.Strikeout
        Else
            e.ViewInfo.Appearance.FontStyleDelta = FontStyle.Regular
        End If

        ' Days that are not arrival days get dark red text; other days keep the default colour.
        If Not ap.IsAankomstDag Then
            e.ViewInfo.Appearance.ForeColor = Color.DarkRed
        End If


    End Sub

    Private Sub SchedulerControl1_SizeChanged(sender As Object, e As EventArgs) Handles SchedulerControl2.SizeChanged
        ' BeginInvoke needs a window handle. Deferring the recount also lets it run after the
        ' resize has finished, when Height holds the final value.
        If SchedulerControl2.IsHandleCreated = True Then
            SchedulerControl2.BeginInvoke(New MethodInvoker(AddressOf RecountResources))
        End If
    End Sub

    Private Sub GridViewAccommodatieKosten_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridViewAccommodatieKosten.RowUpdated
        GridViewAccommodatieKosten.CloseEditor()
    End Sub

    Private Sub GridViewEindafrekeningRegels_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridViewEindafrekeningRegels.RowUpdated
        GridViewEindafrekeningRegels.CloseEditor()
    End Sub

    ''' <summary>
    ''' The menu is emptied before its Id is checked, so any menu other than the default one is
    ''' shown with no items.
    ''' </summary>
    Private Sub SchedulerControl2_PopupMenuShowing(sender As Object, e As DevExpress.XtraScheduler.PopupMenuShowingEventArgs) Handles SchedulerControl2.PopupMenuShowing

        ' Check that the generic menu is displayed.
        e.Menu.Items.Clear()
        If e.Menu.Id = SchedulerMenuItemId.DefaultMenu Then

            Dim statusMenu As New SchedulerPopupMenu()

            statusMenu.Caption = Garrofen.Dto.Resources.ResourceStrings.Disabled
            ' Tag carries the Boolean that matches each choice. Yes calls SetUitgeschakeld and No
            ' calls SetIngeschakeld.
            statusMenu.Items.Add(New SchedulerMenuItem(Garrofen.Dto.Resources.ResourceStrings.Yes, AddressOf SetUitgeschakeld, My.Resources.Resources.delete2) With {.Tag = True})
            statusMenu.Items.Add(New SchedulerMenuItem(Garrofen.Dto.Resources.ResourceStrings.No, AddressOf SetIngeschakeld, My.Resources.Resources.check2) With {.Tag = False})
            e.Menu.Items.Add(statusMenu)

        End If

    End Sub

    ''' <summary>
    ''' Raised for each resource. It shows a price row only if the storage has at least one
    ''' appointment with that price's PrijsID in the window being checked.
    ''' </summary>
    Private Sub SchedulerStorage1_FilterResource(sender As Object, e As PersistentObjectCancelEventArgs) Handles SchedulerStorage1.FilterResource


        Dim res As Resource = TryCast(e.Object, Resource)
        If res IsNot Nothing Then


            ' With zero width the window would span no days, so visibility is left unchanged until
            ' the control has a size.
            If SchedulerControl2.Width = 0 Then

                Exit Sub
            End If

            ' The window starts 5 days before the first visible day and spans Width / 40 days, one
            ' per 40-pixel scale cell. Example: width 1200 gives CInt(30) = 30 days, so from 5
            ' days before the visible start to 25 days after it.
            Dim varMinValue = SchedulerControl2.ActiveView.GetVisibleIntervals.Start.AddDays(-5)
            Dim varMaxValue = varMinValue.AddDays(CInt(SchedulerControl2.Width / 40))

            Dim apps As AppointmentBaseCollection = SchedulerStorage1.GetAppointments(varMinValue, varMaxValue, False)

            If apps.Where(Function(a)
                              ' The appointment's PrijsID property comes from the ResourceId
                              ' mapping set in FillPrijzen.
                              Return CType(a.GetProperty("PrijsID"), Integer) = res.Id
                          End Function).ToList.Count = 0 Then
                res.Visible = False
            Else
                res.Visible = True
            End If

        End If


    End Sub


#Region "Instellingen"

    Private Sub txtUrlWebsite_EditValueChanged(sender As Object, e As EventArgs) Handles txtUrlWebsite.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigUrlWebsite(txtUrlWebsite.EditValue)
    End Sub

    Private Sub chkHuisdieren_CheckedChanged(sender As Object, e As EventArgs) Handles chkHuisdieren.CheckedChanged
        ' Enabling runs before the guard, so the maximum field follows the checkbox during a view
        ' refresh as well.
        txtHuisdierenMax.Enabled = chkHuisdieren.Checked
        If varInViewUpdate Then Exit Sub
        _controller.wijzigHuisdierenBeschikbaar(chkHuisdieren.Checked)
    End Sub
    Private Sub txtHuisdierenMax_EditValueChanged(sender As Object, e As EventArgs) Handles txtHuisdierenMax.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigHuisdierenMax(txtHuisdierenMax.EditValue)
    End Sub

    Private Sub txtGeoCode_EditValueChanged(sender As Object, e As EventArgs) Handles txtGeoCode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigGeoCode(txtGeoCode.Text)
    End Sub
    Private Sub txtVrijveld1_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld1.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigVrijveld1(txtVrijveld1.Text)
    End Sub
    Private Sub txtVrijveld2_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld2.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigVrijveld2(txtVrijveld2.Text)
    End Sub
    Private Sub txtVrijveld3_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld3.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigVrijveld3(txtVrijveld3.Text)
    End Sub
    Private Sub txtVrijveld4_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld4.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigVrijveld4(txtVrijveld4.Text)
    End Sub
    Private Sub txtVrijveld5_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld5.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigVrijveld5(txtVrijveld5.Text)
    End Sub
    Private Sub txtLocatie_EditValueChanged(sender As Object, e As EventArgs) Handles txtLocatie.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigLocatie(txtLocatie.Text)
    End Sub
    Private Sub txtSpecificatiecode_EditValueChanged(sender As Object, e As EventArgs) Handles txtSpecificatiecode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigSpecificatieCode(txtSpecificatiecode.Text)
    End Sub


    ''' <summary>
    ''' Runs on each data source change, so newly generated columns are reset each time. Only Code,
    ''' Contactpersoon, Adres, Woonplaats and Email stay visible, in that order, and every other
    ''' column is hidden.
    ''' </summary>
    Private Sub GridLookUpEdit1View_DataSourceChanged(sender As Object, e As EventArgs) Handles GridLookUpEdit1View.DataSourceChanged

        Dim View As GridView = sender

        For Each c As DevExpress.XtraGrid.Columns.GridColumn In View.Columns

            ' Under Option Compare Text these cases also match field names that differ only in
            ' case.
            Select Case c.FieldName
                Case "Code"

                    c.Visible = True
                    c.VisibleIndex = 1
                    c.Caption = My.Resources.UIStrings.Code
                Case "Contactpersoon"
                    c.Visible = True
                    c.VisibleIndex = 2
                    c.Caption = My.Resources.UIStrings.Contactpersoon
                Case "Adres"
                    c.Visible = True
                    c.VisibleIndex = 3
                    c.Caption = My.Resources.UIStrings.Adres
                Case "Woonplaats"
                    c.Visible = True
                    c.VisibleIndex = 4
                    c.Caption = My.Resources.UIStrings.Woonplaats
                Case "Email"
                    c.Visible = True
                    c.VisibleIndex = 5
                    c.Caption = "Email"
                Case Else
                    c.Visible = False
            End Select

        Next
    End Sub

    Private Sub chkSyncWithChannelManager_CheckedChanged(sender As Object, e As EventArgs) Handles chkSyncWithChannelManager.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigSyncWithChannelmanager(chkSyncWithChannelManager.Checked)
    End Sub

    Private Sub chkOmzetTonen_CheckedChanged(sender As Object, e As EventArgs) Handles chkOmzetTonen.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigOmzetTonen(chkOmzetTonen.Checked)
    End Sub
    Private Sub chkOmzetUitPoule_CheckedChanged(sender As Object, e As EventArgs) Handles chkAfrekenenUitPoule.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAfrekenenUitPoule(chkAfrekenenUitPoule.Checked)
    End Sub

#End Region



    ''' <summary>
    ''' The grid's own delete is cancelled and removal is left to _controller.RemoveBlokkering.
    ''' During a view refresh the handler exits before cancelling, so the grid deletes the row
    ''' itself.
    ''' </summary>
    Private Sub GridViewBlokkering_RowDeleting(sender As Object, e As RowDeletingEventArgs) Handles GridViewBlokkering.RowDeleting
        If varInViewUpdate Then Exit Sub
        _controller.RemoveBlokkering(e.Row)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' One handler serves both departure-margin editors, so the value is read from whichever
    ''' SpinEdit raised the event, and both feed WijzigHcontrolMarge.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged_1(sender As Object, e As EventArgs) Handles txtTapkeyMarginDeparture.EditValueChanged, txtHcontrolMarginDeparture.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigHcontrolMarge(CType(sender, SpinEdit).EditValue)
    End Sub

    ''' <summary>
    ''' Same pattern as the departure margins: either arrival-margin editor feeds
    ''' WijzigHcontrolMargeArrival.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged_2(sender As Object, e As EventArgs) Handles txtHcontrolMarginArrival.EditValueChanged, txtTapKeyMargingArrival.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigHcontrolMargeArrival(CType(sender, SpinEdit).EditValue)
    End Sub


    ''' <summary>
    ''' Wired to txtHcontrolEmailLogin; the handler below is wired to the secret field.
    ''' </summary>
    Private Sub txtHcontrolSecret_EditValueChanged(sender As Object, e As EventArgs) Handles txtHcontrolEmailLogin.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigHcontrolEmail(txtHcontrolEmailLogin.Text)
    End Sub

    Private Sub txtHcontrolEmail_EditValueChanged(sender As Object, e As EventArgs) Handles txtHcontrolSecret.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigHcontrolSecret(txtHcontrolSecret.Text)
    End Sub

    Private Sub txtPassword_EditValueChanged(sender As Object, e As EventArgs) Handles txtHcontrolPassword.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigHcontrolPassword(txtHcontrolPassword.Text)
    End Sub

    ''' <summary>
    ''' Accepts a token only if it is a well-formed absolute URI, so a relative path or a bare file
    ''' name is rejected before it reaches TokenEdit1's value.
    ''' </summary>
    Private Sub TokenEdit1_ValidateToken(sender As Object, e As TokenEditValidateTokenEventArgs) Handles TokenEdit1.ValidateToken
        If Not System.Uri.IsWellFormedUriString(e.Description, UriKind.Absolute) Then
            e.IsValid = False
        Else
            e.IsValid = True
        End If

    End Sub

    Private Sub TokenEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles TokenEdit2.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The whole token edit value is passed on as one String.
        _controller.WijzigTapKeyLocks(CType(TokenEdit2.EditValue, String))
    End Sub

    Private Sub TokenEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles TokenEdit1.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigIcal(CType(TokenEdit1.EditValue, String))
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTorType.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigTorType(cmbTorType.SelectedIndex)
    End Sub

    Private Sub cmbWebhoteliers_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbWebhoteliers.SelectedValueChanged
        If varInViewUpdate Then Exit Sub
        If varInViewUpdate Then Exit Sub
        ' A cleared selection becomes an empty code; otherwise the selected Room's Id is stored.
        If cmbWebhoteliers.EditValue Is Nothing Then
            _controller.WijzigWebhoteliersCode("")
        Else
            _controller.WijzigWebhoteliersCode(CType(cmbWebhoteliers.EditValue, Room).Id)
        End If
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigTorPrijzen(ComboBoxEdit1.SelectedIndex)
    End Sub

    Private Sub txtTorToeslag_EditValueChanged(sender As Object, e As EventArgs) Handles txtTorToeslag.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigTorToeslag(txtTorToeslag.EditValue)
    End Sub
    Private Sub GridViewBlokkering_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridViewBlokkering.RowUpdated

        ' CreatedBy is filled in only when it is empty, so the original creator of an edited block
        ' is kept.
        If Not varInViewUpdate AndAlso String.IsNullOrWhiteSpace(CType(e.Row, AccommodatieBlokkering).CreatedBy) Then
            CType(e.Row, AccommodatieBlokkering).CreatedBy = GebruikerBeheerController.CurrentUser.Naam
        End If

    End Sub
    Private Sub txtAtlGebruikersnaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtAtlGebruikersnaam.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAtlUser(txtAtlGebruikersnaam.Text)
    End Sub

    Private Sub txtAtlWachtwoord_EditValueChanged(sender As Object, e As EventArgs) Handles txtAtlWachtwoord.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAtlPass(txtAtlWachtwoord.Text)
    End Sub

    Private Sub txtAtlCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtAtlCode.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        ' A cleared selection is passed on as Nothing, not as an empty string.
        If txtAtlCode.EditValue Is Nothing Then
            _controller.WijzigAtlCode(Nothing)
        Else
            _controller.WijzigAtlCode(CType(txtAtlCode.EditValue, String))
        End If
    End Sub

    Private Sub cmbAtlPrijstype_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAtlPrijstype.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAtlPrijzen(cmbAtlPrijstype.SelectedIndex)
    End Sub

    Private Sub txtAtlToeslag_EditValueChanged(sender As Object, e As EventArgs) Handles txtAtlToeslag.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAtlToeslag(txtAtlToeslag.EditValue)
    End Sub

    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtAtlCommission.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAtlCommission(txtAtlCommission.EditValue)
    End Sub
    Private Sub dtTeltMeeVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles dtTeltMeeVanaf.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Clearing the date passes Nothing, which removes the date instead of setting a default
        ' one.
        If dtTeltMeeVanaf.EditValue Is Nothing Then
            _controller.WijzigExlcudeFromReports(Nothing)
        Else
            _controller.WijzigExlcudeFromReports(CType(dtTeltMeeVanaf.EditValue, Date))
        End If
    End Sub

    Private Sub ChkToeslagAtl_CheckedChanged(sender As Object, e As EventArgs) Handles chkToeslagAtl.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigATLToeslagIsPercentage(chkToeslagAtl.Checked)

    End Sub

    Private Sub ChkToeslagTor_CheckedChanged(sender As Object, e As EventArgs) Handles chkToeslagTor.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigTorToeslagIsPercentage(chkToeslagTor.Checked)
    End Sub

    Private Sub ComboBoxEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtAtlPriceCode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigAtlPriceCode(CType(txtAtlPriceCode.EditValue, String))

    End Sub

    Private Sub ChkIsMaster_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsMaster.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigIsMaster(chkIsMaster.Checked)
    End Sub

    Private Sub BookingComRoomCodeTextEdit_Properties_EditValueChanged(sender As Object, e As EventArgs) Handles BookingComRoomCodeTextEdit.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigBookingComRoomCode(CType(BookingComRoomCodeTextEdit.EditValue, String))
    End Sub
    Private Sub BookingComRateCodeTextEdit_Properties_EditValueChanged(sender As Object, e As EventArgs) Handles BookingComRateCodeTextEdit.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigBookingComRateCode(CType(BookingComRateCodeTextEdit.EditValue, String))
    End Sub
    Private Sub BookingComSyncPricesCheckEdit_Properties_CheckedChanged(sender As Object, e As EventArgs) Handles BookingComSyncPricesCheckEdit.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigBookingComSyncPrices(BookingComSyncPricesCheckEdit.Checked)
    End Sub
    Private Sub BookingComToeslagTextEdit_Properties_EditValueChanged(sender As Object, e As EventArgs) Handles BookingComToeslagTextEdit.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' CType of an empty EditValue (Nothing) to Decimal gives 0, so clearing the field sends a
        ' surcharge of 0.
        _controller.WijzigBookingComToeslag(CType(BookingComToeslagTextEdit.EditValue, Decimal))
    End Sub

    Private Sub CheckEdit1_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkBeschikbaarInEigenarenomgeving.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigBeschikaarInEigenarenOmgeving(chkBeschikbaarInEigenarenomgeving.Checked)
    End Sub

    Private Sub BookingComIsToeslagPercentageCheckEdit_Properties_CheckedChanged(sender As Object, e As EventArgs) Handles BookingComIsToeslagPercentageCheckEdit.CheckedChanged
        If varInViewUpdate Then Exit Sub
        _controller.WijzigBookingComIsToeslagPercentage(BookingComIsToeslagPercentageCheckEdit.Checked)
    End Sub

    Private Sub txtSlagbomen_SelectedItemsChanged(sender As Object, e As EventArgs) Handles txtSlagbomen.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The edit value is passed on as it is, without conversion.
        _controller.WijzigBarrier(txtSlagbomen.EditValue)
    End Sub

End Class
