' Looks up reservations by ID, reservation number or invoice number, and redistributes the
' reservations of one accommodation group over its rooms. FetchByID works inside a unit of work
' supplied by the caller, while the number lookups and the redistribution open and dispose their
' own. ReserveringenHerindelen first frees the nights held by each reservation with at most one
' room line, in an in-memory availability table. It then packs reservations, earliest arrival
' first, into the first room in group order that is free for all their nights. Finally it writes
' the new room IDs in one commit and notifies observers.
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.TorClasses
Imports Garrofen.Shared.Enums
Imports GarrofenTaken
Imports Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference
Imports ServiceStack
Imports ServiceStack.MiniProfiler
Imports Garrofen.Client.Interfaces
Imports Garrofen.Web.Api.ServiceModel.Operations.Shared
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)


    ''' <summary>
    ''' Eager-loads the lines with their extra costs, accommodation, promotion and VAT rate, plus
    ''' payments, travellers, and language and country of both customer and invoice customer.
    ''' Returns Nothing when no reservation has the ID; the unit of work stays owned by the caller.
    ''' </summary>
    Public Shared Function FetchByID(reserveringId As Integer, unitOfWork As IUnitOfWork) As Reservering
        Dim Reservering As Reservering

        Reservering = (From r As Reservering In unitOfWork.Reservering.IncludeOptimizedByPath("InformationalReservationLines").IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1.ExtraKostenLand").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("ReserveringRegel.BtwPercentage").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1") Where r.ID = reserveringId Select r).FirstOrDefault
        Return Reservering


    End Function

    ''' <summary>
    ''' Returns 0 when nothing matches, because FirstOrDefault over an Integer projection yields the
    ''' default value, so callers must read 0 as not found.
    ''' </summary>
    Public Shared Function FetchIDByReserveringNummer(reserveringnummer As Integer) As Integer
        Dim ReserveringID As Integer
        Using unitOfWork As IUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ReserveringID = (From r As Reservering In unitOfWork.Reservering.FindAll Where r.Reserveringnummer = reserveringnummer And r.IsDeleted = Nothing Select r.ID).FirstOrDefault
        End Using
        Return ReserveringID
    End Function
    ''' <summary>
    ''' Same lookup as FetchIDByReserveringNummer but keyed on the invoice number, again giving 0
    ''' when nothing matches.
    ''' </summary>
    Public Shared Function FetchIDByFactuurnummer(factuurnummer As Integer) As Integer
        Dim ReserveringID As Integer
        Using unitOfWork As IUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ReserveringID = (From r As Reservering In unitOfWork.Reservering.FindAll Where r.Factuurnummer = factuurnummer And r.IsDeleted = Nothing Select r.ID).FirstOrDefault
        End Using
        Return ReserveringID
    End Function


    Public Sub ReserveringenHerindelen(vanaf As DateTime, totEnMet As DateTime, groep As Integer)

        Dim accommodatie As List(Of Accommodatie) = AccommodatieLijstController.InstanceGet.GetAccommodatiesWithReservationGroup(groep)

        Dim reserveringlijst As List(Of Reservering) = GetReserveringenInGroup(vanaf, totEnMet, accommodatie.Select(Function(a) a.ID).ToArray)

        'start creating everything that starts in the first days should be correct
        If reserveringlijst.Count = 0 Then Exit Sub
        ' Sorting by arrival makes the packing pass below place earlier reservations first, so
        ' rooms fill from their earliest nights onward.
        reserveringlijst.Sort(Function(a, b) a.Aankomstdatum.CompareTo(b.Aankomstdatum))

        Dim beschikbaarheidslijst As New Dictionary(Of Integer, List(Of Beschikbaarheid))
        For Each a As Accommodatie In accommodatie
            ' Each room's table spans vanaf up to the latest departure among the fetched
            ' reservations, covering every night the loops below look up.
            beschikbaarheidslijst.Add(a.ID, GetBeschikbaarheid(a, vanaf, reserveringlijst.Max(Function(r) r.Vertrekdatum)))
        Next

        Dim huidigedatum As Date

        'first iteration to redistribute the accomodation to fill the rooms to the far left.
        For Each reservering As Reservering In reserveringlijst
            'we cannot change the accommodatie if there are more then 1 accommodatie in a single reservering
            If reservering.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue).Count <= 1 Then

                'start met verschuiven naar centrum
                huidigedatum = reservering.Aankomstdatum.Date
                ' The walk includes the departure day. For arrival on the 3rd and departure on the
                ' 6th, the 3rd to the 5th become Beschikbaar, and the 6th changes only if it was
                ' Bezet, so a turnover day keeps its state otherwise.
                Dim verwijderdag As Date
                verwijderdag = reservering.Vertrekdatum.Date
                For Each rr As ReserveringRegel In reservering.ReserveringRegel
                    If rr.Accommodatie.HasValue Then
                        Do While huidigedatum.Date <= verwijderdag.Date

                            Dim beschikbaarheid As Beschikbaarheid = beschikbaarheidslijst(rr.Accommodatie.Value).Find(Function(b) b.Datum.Date = huidigedatum.Date)

                            ' Removing and re-adding moves the entry to the end of the list, so
                            ' the lists are not in date order and every lookup finds entries by
                            ' date.
                            beschikbaarheidslijst(rr.Accommodatie.Value).Remove(beschikbaarheid)


                            If huidigedatum.Date < verwijderdag.Date OrElse (huidigedatum.Date = verwijderdag.Date AndAlso beschikbaarheid.Beschikbaar = [Shared].Enums.BeschikbaarheidEnum.Bezet) Then
                                beschikbaarheid.Beschikbaar = [Shared].Enums.BeschikbaarheidEnum.Beschikbaar
                            End If

                            beschikbaarheidslijst(rr.Accommodatie.Value).Add(beschikbaarheid)

                            huidigedatum = huidigedatum.AddDays(1)
                        Loop
                    End If
                Next

            End If
        Next

        'moving the reservation to the left

        Dim verschuivenGelukt As Boolean


        Dim reservationaccomodeerdindezellen As New Dictionary(Of Integer, List(Of Reservering))
        Dim verschuifdatum As Date
        Dim vertrekdag As Date

        ' Each pass places at most one reservation and then starts over. The loop ends when the
        ' list is empty or a full pass places nothing.
        Do While reserveringlijst.Count > 0
            For Each reservering As Reservering In reserveringlijst
 
                verschuivenGelukt = False
                For Each a As Accommodatie In accommodatie

                    Dim Beschikbaarheidsdata As List(Of Beschikbaarheid) = beschikbaarheidslijst(a.ID)
                    'kan ik de ruimte aanbieden of ben ik gestopt met verschuiven
                    ' The room is offered when every night of this reservation is free there.
                    If Not Beschikbaarheidsdata.Where(Function(b) b.Datum.Date >= reservering.Aankomstdatum.Date AndAlso b.Datum.Date < reservering.Vertrekdatum.Date AndAlso b.Beschikbaar <> [Shared].Enums.BeschikbaarheidEnum.Beschikbaar).Any Then
                        'te verwijderen datum is gelijk aan vertrekdatum
                        verschuifdatum = reservering.Aankomstdatum.Date
                        vertrekdag = reservering.Vertrekdatum.Date

                        ' Only nights before departure are blocked, matching the check above, so
                        ' another reservation may still arrive on this departure day.
                        Do While verschuifdatum.Date < vertrekdag.Date
                            Dim beschikbaarheid As Beschikbaarheid = beschikbaarheidslijst(a.ID).Find(Function(b) b.Datum.Date = verschuifdatum.Date)
                            beschikbaarheidslijst(a.ID).Remove(beschikbaarheid)
                            beschikbaarheid.Beschikbaar = [Shared].Enums.BeschikbaarheidEnum.NietBeschikbaar
                            beschikbaarheidslijst(a.ID).Add(beschikbaarheid)

                            verschuifdatum = verschuifdatum.AddDays(1)
                        Loop
                        If Not reservationaccomodeerdindezellen.ContainsKey(a.ID) Then reservationaccomodeerdindezellen.Add(CInt(a.ID), New List(Of Reservering))
                        reservationaccomodeerdindezellen(a.ID).Add(reservering)
                        reserveringlijst.Remove(reservering)
                        verschuivenGelukt = True
                        ' Continue Do leaves both For Each loops and restarts the pass, which is
                        ' required because the reservation was just removed from the list being
                        ' enumerated.
                        Continue Do
                    End If
                Next
            Next
            If verschuivenGelukt = False Then Exit Do

        Loop

        ' The flag is True only if the last pass placed a reservation, meaning the list emptied;
        ' if any reservation fit in no room, nothing is written.
        If verschuivenGelukt Then
            Using unitOfWork As IUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                'key is the roomid and the reservation list is the reservations we changed
                For Each kvp As KeyValuePair(Of Integer, List(Of Reservering)) In reservationaccomodeerdindezellen
                    For Each res As Reservering In kvp.Value
                        ' Reloads the reservation with its lines in this unit of work so the room
                        ' change is tracked and saved here.
                        Dim nieuwereservering As Reservering = unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel").FirstOrDefault(Function(re) re.ID = res.ID)
                        'now change the room at to the correct one
                        'again, if the number of reservation line is more then 1 we cannot change all accommodaties on all reservationlines
                        If res.ReserveringRegel.Where(Function(rr) rr.Accommodatie.HasValue).Count <= 1 Then
                            ' Reservations with several room lines still took nights in the table
                            ' but keep their rooms; a single room line is moved to the room in the
                            ' key.
                            For Each rr As ReserveringRegel In nieuwereservering.ReserveringRegel
                                If rr.Accommodatie.HasValue Then rr.Accommodatie = kvp.Key
                            Next
                            unitOfWork.Reservering.Update(nieuwereservering)
                        End If


                    Next
                Next

                ' One commit saves all moves together.
                unitOfWork.Commit()
            End Using

        End If

        ' Reached on every path except the early exit for an empty list, so observers refresh even
        ' when nothing was saved.
        InstanceGet.Notify()

    End Sub
End Class
End Namespace
