' Reconciles an edited reservation with its stored copy, loads it into the controller and builds
' warning text shown before saving. AttachAndSet reads the stored reservation with its child
' collections and removes stored children the edited object no longer holds. It then attaches the
' edited children and the reservation with their foreign keys set, copies a fixed set of stored
' fields over the edit, and hands off to SetReservering. SetReservering puts the reservation in
' the shared varReservering field, adjusts status and blocking, and notifies observers. The other
' methods all read varReservering, so they depend on a reservation having been set.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Shared.Model
Imports Garrofen.Data.Interfaces

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable

    ''' <summary>
    ''' A reservation with ID 0 skips all reconciliation and goes straight to SetReservering, so
    ''' nothing is removed or attached for it.
    ''' </summary>
    Public Sub AttachAndSet(reserveringToSet As Reservering) Implements IReserveringBeheerController.AttachAndSet
        If reserveringToSet.ID <> 0 Then
            ' Single throws when no stored reservation has this ID, so an edited object with a
            ' nonzero ID must exist in storage. The stored copy is read without tracking and
            ' serves only as the reference for comparison and for the copied fields.
            Dim res = _UnitOfWork.Reservering _
                .FindAll() _
                .Include(Function(r) r.ReserveringRegel) _
                .Include(Function(r) r.ReserveringReiziger) _
                .Include(Function(r) r.Betaling) _
                .Include(Function(r) r.UsedPricePart) _
                .Include(Function(r) r.InformationalReservationLines) _
                .AsNoTracking _
                .Single(Function(r) r.ID = reserveringToSet.ID)

            For j = res.ReserveringRegel.Count - 1 To 0 Step -1
                Dim korting As ReserveringRegel = res.ReserveringRegel(j)
                Dim nieuweKorting = reserveringToSet.ReserveringRegel _
                    .FirstOrDefault(Function(r) r.ID = korting.ID)

                If nieuweKorting Is Nothing Then
                    _UnitOfWork.ReserveringRegel.Remove(korting)
                Else
                    ' Stored actions whose ID no longer appears in the edited line are removed.
                    ' New actions are left to the attach loop below.
                    For k = korting.Acties.Count - 1 To 0 Step -1
                        Dim actie As ReserveringRegelActie = korting.Acties(k)
                        If Not nieuweKorting.Acties.Any(Function(a) a.ID = actie.ID) Then
                            _UnitOfWork.ReserveringRegelActie.Remove(actie)
                        End If
                    Next
                End If
            Next

            ' Travelers, payments, used price parts and informational lines follow the same rule:
            ' stored items whose ID is missing from the edit are removed.
            For j = res.ReserveringReiziger.Count - 1 To 0 Step -1
                Dim reiziger As ReserveringReiziger = res.ReserveringReiziger(j)
                If Not reserveringToSet.ReserveringReiziger.Any(Function(a) a.ID = reiziger.ID) Then
                    _UnitOfWork.ReserveringReiziger.Remove(reiziger)
                End If
            Next
            For j = res.Betaling.Count - 1 To 0 Step -1
                Dim bet As Betaling = res.Betaling(j)
                If Not reserveringToSet.Betaling.Any(Function(a) a.ID = bet.ID) Then
                    _UnitOfWork.Betaling.Remove(bet)
                End If
            Next


            For j = res.UsedPricePart.Count - 1 To 0 Step -1
                Dim bet As UsedPricePart = res.UsedPricePart(j)
                If Not reserveringToSet.UsedPricePart.Any(Function(a) a.ID = bet.ID) Then
                    _UnitOfWork.UsedPricePart.Remove(bet)
                End If
            Next

            For j = res.InformationalReservationLines.Count - 1 To 0 Step -1
                Dim bet As InformationalReservationLine = res.InformationalReservationLines(j)
                If Not reserveringToSet.InformationalReservationLines.Any(Function(a) a.ID = bet.ID) Then
                    _UnitOfWork.InformationalReservationLines.Remove(bet)
                End If
            Next

            ' Each edited line gets its reservation key set before it is handed to the unit of
            ' work, so lines created in the edit point at this reservation. Its actions are
            ' attached after the line.
            For Each line As ReserveringRegel In reserveringToSet.ReserveringRegel
                line.Reservering = reserveringToSet.ID
                _UnitOfWork.ReserveringRegel.Attach(line)
                For Each iAction As ReserveringRegelActie In line.Acties
                    _UnitOfWork.ReserveringRegelActie.Attach(iAction)
                Next

            Next
            For Each traveler As ReserveringReiziger In reserveringToSet.ReserveringReiziger
                traveler.Reservering = reserveringToSet.ID
                _UnitOfWork.ReserveringReiziger.Attach(traveler)
            Next
            For Each bet As Betaling In reserveringToSet.Betaling
                bet.BetalingVanReservering = reserveringToSet.ID
                _UnitOfWork.Betaling.Attach(bet)
            Next

            For Each bet As UsedPricePart In reserveringToSet.UsedPricePart
                bet.ReserveringID = reserveringToSet.ID
                _UnitOfWork.UsedPricePart.Attach(bet)
            Next
            For Each bet As InformationalReservationLine In reserveringToSet.InformationalReservationLines
                bet.Reservering = reserveringToSet.ID
                _UnitOfWork.InformationalReservationLines.Attach(bet)
            Next
            ' These fields are always taken from the stored row and overwrite whatever the edited
            ' object carries. An edit passed through here can therefore never change them. A new
            ' field that must survive editing needs a line of its own here.
            reserveringToSet.JournaalpostId = res.JournaalpostId
            reserveringToSet.KeyplanId = res.KeyplanId
            reserveringToSet.HcontrolPin = res.HcontrolPin
            reserveringToSet.HcontrolUpdate = res.HcontrolUpdate
            reserveringToSet.ApprovedByOwnerAt = res.ApprovedByOwnerAt
            reserveringToSet.DeclinedByOwnerAt = res.DeclinedByOwnerAt
            reserveringToSet.OptieVervaldatum = res.OptieVervaldatum
            reserveringToSet.LockPaydates = res.LockPaydates
            reserveringToSet.VeltetroGuid = res.VeltetroGuid
            reserveringToSet.VeltetroMeldescheinnummer = res.VeltetroMeldescheinnummer
            reserveringToSet.ReserveringNummerId = res.ReserveringNummerId
            reserveringToSet.FactuurNummerId = res.FactuurNummerId
            reserveringToSet.CashRegisterSplitTicketsPerTraveler = res.CashRegisterSplitTicketsPerTraveler
            reserveringToSet.CashRegisterTicketsToNewInvoice = res.CashRegisterTicketsToNewInvoice
            reserveringToSet.ExcludedTasks = res.ExcludedTasks
            reserveringToSet.ExternalBookkeepingId = res.ExternalBookkeepingId
            reserveringToSet.CatCodes = res.CatCodes
            reserveringToSet.ExternID = res.ExternID
            reserveringToSet.ParkID = res.ParkID
            reserveringToSet.ExpectedCheckinTijd = res.ExpectedCheckinTijd
            reserveringToSet.ExpectedCheckoutTijd = res.ExpectedCheckoutTijd
            reserveringToSet.CreditCardBalance = res.CreditCardBalance
            reserveringToSet.CreditCardIsBusinessToBusiness = res.CreditCardIsBusinessToBusiness
            reserveringToSet.CreditCard3DSecureUrl = res.CreditCard3DSecureUrl
            reserveringToSet.CreditCardAuthorizationKey = res.CreditCardAuthorizationKey
            reserveringToSet.CreditCardAuthorizedAmountLeft = res.CreditCardAuthorizedAmountLeft
            reserveringToSet.CreditCardName = res.CreditCardName
            reserveringToSet.CustomTag = res.CustomTag

            ' The reservation itself is attached only after all its children have been removed or
            ' attached.
            _UnitOfWork.Reservering.Attach(reserveringToSet)
        End If
        ' Runs for both new and existing reservations.
        SetReservering(reserveringToSet)
    End Sub

    ''' <summary>
    ''' Returns the status the reservation had on entry, before any switch to Gedownload. A Nothing
    ''' reservation returns the enum's default value.
    ''' </summary>
    Public Function SetReservering(reservering As Reservering) As ReserveringStatus Implements IReserveringBeheerController.SetReservering
        ' Assigned before the null check, so passing Nothing clears the current reservation.
        varReservering = reservering
        If reservering Is Nothing Then Return Nothing

        If (reservering.Status = ReserveringStatus.PreReservation OrElse
                                 reservering.Status = ReserveringStatus.GeboektGevraagdeOptie OrElse
                                 reservering.Status = ReserveringStatus.WachtlijstUitzondering OrElse
                                 reservering.Status = ReserveringStatus.WijzigingGeweigerd) Then
            ' This only ever sets the flag to True. A later reservation with another status does
            ' not reset it here.
            _isExtraOrder = True
        End If
        ' True when the reservation already has more travelers than its person count. Example: 3
        ' persons and 4 travelers gives True.
        _skipReizigerCheckIfItWasAlreadyWrong = varReservering.AantalPersonen < varReservering.ReserveringReiziger.Count
        Dim returner As ReserveringStatus = varReservering.Status
        'Als update dan wordt de oude status weer teruggezet.

        If Me.CanChangeDownloadStatus Then
            ' Only when the download status may change: these statuses first get their extra cost
            ' lines matched and then become Gedownload. The returned value still holds the old
            ' status.
            If varReservering.Status = ReserveringStatus.Overgeschreven OrElse
               varReservering.Status = ReserveringStatus.PreReservationMatching OrElse
               varReservering.Status = ReserveringStatus.Giftbox_gekocht Then
                MatchExtraKostenRegels()
                varReservering.Status = ReserveringStatus.Gedownload
            End If
        End If

        ' Reservations in these statuses that depart today or later have their blocking updated.
        ' Any exception from that update is swallowed, so loading still completes.
        If varReservering.Status = ReserveringStatus.Gereserveerd OrElse
               varReservering.Status = ReserveringStatus.Geoptioneerd OrElse
           reservering.Status = ReserveringStatus.GeboektGevraagdeOptie OrElse
           reservering.Status = ReserveringStatus.WachtlijstUitzondering OrElse
           reservering.Status = ReserveringStatus.WijzigingGeweigerd Then

            If varReservering.Vertrekdatum.Date >= Now.Date Then
                Try
                    WijzigBlokkering(Nothing, False)
                Catch ex As Exception
                    ' Do nothing? 
                End Try
            End If
        End If
        ' A split whose source reservation was settled in a final settlement is blocked. A
        ' reservation with no source is blocked if it was itself processed in one.
        If varReservering.BronReserveringID IsNot Nothing Then
            If _UnitOfWork.Reservering.FindWhere(Function(r) r.ID = varReservering.BronReserveringID.Value AndAlso
                                               r.VerrekendInEindafrekening IsNot Nothing).Any() Then
                'Als het een splitsing is
                varReservering.Geblokkeerd = True
            End If
        ElseIf varReservering.VerwerktInEindafrekening IsNot Nothing Then
            varReservering.Geblokkeerd = True ' Deze mag niet meer bewerkt worden.
        End If
        ' Rate plans and any needed line are prepared only after status and blocking are final,
        ' and observers then receive a Read update.
        FillPossibleRateplans()
        AddRegelIfNeeded()
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.Read, "SetReservering()", reservering))
        Return returner
    End Function

    ''' <summary>
    ''' Nothing changes for a blocked reservation. Travelers are rebuilt when there are none, when
    ''' their count differs from AantalPersonen, or when any traveler lacks an accommodation.
    ''' Example: 4 persons with 3 travelers triggers a rebuild.
    ''' </summary>
    Public Sub UpdateReizigers(Optional updateKostenRegels As Boolean = True) Implements IReserveringBeheerController.UpdateReizigers
        'Als de accommodatie van een reiziger weggehaald is, halen we de reizigers sowieso weg, ook als updateKostenRegels niet thrueis
        If varReservering.Geblokkeerd Then Exit Sub
        If Not (varReservering.ReserveringReiziger.Any() _
                   AndAlso varReservering.ReserveringReiziger.Count = varReservering.AantalPersonen) _
                   OrElse varReservering.ReserveringReiziger.Any(Function(r) r.Accommodatie Is Nothing) Then
            ' When no line is without an accommodation, the traveler list is replaced by an empty
            ' one. The method then exits, so cost lines are not updated on this path.
            If Not varReservering.ReserveringRegel.Where(Function(x) x.Accommodatie Is Nothing).ToList().Any() Then
                SetReizigers(New List(Of ReserveringReiziger), False)
                Exit Sub
            End If
            ' Otherwise travelers are assigned per accommodation automatically and flattened into
            ' one list.
            Dim reizigersWithAccos = AutoAssignTravelers()
            Dim Reizigers = reizigersWithAccos.SelectMany(Function(x) x.Travelers).ToList
            SetReizigers(Reizigers, False)
        End If

        ' Reached whether or not travelers were rebuilt, unless the early exit above was taken.
        If updateKostenRegels Then
            WerkAutoKostenRegelsBij(False)
        End If
    End Sub

    ''' <summary>
    ''' Returns the message for the first line whose accommodation does not allow the departure
    ''' date, ending in a line break. At most one message is returned. The result is empty when all
    ''' lines pass or none has an accommodation.
    ''' </summary>
    Public Function VertrekDatumMogelijk() As String Implements IReserveringBeheerController.VertrekDatumMogelijk
        For Each Regel As ReserveringRegel In varReservering.ReserveringRegel
            If Regel.Accommodatie IsNot Nothing Then
                If Not GetAccommodationById(Regel.Accommodatie.Value, Regel.RegelSoort = RegelSoort.Accommodatie).MagReserverenOpMetVertrekDatum(varReservering.Vertrekdatum) Then

                    Return String.Format(My.Resources.ControllerStrings.ErMagVoor1VanDeAccommodatiesGeenReserverin, varReservering.Vertrekdatum) & vbCrLf
                End If
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns an empty string when there is no customer, when KlantType is false, or when no
    ''' own-use day allowance is set. Otherwise canSpend starts with this stay's nights and adds the
    ''' nights of each listed reservation in one of the chosen statuses that has a line on an
    ''' accommodation this customer owns.
    ''' </summary>
    Public Function EigenaarMagBoeken() As String Implements IReserveringBeheerController.EigenaarMagBoeken
        If varReservering.KlantID = 0 Then Return ""
        Dim varKlant As Klant = _customerController.FetchByID(varReservering.KlantID)
        If varKlant.KlantType Then
            If varKlant.AantalDagenEigengebruik IsNot Nothing Then
                Dim reservations = _ReservationController.ReservationsForCustomer(varReservering.KlantID)
                Dim InterestingTypes() As Integer = {0, 1, 2, 16}
                Dim EigenaarReserveringen As List(Of Reservering) = reservations.Where(Function(x) InterestingTypes.Contains(x.Status)).ToList()

                Dim canSpend As Long = DateDiff(DateInterval.Day, varReservering.Aankomstdatum, varReservering.Vertrekdatum)
                For Each reservation As Reservering In EigenaarReserveringen
                    Dim greenlight As Boolean = False
                    ' The search stops at the first owned accommodation, so each reservation adds
                    ' its nights once.
                    For Each oRegel As ReserveringRegel In reservation.ReserveringRegel
                        If oRegel.Accommodatie IsNot Nothing Then
                            If GetAccommodationById(oRegel.Accommodatie.Value, oRegel.RegelSoort = RegelSoort.Accommodatie).Eigenaar = varReservering.KlantID Then
                                greenlight = True
                                Exit For
                            End If
                        End If
                    Next
                    If greenlight Then
                        canSpend += DateDiff(DateInterval.Day, reservation.Aankomstdatum, reservation.Vertrekdatum)
                    End If
                Next


                Dim returner As String = ""

                ' Only a total above the allowance warns. Example: allowance 14, this stay 5
                ' nights, earlier stays 10 gives 15, which produces the message. A total of
                ' exactly 14 passes.
                If varKlant.AantalDagenEigengebruik < canSpend Then
                    returner = String.Format(My.Resources.ControllerStrings.MetDezeReserveringOverschrijdtDeEigenaarHe, varKlant.AantalDagenEigengebruik, canSpend, vbCrLf) & vbCrLf
                End If

                Return returner
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Checks run only for unsaved reservations, with ID 0. Each check contributes its own
    ''' line-terminated message or nothing, and saved reservations get an empty string.
    ''' </summary>
    Public Function MeldingenVooropslaan() As String Implements IReserveringBeheerController.MeldingenVooropslaan
        If varReservering.ID = 0 Then
            Return AankomstDatumMogelijk() & VertrekDatumMogelijk() & EigenaarMagBoeken() &
                                MinimumNachtenOverschreden() & AantalPersonenMogelijk()
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Compares the nights between the arrival and departure dates with each accommodation's
    ''' minimum for the arrival date. The first shortfall returns the message. Example: 2 nights
    ''' against a minimum of 3 warns.
    ''' </summary>
    Private Function MinimumNachtenOverschreden() As String
        For Each Regel As ReserveringRegel In varReservering.ReserveringRegel
            If Regel.Accommodatie IsNot Nothing Then
                If DateDiff(DateInterval.Day, varReservering.Aankomstdatum.Date, varReservering.Vertrekdatum.Date) _
                    < GetAccommodationById(Regel.Accommodatie.Value, Regel.RegelSoort = RegelSoort.Accommodatie).MinimumAantalNachten(varReservering.Aankomstdatum.Date) Then

                    Return My.Resources.ControllerStrings.HetAantalNachtenVanDezeReserveringOverschr & vbCrLf
                End If
            End If
        Next
        Return String.Empty
    End Function


End Class
End Namespace
