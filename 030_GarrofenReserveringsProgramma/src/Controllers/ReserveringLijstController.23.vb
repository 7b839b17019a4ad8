' Loads planboard reservation rows for a date range and turns them into ReserveringLijstItem
' objects. The range is walked one calendar month at a time. Each month is taken from the shared
' _planboardcache when present. Otherwise it is queried through a UnitOfWork over the reservation
' view and then cached under its "MM-yyyy" key. The collected rows are filtered again on LastDate
' by filterreservering and collapsed so a reservation spanning several months yields one item per
' accommodation and period, and optional columns are only filled when the description format names
' them.
Imports System.Collections.Concurrent
Imports System.Data.Entity
Imports System.Data.SqlClient
Imports System.Linq.Expressions
Imports Garrofen.Classes
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Data.Models.Interfaces.Base
Imports Garrofen.Dto
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers.ReserveringLijstController.MemoryCacher
Imports Unity
Imports Z.EntityFramework.Extensions

Namespace Controllers

    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "EF6 - Methods"

#Region "Reserveringenview"


        ''' <summary>
        ''' Both from and until only choose which months are loaded; whole months are fetched, so
        ''' rows outside the exact range but inside those months are returned too.
        ''' </summary>
        Public Shared Async Function FetchForPlanboardAsync([from] As DateTime, until As DateTime, statusses As ReserveringStatus()) As Task(Of List(Of ReserveringLijstItem))
            ' Dit stukje code gooit alle gevraagde reserveringsregels in een lijst.
            Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)

                Dim beschrijvingFormat = ReserveringLijstItem.BeschrijvingFormat
                ' An empty or whitespace format falls back to the original format, so the
                ' placeholder checks below look at the default template instead.
                If String.IsNullOrWhiteSpace(beschrijvingFormat) Then
                    beschrijvingFormat = ReserveringLijstItem.BeschrijvingFormatOrigional
                End If

                Dim refreshDate = [from]
                ' Last day of until's month at midnight: until on 10 March gives 1 March, then 1
                ' April, then 31 March.
                Dim laatsteDag = New DateTime(until.Year, until.Month, 1).AddMonths(1).AddDays(-1)

                Dim planboardVms = New List(Of PlanboardViewModel)

                ' refreshDate keeps the day part of from, so only its month matters; with from on
                ' 15 January and until in March the loop visits 15 Jan, 15 Feb and 15 Mar and
                ' stops at 15 Apr. AddMonths clamps 31 Jan to the end of February, which still
                ' steps one month per pass.
                While refreshDate <= laatsteDag

                    ' The key holds month and year only, so every call touching that month reuses
                    ' the same cached list whatever its from, until or statusses.
                    Dim cacheKey = refreshDate.ToString("MM-yyyy")

                    Dim keyedData As IEnumerable(Of PlanboardViewModel) = _planboardcache.Get(Of List(Of PlanboardViewModel))(cacheKey)

                    ' A cache result of Nothing means the month is not cached yet and is loaded
                    ' from the database below.
                    If keyedData IsNot Nothing Then
                        planboardVms.AddRange(keyedData)
                    Else

                        Dim monthFrom = New DateTime(refreshDate.Year, refreshDate.Month, 1)
                        ' monthUntil is the first day of the next month and is compared
                        ' inclusively, so a reservation arriving or leaving on that day is loaded
                        ' for both months; the duplicate test further down removes the repeat.
                        Dim monthUntil = monthFrom.AddMonths(1)

                        ' Each flag is true only when the format contains that exact placeholder
                        ' text; fields whose flag is false are projected as Nothing instead of the
                        ' column value.
                        Dim vrijveld1Required = beschrijvingFormat.Contains("{9:Vrijveld1}")
                        Dim vrijveld2Required = beschrijvingFormat.Contains("{9:Vrijveld2}")
                        Dim vrijveld3Required = beschrijvingFormat.Contains("{9:Vrijveld3}")
                        Dim vrijveld4Required = beschrijvingFormat.Contains("{9:Vrijveld4}")
                        Dim vrijveld5Required = beschrijvingFormat.Contains("{9:Vrijveld5}")
                        Dim aantalHuisdierenRequired = beschrijvingFormat.Contains("{9:AantalHuisdieren}")
                        Dim datumRequired = beschrijvingFormat.Contains("{9:Datum}")
                        Dim bedrijfsNaamRequired = beschrijvingFormat.Contains("{9:Bedrijfsnaam}")
                        Dim alleAccBTWRequired = beschrijvingFormat.Contains("{9:TotaalInclusiefBtwAlleAccommodaties}")
                        Dim alleAccBetaaldRequired = beschrijvingFormat.Contains("{9:BetaaldAlleAccommodaties}")

                        ' A row qualifies when it arrives in the month, departs in the month, or
                        ' arrives before and departs after it; it must also have a requested
                        ' status, an accommodation and RegelSoort 1, and depart on or after
                        ' LastDate. A stay from 28 January to 3 February matches the first test in
                        ' January and the second in February.
                        Dim data = uow.ReserveringenView.FindWhere(Function(mvrItem) ((mvrItem.Aankomstdatum >= monthFrom AndAlso mvrItem.Aankomstdatum <= monthUntil) _
                                                           OrElse (mvrItem.Vertrekdatum >= monthFrom AndAlso mvrItem.Vertrekdatum <= monthUntil) _
                                                           OrElse (mvrItem.Aankomstdatum < monthFrom AndAlso mvrItem.Vertrekdatum > monthUntil)) _
                                                           AndAlso statusses.Contains(CType(mvrItem.Status, ReserveringStatus)) AndAlso mvrItem.Accommodatie IsNot Nothing _
                                                            AndAlso mvrItem.RegelSoort = 1 AndAlso mvrItem.Vertrekdatum >= LastDate) _
                                                .Select(Function(r) New PlanboardViewModel With {.ID = r.ID,
                                                                            .Reserveringnummer = r.Reserveringnummer,
                                                                            .Factuurnummer = r.Factuurnummer,
                                                                            .Aankomstdatum = r.Aankomstdatum,
                                                                            .KostenVanaf = r.KostenVanaf,
                                                                            .KostenTotEnMet = r.KostenTotEnMet,
                                                                            .Vertrekdatum = r.Vertrekdatum,
                                                                            .Accommodatie = r.Accommodatie,
                                                                            .Status = r.Status,
                                                                            .Betaald = r.Betaald,
                                                                            .TotaalInclusiefBtw = r.TotaalInclusiefBtw,
                                                                            .Contactpersoon = r.Contactpersoon,
                                                                            .TelefoonThuis = r.TelefoonThuis,
                                                                            .Volwassen = r.Volwassen,
                                                                            .Kind = r.Kind,
                                                                            .Baby = r.Baby,
                                                                            .Jongeren = r.Jongeren,
                                                                            .Senior = r.Senior,
                                                                            .Bron = r.Bron,
                                                                            .HideOnPrint = r.HideOnPrint,
                                                                            .Ingechecked = r.Ingechecked,
                                                                            .EigenKenmerk = r.EigenKenmerk,
                                                                            .Vlag = r.Vlag,
                                                                            .KlantType = r.KlantType,
                                                                            .Kleur = r.Kleur,
                                                                            .RegelID = r.RegelID,
                                                                            .RegelSoort = r.RegelSoort,
                                                                            .OpenstaandInclusiefSubReserveringen = r.OpenstaandInclusiefSubReserveringen,
                                                                            .Vrijveld1 = If(vrijveld1Required, r.Vrijveld1, Nothing),
                                                                            .Vrijveld2 = If(vrijveld2Required, r.Vrijveld2, Nothing),
                                                                            .Vrijveld3 = If(vrijveld3Required, r.Vrijveld3, Nothing),
                                                                            .Vrijveld4 = If(vrijveld4Required, r.Vrijveld4, Nothing),
                                                                            .Vrijveld5 = If(vrijveld5Required, r.Vrijveld5, Nothing),
                                                                            .AantalHuisdieren = If(aantalHuisdierenRequired, r.Huisdier, Nothing),
                                                                            .Datum = If(datumRequired, r.Datum, Nothing),
                                                                            .Bedrijfsnaam = If(bedrijfsNaamRequired, r.Bedrijfsnaam, Nothing),
                                                                            .TotaalInclusiefBtwAlleAccommodaties = If(alleAccBTWRequired, r.TotaalInclusiefBtw, Nothing),
                                                                            .BetaaldAlleAccommodaties = If(alleAccBetaaldRequired, r.Betaald, Nothing)})
                        ' The month is added to the cache only after the query finishes; if
                        ' ToListAsync throws, nothing is stored under that key.
                        Dim monthData = Await data.ToListAsync()
                        _planboardcache.Add(cacheKey, monthData)
                        planboardVms.AddRange(monthData)

                    End If

                    refreshDate = refreshDate.AddMonths(1)

                End While

                Dim lijst = New List(Of ReserveringLijstItem)()


                ' filterreservering applies the LastDate rule to cached rows as well as freshly
                ' loaded ones.
                For Each item In planboardVms.Where(AddressOf filterreservering).ToList()
                    ' A row is skipped when lijst already holds an item with the same ID, the same
                    ' effective arrival and departure (KostenVanaf and KostenTotEnMet when set)
                    ' and this accommodation, which removes the copies created by loading a
                    ' multi-month stay once per month. The test scans lijst for every row.
                    If Not lijst.Any(Function(i) i.ID = item.ID AndAlso i.Aankomstdatum = If(item.KostenVanaf, item.Aankomstdatum) AndAlso i.Vertrekdatum = If(item.KostenTotEnMet, item.Vertrekdatum) AndAlso i.AccommodatieID.Contains(CInt(item.Accommodatie))) Then
                        ' KostenVanaf and KostenTotEnMet take precedence over the stay dates,
                        ' matching the dates used in the duplicate test above.
                        Dim rli As New ReserveringLijstItem With {
                            .ID = item.ID,
                            .Aankomstdatum = If(item.KostenVanaf, item.Aankomstdatum),
                            .Reserveringnummer = If(item.Reserveringnummer, Nothing),
                            .Factuurnummer = item.Factuurnummer,
                            .Vertrekdatum = If(item.KostenTotEnMet, item.Vertrekdatum)}

                        ' CInt on Accommodatie relies on the query having excluded rows without an
                        ' accommodation.
                        rli.AccommodatieID.Add(CInt(item.Accommodatie))
                        rli.Status = item.Status
                        ' Missing amounts become 0 so the item always carries a number.
                        rli.Betaald = If(item.Betaald, 0)
                        rli.TotaalInclusiefBtw = If(item.TotaalInclusiefBtw, 0)
                        rli.Contactpersoon = item.Contactpersoon
                        rli.TelefoonThuis = item.TelefoonThuis
                        rli.Volwassen = item.Volwassen
                        rli.Kind = item.Kind
                        rli.RegelID = CInt(item.RegelID)
                        rli.Baby = item.Baby
                        rli.Jongeren = item.Jongeren
                        rli.Senior = item.Senior
                        rli.Bron = item.Bron
                        rli.EigenKemerk = item.EigenKenmerk
                        rli.Vrijveld1 = item.Vrijveld1
                        rli.Vrijveld2 = item.Vrijveld2
                        rli.Vrijveld3 = item.Vrijveld3
                        rli.Vrijveld4 = item.Vrijveld4
                        rli.Vrijveld5 = item.Vrijveld5
                        rli.AantalHuisdieren = item.AantalHuisdieren
                        rli.Datum = item.Datum
                        rli.HideOnPrint = item.HideOnPrint
                        rli.RegelSoort = item.RegelSoort
                        rli.Ingechecked = item.Ingechecked
                        ' A missing Vlag becomes -1, a missing KlantType becomes value 0 and a
                        ' missing Kleur becomes the ARGB value of transparent; the optional fields
                        ' stay Nothing when their placeholder was absent from the format.
                        rli.Vlag = If(item.Vlag, -1)
                        rli.KlantType = CType(If(item.KlantType, 0), KlantType)
                        rli.OpenstaandInclusiefSubReserveringen = If(item.OpenstaandInclusiefSubReserveringen, Nothing)
                        rli.Kleur = If(item.Kleur, Color.Transparent.ToArgb())
                        rli.Bedrijfsnaam = item.Bedrijfsnaam
                        rli.TotaalInclusiefBtwAlleAccommodaties = If(item.TotaalInclusiefBtwAlleAccommodaties, Nothing)
                        rli.BetaaldAlleAccommodaties = If(item.BetaaldAlleAccommodaties, Nothing)
                        lijst.Add(rli)
                    End If
                Next

                ' Items come out in month order of planboardVms and are not sorted here.
                Return lijst

            End Using

        End Function

        ''' <summary>
        ''' Keeps a planboard row only when the reservation departs on or after LastDate, the rule
        ''' the month query applies. A cached month keeps the rows of the LastDate it was loaded
        ''' with, so rows of an earlier LastDate are dropped here.
        ''' </summary>
        Private Shared Function filterreservering(item As PlanboardViewModel) As Boolean
            Return item.Vertrekdatum >= LastDate
        End Function

#End Region

#End Region

    End Class

End Namespace
