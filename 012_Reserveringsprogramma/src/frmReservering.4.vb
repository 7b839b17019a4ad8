' Partial form class for editing a single reservation, with all data work going through
' varController. The Read, Create and CreateOrder methods load or build the reservation, and each
' of them resets the varOriginal snapshot and the user-added payment marker. FillAfdrukButtons
' fills the print and send popup menus from the stored layouts, choosing them by reservation
' status and by user permission, and adds an Airbnb cancel item when the Airbnb module applies.
' The Create overload that takes dates switches off notification and recalculation while it
' builds, then switches them back on, recalculates and notifies observers once. Clicking save
' disables closing and saving before Opslaan runs.
Imports System.ComponentModel
Imports Garrofen.Data.Models
Imports System.Windows.Forms
Imports Garrofen.Data
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports Garrofen.Dto.Resources
Imports Garrofen.Business
Imports Garrofen.Gateways.Interfaces
Imports DevExpress.XtraBars

Partial Public Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of Reservering, ViewUpdateArgs)

    ''' <summary>
    ''' Returns varId, which in this code is only set by Read, so it holds the last id loaded.
    ''' </summary>
    ReadOnly Property Id() As Long
        Get
            Return varId
        End Get
    End Property

    ''' <summary>
    ''' Fetches every layout once and splits the list by LayoutType. The reservation and invoice
    ''' buttons use the "immediate" layout variants when the status is DTB_Pending or DTB_Deleted.
    ''' Each document button whose permission checks pass enables the shared print, preview, e-mail,
    ''' save-on-send and quick-print actions. A button that fails its checks is hidden, and the
    ''' shared actions are never disabled here.
    ''' </summary>
    Private Sub FillAfdrukButtons()
        'vul popup menu van afdrukbuttons
        Dim layouts = ReserveringLayoutLijstController.InstanceGet().FetchAll()
        ' These queries are deferred and run over the already fetched list when FillSubMenu
        ' enumerates them, so there is no extra fetch per type.
        Dim layouts1 = From layout In layouts Where layout.LayoutType = LayoutType.Reservering
        Dim layouts2 = From layout In layouts Where layout.LayoutType = LayoutType.InmediateReservation
        Dim layouts3 = From layout In layouts Where layout.LayoutType = LayoutType.Bevestiging
        Dim layouts5 = From layout In layouts Where layout.LayoutType = LayoutType.Factuur
        Dim layouts6 = From layout In layouts Where layout.LayoutType = LayoutType.InmediateInvoice
        Dim layouts7 = From layout In layouts Where layout.LayoutType = LayoutType.Annulering

        ' Example: for a reservation with status DTB_Pending, the reservation button gets the
        ' InmediateReservation layouts instead of the Reservering layouts.
        If varController.GetObservableObject().Status = ReserveringStatus.DTB_Pending OrElse varController.GetObservableObject().Status = ReserveringStatus.DTB_Deleted Then
            FillSubMenu(btnReservering, layouts2, False)
        Else
            FillSubMenu(btnReservering, layouts1, False)
        End If

        FillSubMenu(btnBevestiging, layouts3, False)

        If varController.GetObservableObject().Status = ReserveringStatus.DTB_Pending OrElse varController.GetObservableObject().Status = ReserveringStatus.DTB_Deleted Then
            FillSubMenu(btnFactuur, layouts6, False)
        Else
            FillSubMenu(btnFactuur, layouts5, False)
        End If

        ' The Airbnb accept button starts hidden. It is shown only when the AirBNB module is
        ' licensed, the reservation has been saved (ID > 0) and the controller reports an Airbnb
        ' reservation.
        btnAirbnbAccept.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        If LicentiecodeController.IsModuleActive(GarrofenModule.AirBNB) AndAlso varController.Reservering.ID > 0 AndAlso varController.IsAirbnbReservation() Then
            btnAirbnbAccept.Visibility = DevExpress.XtraBars.BarItemVisibility.Always

            FillSubMenu(btnAnnulering, layouts7, True)

            'Die klette aan onderstaande popupmenu
            Dim MyNewBarButton As New DevExpress.XtraBars.BarButtonItem With {.Caption = "Cancel in Airbnb"}
            MyNewBarButton.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            MyNewBarButton.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Default

            Dim button As DevExpress.XtraBars.BarButtonItem = MyNewBarButton
            Me.btnAnnulering.Manager.Items.Add(button)
            ' Assumes the drop-down control is a PopupMenu; any other type makes CType throw
            ' InvalidCastException.
            CType(Me.btnAnnulering.DropDownControl, DevExpress.XtraBars.PopupMenu).ItemLinks.Add(button)
            AddHandler button.ItemClick, AddressOf CancelInAirbnb
        Else


            FillSubMenu(btnAnnulering, layouts7, False)
        End If


        ' The older and the V2 permission check must both pass; if either fails, the reservation
        ' print button is hidden.
        If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Reservering") OrElse Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Option") Then
            btnReservering.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            btnAfdrukken.Enabled = True
            btnAfdrukvoorbeeld.Enabled = True
            btnEmailen.Enabled = True
            btnOpslaanBijVerzenden.Enabled = True
            btnSnelAfdrukken.Enabled = True

            btnReservering.Enabled = True
        End If

        ' Besides the permissions, a confirmation is hidden for the DTB_Deleted, DTB_Pending,
        ' Optie and Aanvraag statuses, so only the remaining statuses can print one.
        If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Bevestiging") OrElse Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Confirmation") OrElse varController.Reservering.Status = ReserveringStatus.DTB_Deleted OrElse varController.Reservering.Status = ReserveringStatus.DTB_Pending OrElse varController.Reservering.Status = ReserveringStatus.Optie OrElse varController.Reservering.Status = ReserveringStatus.Aanvraag Then
            btnBevestiging.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            btnAfdrukken.Enabled = True
            btnAfdrukvoorbeeld.Enabled = True
            btnEmailen.Enabled = True
            btnOpslaanBijVerzenden.Enabled = True
            btnSnelAfdrukken.Enabled = True

            btnBevestiging.Enabled = True
        End If

        If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Factuur") OrElse Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Invoice") Then
            btnFactuur.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            btnAfdrukken.Enabled = True
            btnAfdrukvoorbeeld.Enabled = True
            btnEmailen.Enabled = True
            btnOpslaanBijVerzenden.Enabled = True
            btnSnelAfdrukken.Enabled = True

            btnFactuur.Enabled = True
        End If

        ' Unlike the three checks above, this one is written positively, and its hide branch is
        ' the Else.
        If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Annulering") AndAlso GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Cancellation") Then
            btnAfdrukken.Enabled = True
            btnAfdrukvoorbeeld.Enabled = True
            btnEmailen.Enabled = True
            btnOpslaanBijVerzenden.Enabled = True
            btnSnelAfdrukken.Enabled = True

            ' Cancellation needs a saved reservation that is neither a cancelled invoice nor a
            ' request. The next check also requires an invoice number. Example: ID 12, status
            ' Optie and no Factuurnummer ends up disabled.
            btnAnnulering.Enabled = varController.Reservering.ID <> 0 AndAlso varController.Reservering.Status <> ReserveringStatus.GeannuleerdeFactuur AndAlso varController.Reservering.Status <> ReserveringStatus.Aanvraag

            If Not varController.Reservering.Factuurnummer.HasValue Then 'duidt op ongeldig reserveringsnummer
                btnAnnulering.Enabled = False
            End If
        Else
            btnAnnulering.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
    End Sub

    ''' <summary>
    ''' Loads the reservation through the controller and marks a CP_Nieuw or DTB_Nieuw status as
    ''' downloaded. It then loads the attachments for the same id, takes a JSON snapshot of the
    ''' loaded state and clears the user-added payment. baseController is an optional parent editor
    ''' and may be Nothing.
    ''' </summary>
    Public Sub Read(ByVal id As Integer, Optional ByVal baseController As ReserveringBeheerController = Nothing)
        _baseController = baseController  'kijk of een mother reserveringEditor is meegegeven)
        Dim status As ReserveringStatus = varController.Read(id)
        If status = ReserveringStatus.CP_Nieuw OrElse status = ReserveringStatus.DTB_Nieuw Then 'toevoeging dat cp mee moet worden genomen bij lezen nieuwe status (na ophalen uit DTB)
            DownloadedReservation = True
        End If
        varId = id
        varControl.BijlagenControl1.Read(BusinessType.Reservering, id)
        ' The snapshot is taken after varController.Read, so it reflects the reservation exactly
        ' as loaded.
        varOriginal = StringUtils.ToJsonString(varController.Reservering)
        _UserAddedBetaling = String.Empty
    End Sub

    Public Sub Read(reservering As Reservering)
        ' Only the ID of the passed object is used; the reservation is reloaded, and any unsaved
        ' values on the argument are ignored.
        Read(reservering.ID, Nothing)
    End Sub

    Public Sub SetReservering(reservering As Reservering)
        ' Unlike Read, this changes neither varId nor the varOriginal snapshot.
        varController.SetReservering(reservering)
        _UserAddedBetaling = String.Empty
    End Sub

    ReadOnly Property Reservering() As Reservering
        Get
            Return varController.Reservering
        End Get
    End Property

    Public Sub CreateOrderReservering(id As Integer, lines As List(Of ReserveringRegel))
        varOriginal = ""
        Try
            ' A wait form is shown while the order is built and updated, and the Finally block
            ' closes it even when an exception occurs. Errors are shown as a message and the form
            ' stays open.
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
            varController.CreateOrderReservering(id, lines)
            varController.Update(UpdateCheckAction.None, False, True, False)
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijMakenOrder, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            SplashScreenManager.CloseForm(False)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the overload with lines, this shows no wait form and does not call Update.
    ''' </summary>
    Public Sub CreateOrderReservering(id As Integer)
        varOriginal = ""
        Try
            varController.CreateOrderReservering(id)
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijMakenOrder, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Sub CreateOrderAccommodatie(accommodatieId As Integer)
        varOriginal = ""
        _UserAddedBetaling = ""
        Try
            varController.CreateOrderAccommodatie(accommodatieId)
        Catch ex As Exception
            ' On failure this shows a fixed message instead of the exception text and closes the
            ' whole form.
            XtraMessageBox.Show(Me, ResourceStrings.ErrorWhenCreatingOrderAccoNull, ResourceStrings.ErrorWhenCreatingBooking, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try
    End Sub

    Public Sub Create()
        varOriginal = ""
        _UserAddedBetaling = ""

        ' If the controller already holds a reservation with a source accommodation, creation is
        ' delegated to the order path. Otherwise an empty reservation is created with one
        ' accommodation line. Both paths then offer rate plan selection and focus the customer
        ' field.
        If varController.Reservering IsNot Nothing AndAlso varController.Reservering.BronAccommodatieID.HasValue Then
            CreateOrderAccommodatie(varController.Reservering.BronAccommodatieID.Value)
        Else
            varController.Create()
            varController.AddReserveringRegel(RegelSoort.Accommodatie)
        End If

        varControl.ShowChooseRateplanIfNeeded(True, False)
        varControl.cmbKlant.Focus()
    End Sub

    Public Sub Create(accomodatieId As Integer)
        varOriginal = ""
        _UserAddedBetaling = ""
        varController.Create()

        ' An accommodation id of 0 skips adding a line, but the id is still looked up below.
        If accomodatieId <> 0 Then
            varController.AddAccommodatie(accomodatieId, True, Nothing, Nothing, False)
        End If

        varController.BepaalVertrekDatumVolgensEersteAccommodatie()

        Dim accommodatie = AccommodatieLijstController.InstanceGet().GetById(accomodatieId, Nothing)
        ' When the accommodation has no minimum number of persons, 2 adults is used.
        varController.WijzigAantalVolwassen(accommodatie.MinAantalPersonen.GetValueOrDefault(2), False)

        varControl.ShowChooseRateplanIfNeeded(True, False)


        varControl.cmbKlant.Focus()
    End Sub

    Public Sub Create(accomodatieId As Integer, aankomstDatum As Date, vertrekDatum As Date, isObject As Boolean, Optional rateplanId As Integer? = Nothing)
        varOriginal = ""
        Try
            Try
                ' The flags suppress notification and recalculation while the line and dates are
                ' set, so intermediate changes don't trigger updates. They are switched back on
                ' before the rate plan, the adult count and Herberekenen, so those are calculated
                ' normally.
                varControl.DisableNotify = True
                varController.DisableNotify = True
                varController.DisableBereken = True
                varController.Create()

                Dim r As Integer
                ' For an object, the line is added as Object, switched to ReserveringOnderdeel,
                ' and its cost period is set to the given arrival and departure dates.
                If isObject = False Then
                    r = varController.AddAccommodatie(accomodatieId, True, Nothing, Nothing, False)
                Else
                    r = varController.AddReserveringRegel(RegelSoort.Object)
                    varController.WijzigRegelSoort(r, RegelSoort.ReserveringOnderdeel)
                    varController.WijzigObject(r, accomodatieId)
                    varController.WijzigKostenVanaf(r, aankomstDatum)
                    varController.WijzigKostenTotEnMet(r, vertrekDatum)
                End If

                varController.WijzigAankomstDatum(aankomstDatum)
                varControl.DisableNotify = False
                ' Example: an accommodation with arrival and departure on the same day (or
                ' departure earlier) gets its departure from the first accommodation. Objects
                ' always keep the given departure date.
                If isObject = False AndAlso aankomstDatum.Date >= vertrekDatum.Date Then

                    varController.BepaalVertrekDatumVolgensEersteAccommodatie()
                Else
                    varController.WijzigVertrekDatum(vertrekDatum)
                End If

                varController.DisableBereken = False
                varController.DisableNotify = False

                ' The rate plan applies only to an accommodation line, using the index r returned
                ' by AddAccommodatie.
                If rateplanId.HasValue AndAlso isObject = False Then
                    varController.WijzigRateplan(r, rateplanId)
                End If

                Dim accommodatie = AccommodatieLijstController.InstanceGet().GetById(accomodatieId, Nothing)
                varController.WijzigAantalVolwassen(accommodatie.MinAantalPersonen.GetValueOrDefault(2), False)

                varController.Herberekenen()

                varControl.ShowChooseRateplanIfNeeded(True, False)

                varControl.cmbKlant.Focus()

                varControl.DisableNotify = False
                varController.DisableBereken = False
                varController.DisableNotify = False
                ' After the flags are restored, one Update notification tells observers about the
                ' fully built reservation.
                varController.Notify(varController.Reservering, New ViewUpdateArgs(True, CrudActie.Update, "", ""))
            Catch
                ' Restores all three flags so that a failure part-way does not leave notification
                ' or recalculation switched off.
                varControl.DisableNotify = False
                varController.DisableBereken = False
                varController.DisableNotify = False
            End Try
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijHetAanmakenVanDeResservering, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub EnableDisableOpslaanButtons(enabled As Boolean)
        ' Saving needs the enabled argument plus either the _Reservations_Limited or the
        ' _Reservations_NewEdit permission. btnCatControl is always set to the opposite of
        ' enabled.
        btnOpslaan.Enabled = enabled AndAlso (GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit"))
        btnOpslaanSluiten.Enabled = enabled AndAlso (GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited") OrElse GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit"))
        btnCatControl.Enabled = Not enabled
    End Sub

    Private Sub btn_OpslaanClick() Handles btnOpslaan.ItemClick
        ' Close and both save buttons are disabled before Opslaan, so they can't be used again
        ' while the save runs; they are not re-enabled here.
        btnSluiten.Enabled = False
        EnableDisableOpslaanButtons(False)
        Opslaan()
    End Sub

End Class
