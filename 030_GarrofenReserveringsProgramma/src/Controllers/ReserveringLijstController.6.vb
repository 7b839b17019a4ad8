' Builds the yearly tourist-tax return for reservations flagged with WarnTouristBelast, and offers
' two overloads that resolve an accommodation and hand it to GetBeschikbaarheid for availability.
' The return spreads each reservation's guests over its accommodation lines in proportion to
' sleeping places. It turns them into guest-nights, both full and capped at a maximum, and adds a
' share of the reservation's article count. The result is booked on the arrival month of one row
' per accommodation and of a running total row. The two availability overloads differ only in
' where the accommodation and the unit of work come from.
Imports System.Runtime.CompilerServices
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.ReserveringsProgramma.Webservices
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)


#Region "Toeristenbelasting aangifte"
        ''' <summary>
        ''' Returns one row per accommodation, sorted by its descriptive text and preceded by a
        ''' total row; correctiecodes is a comma-separated list of cost codes whose lines are left
        ''' out of the article count.
        ''' </summary>
        Public Shared Function AangifteToeristenbelasting(jaar As Integer, maxAantalNachtenToeristenbelasting As Integer, correctiecodes As String) As List(Of ToeristenBelastingAangifte)

            Dim result As New List(Of ToeristenBelastingAangifte)

            ' The window covers the whole calendar year, and only reservations with
            ' WarnTouristBelast set take part.
            Dim reserveringen = FetchAllReserveringenVoorTouristenbelasting(New Date(jaar, 1, 1), New Date(jaar, 12, 31)).
            Where(Function(r) r.WarnTouristBelast)
            ' Codes are split on commas without trimming, so they must match a cost's Code
            ' exactly.
            Dim correctieCodesLijst = correctiecodes.Split(","c)

            ' Yields cost IDs, matched below against each line's Extrakosten; the Where and Select
            ' are deferred, so the filter runs again on every Contains call.
            Dim extraKosten = KostenLijstController.InstanceGet().FetchAll().Where(Function(k) correctieCodesLijst.Contains(k.Code)).Select(Function(k) k.ID)
            ' The total row has no accommodation; it gathers the sleeping places of each
            ' accommodation on first sight, plus every monthly and overall figure added to the
            ' per-accommodation rows.
            Dim totaal As New ToeristenBelastingAangifte() With {.Object = "Totaal alle accommodaties", .ObjectSlaapplaatsen = 0}

            ' Counts articles already handed out; it is declared outside the reservation loop, so
            ' it carries over from one reservation to the next.
            Dim fouten As Integer = 0
            For Each res In reserveringen
                ' Only lines tied to an accommodation whose record is loaded are spread over.
                Dim regels = res.ReserveringRegel.Where(Function(r) r.Accommodatie.HasValue And r.Accommodatie1 IsNot Nothing)

                ' An accommodation without a sleeping-places value counts as 1, and the floor of 1
                ' on the next line keeps the division below from dividing by zero.
                Dim totaalSlaapplaatsen = regels.Sum(Function(a) a.Accommodatie1.Slaapplaatsen.GetValueOrDefault(1))
                totaalSlaapplaatsen = CInt(Math.Max(totaalSlaapplaatsen, 1))

                Dim aantalPersonen = Math.Max(res.AantalPersonen, 1)
                ' Persons per sleeping place; for example, 5 persons over accommodations with 4
                ' and 2 places gives 5/6.
                Dim factor As Decimal = aantalPersonen / totaalSlaapplaatsen

                ' Sums Aantal over all lines, accommodation lines included, except those whose
                ' extra cost has one of the correction codes; a line without an extra cost is
                ' tested as ID 0.
                Dim aantalArtikelen = CInt(res.ReserveringRegel.Where(Function(r) Not extraKosten.Contains(r.Extrakosten.GetValueOrDefault())).Sum(Function(r) r.Aantal))

                ' A reservation without accommodation lines adds nothing, not even to the total
                ' row.
                If Not regels.Any() Then Continue For

                ' CInt rounds half to even, so 5 articles over 2 accommodations gives a share of 2
                ' each.
                Dim aantalArtikelenPerAccommodatie = CInt(aantalArtikelen / regels.Count)
                For Each regel In regels
                    ' Rows are matched on accommodation ID, so several reservations for the same
                    ' accommodation add into one row.
                    Dim obj = result.Where(Function(o) o.Acc = regel.Accommodatie).FirstOrDefault

                    If obj Is Nothing Then
                        obj = New ToeristenBelastingAangifte
                        obj.Object = $"{regel.Accommodatie1.Naam}, {regel.Accommodatie1.Adres} {regel.Accommodatie1.Postcode} {regel.Accommodatie1.Plaats}"
                        obj.ObjectSlaapplaatsen = regel.Accommodatie1.Slaapplaatsen
                        obj.Acc = regel.Accommodatie.Value

                        result.Add(obj)

                        ' Sleeping places join the total only when an accommodation's row is first
                        ' created, so each accommodation counts once.
                        totaal.ObjectSlaapplaatsen += regel.Accommodatie1.Slaapplaatsen
                    End If

                    Dim slaapplaatsenPerAccommodatie = regel.Accommodatie1.Slaapplaatsen
                    ' Continuing the 5/6 example: 4 places give CInt(3.33) = 3 persons, and 2
                    ' places give CInt(1.67) = 2.
                    Dim factorPerAccommodatie = CInt(slaapplaatsenPerAccommodatie.GetValueOrDefault(1) * factor)

                    ' Capping at the persons still unassigned keeps the spread within the party
                    ' size; in the example the first accommodation takes 3, which leaves 2 for the
                    ' second.
                    Dim aantalPersonenPerAccommodatie = Math.Min(factorPerAccommodatie, aantalPersonen)
                    aantalPersonen -= aantalPersonenPerAccommodatie

                    ' Nights times persons. A 3-night stay for 3 persons gives 9, and with a
                    ' maximum of 2 nights the taxed figure on the next line is 6.
                    Dim aantalDagen = CInt(DateDiff(DateInterval.Day, res.Aankomstdatum.Date, res.Vertrekdatum.Date)) * aantalPersonenPerAccommodatie
                    Dim aantalDagenBelast = Math.Min(CInt(DateDiff(DateInterval.Day, res.Aankomstdatum.Date, res.Vertrekdatum.Date)), maxAantalNachtenToeristenbelasting) * aantalPersonenPerAccommodatie

                    ' When fewer articles remain unassigned than one share, that remainder is
                    ' added without updating fouten. Otherwise a full share is added and counted
                    ' in fouten. With 5 articles, shares of 2 and fouten at 0, both accommodations
                    ' get 2 and fouten reaches 4.
                    If Math.Abs(aantalArtikelen - fouten) < Math.Abs(aantalArtikelenPerAccommodatie) Then
                        aantalDagen += aantalArtikelen - fouten
                        aantalDagenBelast += aantalArtikelen - fouten
                    Else
                        aantalDagen += aantalArtikelenPerAccommodatie
                        aantalDagenBelast += aantalArtikelenPerAccommodatie
                        fouten += aantalArtikelenPerAccommodatie
                    End If

                    ' The whole stay is booked on the arrival month, even if it runs into the next
                    ' month or year.
                    Select Case res.Aankomstdatum.Month
                        Case 1
                            obj.Januari.AantalDagen += aantalDagen
                            obj.Januari.AantalDagenBelasting += aantalDagenBelast
                            totaal.Januari.AantalDagen += aantalDagen
                            totaal.Januari.AantalDagenBelasting += aantalDagenBelast
                        Case 2
                            obj.Februari.AantalDagen += aantalDagen
                            obj.Februari.AantalDagenBelasting += aantalDagenBelast
                            totaal.Februari.AantalDagen += aantalDagen
                            totaal.Februari.AantalDagenBelasting += aantalDagenBelast
                        Case 3
                            obj.Maart.AantalDagen += aantalDagen
                            obj.Maart.AantalDagenBelasting += aantalDagenBelast
                            totaal.Maart.AantalDagen += aantalDagen
                            totaal.Maart.AantalDagenBelasting += aantalDagenBelast
                        Case 4
                            obj.April.AantalDagen += aantalDagen
                            obj.April.AantalDagenBelasting += aantalDagenBelast
                            totaal.April.AantalDagen += aantalDagen
                            totaal.April.AantalDagenBelasting += aantalDagenBelast
                        Case 5
                            obj.Mei.AantalDagen += aantalDagen
                            obj.Mei.AantalDagenBelasting += aantalDagenBelast
                            totaal.Mei.AantalDagen += aantalDagen
                            totaal.Mei.AantalDagenBelasting += aantalDagenBelast
                        Case 6
                            obj.Juni.AantalDagen += aantalDagen
                            obj.Juni.AantalDagenBelasting += aantalDagenBelast
                            totaal.Juni.AantalDagen += aantalDagen
                            totaal.Juni.AantalDagenBelasting += aantalDagenBelast
                        Case 7
                            obj.Juli.AantalDagen += aantalDagen
                            obj.Juli.AantalDagenBelasting += aantalDagenBelast
                            totaal.Juli.AantalDagen += aantalDagen
                            totaal.Juli.AantalDagenBelasting += aantalDagenBelast
                        Case 8
                            obj.Augustus.AantalDagen += aantalDagen
                            obj.Augustus.AantalDagenBelasting += aantalDagenBelast
                            totaal.Augustus.AantalDagen += aantalDagen
                            totaal.Augustus.AantalDagenBelasting += aantalDagenBelast
                        Case 9
                            obj.September.AantalDagen += aantalDagen
                            obj.September.AantalDagenBelasting += aantalDagenBelast
                            totaal.September.AantalDagen += aantalDagen
                            totaal.September.AantalDagenBelasting += aantalDagenBelast
                        Case 10
                            obj.Oktober.AantalDagen += aantalDagen
                            obj.Oktober.AantalDagenBelasting += aantalDagenBelast
                            totaal.Oktober.AantalDagen += aantalDagen
                            totaal.Oktober.AantalDagenBelasting += aantalDagenBelast
                        Case 11
                            obj.November.AantalDagen += aantalDagen
                            obj.November.AantalDagenBelasting += aantalDagenBelast
                            totaal.November.AantalDagen += aantalDagen
                            totaal.November.AantalDagenBelasting += aantalDagenBelast
                        Case 12
                            obj.December.AantalDagen += aantalDagen
                            obj.December.AantalDagenBelasting += aantalDagenBelast
                            totaal.December.AantalDagen += aantalDagen
                            totaal.December.AantalDagenBelasting += aantalDagenBelast
                    End Select
                    obj.Totaal.AantalDagen += aantalDagen
                    obj.Totaal.AantalDagenBelasting += aantalDagenBelast
                    totaal.Totaal.AantalDagen += aantalDagen
                    totaal.Totaal.AantalDagenBelasting += aantalDagenBelast
                Next

            Next

            ' Sorting happens before the total row is inserted, so the total always stays first.
            result.Sort(Function(a, b) a.Object.CompareTo(b.Object))
            result.Insert(0, totaal)

            Return result

        End Function

#End Region


        ''' <summary>
        ''' Looks up the accommodation through the given controller and queries availability with
        ''' the caller's unit of work.
        ''' </summary>
        Public Shared Function GetBeschikbaarheidZonderAankomstDag(accommodatieId As Integer, vanaf As Date, totEnMet As Date, unitOfWork As IUnitOfWork, controller As IAccommodationController, Optional inclusiefUren As Boolean = False) As List(Of ReserveringenWebReference.Beschikbaarheid)
            Dim result As New List(Of ReserveringenWebReference.Beschikbaarheid)
            Dim beginDatum = vanaf.Date
            Dim eindDatum = totEnMet.Date
            Dim accommodatie = controller.GetById(accommodatieId, Nothing, True)

            Dim reserveringsRegelsVoorDubbelBeschikbaarheid As New List(Of Data.Models.Reservering)
            Dim reserveringen As New List(Of Data.Models.ReserveringRegel)

            Return GetBeschikbaarheid(accommodatie, vanaf, totEnMet, unitOfWork, Nothing)
        End Function

        ''' <summary>
        ''' Uses the shared accommodation list and falls back to GetObjectById when GetById finds
        ''' nothing; the query then runs on a new unit of work opened on the configured connection
        ''' string.
        ''' </summary>
        Public Shared Function GetBeschikbaarheidZonderAankomstDag(accommodatieId As Integer, vanaf As Date, totEnMet As Date, Optional inclusiefUren As Boolean = False) As List(Of ReserveringenWebReference.Beschikbaarheid)
            Dim result As New List(Of ReserveringenWebReference.Beschikbaarheid)
            Dim beginDatum = vanaf.Date
            Dim eindDatum = totEnMet.Date

            Dim accommodatie = AccommodatieLijstController.InstanceGet().GetById(accommodatieId, Nothing)
            If accommodatie Is Nothing Then
                accommodatie = AccommodatieLijstController.InstanceGet().GetObjectById(accommodatieId)
            End If

            Dim reserveringsRegelsVoorDubbelBeschikbaarheid As New List(Of Data.Models.Reservering)
            Dim reserveringen As New List(Of Data.Models.ReserveringRegel)

            Return GetBeschikbaarheid(accommodatie, vanaf, totEnMet, New Data.UnitOfWork(DatabaseController.ConnectionStringEF), Nothing)
        End Function


    End Class
End Namespace
