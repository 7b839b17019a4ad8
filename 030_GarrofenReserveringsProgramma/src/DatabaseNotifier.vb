' Collects, per business type, the records a caller should treat as changed and returns them in a
' dictionary keyed by BusinessType. Shared UTC timestamps act as per-type cutoffs: reservations
' are filtered directly by modification date, while each other type is loaded in full and swapped
' for its GetNietIngedeeld result when nothing in it is newer than its cutoff. Reservation logs
' are scanned for recent Insert entries, and the users behind them are fetched by account code and
' appended to the user list. A final pass walks reservation IDs linked to arrangements and
' accommodations and loads any reservation the first pass missed into the same list already placed
' in the dictionary.
Imports System.Data.SqlClient
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Shared

Partial Public Class DatabaseNotifier
    ''' <summary>
    ''' Per-type cutoffs; each starts at the moment the class is first initialised, so on the first
    ''' call only rows modified after that moment count as newer.
    ''' </summary>
    Private Shared varLastWijzigingArrangement As Date = Date.UtcNow()
    Private Shared varLastWijzigingPrijs As Date = Date.UtcNow()
    Private Shared varLastWijzigingKlanten As Date = Date.UtcNow()
    Private Shared varLastWijzigingAccommodatie As Date = Date.UtcNow()
    Private Shared varLastWijzigingExtraKosten As Date = Date.UtcNow()
    Private Shared varLastWijzigingInstelling As Date = Date.UtcNow()
    Private Shared varLastWijzigingActie As Date = Date.UtcNow()
    Private Shared varLastWijzigingReservering As Date = Date.UtcNow()
    Private Shared varLastWijzigingGebruiker As Date = Date.UtcNow()
    Private Shared varLastWijzigingVakantie As Date = Date.UtcNow()
    Private Shared varLastWijzigingTouroperator As Date = Date.UtcNow()
    Private Shared varLastWijzigingPrijzen As Date = Date.UtcNow()
    Private Shared varLastWijzigingBetaalwijze As Date = Date.UtcNow()
    Private Shared varLastWijzigingBlokkering As Date = Date.UtcNow()

    ''' <summary>
    ''' Works in three unit-of-work phases: the first loads reservations and every other type, the
    ''' second resolves extra users, and the third adds reservations reached through arrangements
    ''' and accommodations.
    ''' </summary>
    Public Shared Async Function GetWijzigingen() As Task(Of Dictionary(Of BusinessType, IList))
        Dim returnType As New Dictionary(Of BusinessType, IList)

        ' Users who wrote an Insert log after the reservation cutoff; as a HashSet, repeats
        ' collapse according to Gebruiker's own equality.
        Dim ExtraMedewerkers = New HashSet(Of Gebruiker)

        Dim reserveringen = New List(Of StuurtReserveringModel)
        ' IDs loaded in the first pass, used later to keep the final loop from adding the same
        ' reservation again.
        Dim reserveringlijst As New List(Of Integer)
        Dim accommodaties = New List(Of Accommodatie)
        Dim actieLijst = New List(Of Actie)
        Dim gebruikerLijst = New List(Of Gebruiker)
        Dim betaalwijzeLijst = New List(Of Betaalwijze)
        Dim blokkeringLijst = New List(Of Blokkering)
        Dim touroperatorLijst = New List(Of Touroperator)
        Dim arrangementLijst = New List(Of CategorieArrangement)
        Dim prijzenLijst = New List(Of Prijzen)
        Dim afzonderlijkeUitzonderingenLijstOfNothing As List(Of CategorieArrangementUitzonderingDto) = Nothing
        Dim klantenLijst = New List(Of Klant)

        Using dbContextGarrofen = New UnitOfWork
            ' Only reservations modified after the reservation cutoff are read; the include string
            ' names the related data loaded with each DTO.
            Dim dtoResult = (From item In dbContextGarrofen.ReserveringDtoRepository.Get("AongereldBetaald,Arrangement,ArrangementCategorie,ArrangementGroepering,
                            CalculatieBasis,CalculatieBriefingen,CalculatieKorting,CalculatiePersonen").Where(Function(i) (i.ModificatieDatum > varLastWijzigingReservering)))
            ' Logs are read through this second unit of work while dtoResult is still being
            ' enumerated on the first; it is disposed by hand after the loop rather than by a
            ' Using block.
            Dim dbContext2 = New UnitOfWork

            For Each resDto In dtoResult
                Dim resModel As StuurtReserveringModel = New StuurtReserveringModel(resDto)

                resModel.ReserveringLogs = dbContext2.LogRepository.Get(Function(i) (i.ReserveringID = resDto.ReserveringID), , "Gebruiker").ToList
                reserveringlijst.Add(resModel.ReserveringID)

                reserveringen.Add(resModel)

                ' A log counts when it is an Insert newer than the cutoff; of those, only logs
                ' with a non-empty AccountCode feed ExtraMedewerkers, because the later lookup
                ' matches users by that code.
                If resModel.ReserveringLogs.Any(Function(l) l.Soort.IsEqual(LogSoort.Insert) And (l.ToegevoegdOp > varLastWijzigingReservering)) Then
                    ExtraMedewerkers.UnionWith(resModel.ReserveringLogs.Where(Function(l) l.Soort.IsEqual(LogSoort.Insert) And (l.ToegevoegdOp > varLastWijzigingReservering) And Not String.IsNullOrEmpty(l.AccountCode)).Select(Function(l) l.Gebruiker).ToList())
                End If
            Next
            dbContext2.Dispose()

            Dim accommodatieRepository = New AccommodatieRepository(dbContextGarrofen)
            accommodaties = Await accommodatieRepository.Get()
            ' The flag is true unless the accommodation cutoff is Date.MinValue or Date.MaxValue,
            ' and this one flag gates the fallback for every type below, each of which otherwise
            ' compares against its own cutoff.
            Dim wijzigingsdatumBehandelen = (varLastWijzigingAccommodatie <> Date.MinValue) AndAlso (varLastWijzigingAccommodatie <> Date.MaxValue)
            ' The full list is kept when at least one row is newer than the cutoff; otherwise it
            ' is replaced. Example: with a 10:00 cutoff, one accommodation modified at 10:05 keeps
            ' all rows, while all rows at or before 10:00 switch to GetNietIngedeeld(True).
            If (wijzigingsdatumBehandelen AndAlso (Not accommodaties.Any(Function(i) i.ModificatieDatum > varLastWijzigingAccommodatie))) Then
                accommodaties = Await accommodatieRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If

            Dim actieRepository = New ActieRepository(dbContextGarrofen)
            actieLijst = Await actieRepository.Get()
            If (wijzigingsdatumBehandelen AndAlso (Not actieLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingActie))) Then
                actieLijst = Await actieRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If

            Dim gebruikerRepository = New GebruikerRepository(dbContextGarrofen)
            gebruikerLijst = Await gebruikerRepository.Get()
            If wijzigingsdatumBehandelen AndAlso (Not gebruikerLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingGebruiker)) Then
                gebruikerLijst = Await gebruikerRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If

            Dim betaalwijzeRepository = New BetaalwijzeRepository(dbContextGarrofen)
            betaalwijzeLijst = Await betaalwijzeRepository.Get()
            If wijzigingsdatumBehandelen AndAlso (Not betaalwijzeLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingBetaalwijze)) Then
                betaalwijzeLijst = Await betaalwijzeRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If

            Dim blokkeringRepository = New BlokkeringRepository(dbContextGarrofen)
            blokkeringLijst = Await blokkeringRepository.Get()
            If wijzigingsdatumBehandelen AndAlso (Not blokkeringLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingBlokkering)) Then
                blokkeringLijst = Await blokkeringRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If

            Dim touropRepository = New TouroperatorRepository(dbContextGarrofen)
            touroperatorLijst = Await touropRepository.Get()
            If wijzigingsdatumBehandelen AndAlso (Not touroperatorLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingTouroperator)) Then
                touroperatorLijst = Await touropRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If

            Dim arrangementRepository = New CategorieArrangementRepository(dbContextGarrofen)
            arrangementLijst = Await arrangementRepository.Get()

            ' Same fallback as the other types, except that the arrangements from GetCustom are
            ' appended afterwards.
            If wijzigingsdatumBehandelen AndAlso
                (Not arrangementLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingArrangement)) Then

                Dim categorieArrangementRepository = New CategorieArrangementRepository(dbContextGarrofen)
                arrangementLijst = Await categorieArrangementRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)

                Dim result = Await arrangementRepository.GetCustom()
                If result.Any() Then
                    For Each item In result
                        ' The seizoen and afzonderlijke exception, arrangement and accommodation
                        ' collections are emptied before adding, so these custom arrangements
                        ' arrive without that related data.
                        item.CategorieArrangementSeizoenUitzonderingen.Clear()
                        item.CategorieArrangementAfzonderlijkeUitzonderingen.Clear()
                        item.Arrangementen.Clear()
                        item.Accommodaties.Clear()
                        arrangementLijst.Add(item)
                    Next
                End If
            End If

            Dim prijsRepository = New PrijzenRepository(dbContextGarrofen)
            prijzenLijst = Await prijsRepository.Get()
            If wijzigingsdatumBehandelen AndAlso (Not prijzenLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingPrijzen)) Then
                prijzenLijst = Await prijsRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If

            ' Uses a predicate that accepts every row, so no cutoff applies to these exceptions.
            afzonderlijkeUitzonderingenLijstOfNothing = Await dbContextGarrofen.CategorieArrangementAfzonderlijkeUitzondering.GetDtoAsync(Function(x) True)

            Dim klantRepository = New KlantRepository(dbContextGarrofen)
            klantenLijst = Await klantRepository.Get()
            If wijzigingsdatumBehandelen AndAlso (Not klantenLijst.Any(Function(i) i.ModificatieDatum > varLastWijzigingKlanten)) Then
                klantenLijst = Await klantRepository.GetNietIngedeeld(wijzigingsdatumBehandelen)
            End If
        End Using

        ' A fresh unit of work resolves the Insert-log users by account code; the results are
        ' appended without checking whether they are already in gebruikerLijst.
        Using dbContextGarrofen = New UnitOfWork

            If ExtraMedewerkers.Any Then
                gebruikerLijst.AddRange(Await New GebruikerRepository(dbContextGarrofen).GetByAccountcodes(ExtraMedewerkers.Select(Function(l) l.AccountCode).ToList()))
            End If

        End Using

        ' The reservation list goes in now but keeps growing in the loop below; the dictionary
        ' holds the same List object, so those later additions are returned too.
        returnType.Add(BusinessType.Reservering, reserveringen)
        returnType.Add(BusinessType.Accommodatie, accommodaties)
        returnType.Add(BusinessType.Actie, actieLijst)
        returnType.Add(BusinessType.Gebruiker, gebruikerLijst)
        returnType.Add(BusinessType.Betaalwijze, betaalwijzeLijst)
        returnType.Add(BusinessType.Blokkering, blokkeringLijst)
        returnType.Add(BusinessType.Touroperator, touroperatorLijst)
        returnType.Add(BusinessType.CategorieArrangement, arrangementLijst)
        returnType.Add(BusinessType.Prijzen, prijzenLijst)
        returnType.Add(BusinessType.Klant, klantenLijst)

        ' samengevoegde lijst van arrangementen en accommodaties per reserveringid
        Dim wijzigingsdatumBehandelen2 As Boolean = (varLastWijzigingReservering <> Date.MinValue) AndAlso (varLastWijzigingReservering <> Date.MaxValue)
        ' With a Min or Max reservation cutoff every linked row passes; otherwise only rows
        ' modified after the cutoff remain.
        Dim reservedeningen = (Await GetReserveringIdVanArrangementEnAccommodatie()).Where(Function(i) (Not wijzigingsdatumBehandelen2 OrElse (i.ModificatieDatum > varLastWijzigingReservering))).ToList()

        ' rK counts every row for the console trace, including rows skipped because the first pass
        ' already loaded them.
        Dim rK = 1
        For Each item In reservedeningen
            Console.WriteLine($"nieuwe reservering: {rK} {item.ReserveringID}")
            ' Reservations already loaded in the first pass are skipped, so an ID found both ways
            ' appears once.
            If (Not reserveringlijst.Contains(item.ReserveringID)) Then
                ' Each missing reservation gets its own unit of work; its logs are fetched without
                ' the Gebruiker include and are not scanned for extra users.
                Using dbContextGarrofen = New UnitOfWork
                    Dim resDto = (Await dbContextGarrofen.ReserveringDtoRepository.GetOfAsync(Function(i) (i.ReserveringID = item.ReserveringID), , "AongereldBetaald,Arrangement,ArrangementCategorie,ArrangementGroepering,
                                                                                          CalculatieBasis,CalculatieBriefingen,CalculatieKorting,CalculatiePersonen")).FirstOrDefault()
                    Dim resModel As StuurtReserveringModel = New StuurtReserveringModel(resDto)

                    resModel.ReserveringLogs = (Await dbContextGarrofen.LogRepository.GetOfAsync(Function(i) (i.ReserveringID = item.ReserveringID))).ToList

                    reserveringen.Add(resModel)
                End Using
            End If

            rK += 1
        Next

        Return returnType

    End Function

End Class
