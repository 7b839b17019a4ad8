' Computes day-by-day online availability of accommodations as web-service Beschikbaarheid
' records, by checking each day of a range against a list of reservation periods. Both scanning
' functions load those periods through ReserveringenVoorBeschikbaarheid, call AddBlokkeringen with
' the accommodation IDs, and read the OnlineBoekenTotEnMet setting. They then walk every day and
' every accommodation, classifying the day from the rows that start, end or span it. The
' single-accommodation version also folds in the cost lines of an optional reservation, caps the
' range at two years ahead, and closes days before a minimum booking date. The three-argument
' overload only opens its own unit of work and delegates, and AddBlokkeringen turns an
' accommodation's blocks into Reservering objects appended to a caller's list.
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports Garrofen.Data.Models
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Models
Imports System.Data.Entity
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference
Imports Garrofen.ReserveringsProgramma.AugurOneWebReference
Imports Garrofen.ReserveringsProgramma.Webservices
Imports Garrofen.Shared
Imports Garrofen.Web.Api.ServiceModel

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region " Methodes "

        ''' <summary>
        ''' Appends one Reservering per block of the given accommodation to the caller's list,
        ''' changing that list in place rather than returning a new one. Each entry carries a single
        ''' ReserveringRegel holding the accommodation ID, which ties the entry to that
        ''' accommodation. When the accommodation has no blocks, the list is left unchanged.
        ''' </summary>
        Private Shared Sub AddBlokkeringen(ByVal unitOfWork As IUnitOfWork, ByVal reserveringen As List(Of Reservering), ByVal accommodatie As Accommodatie)
            Dim blokkeringen = unitOfWork.AccommodatieBlokkering.FindWhere(Function(a) a.Accommodatie = accommodatie.ID)
            For Each blokkering In blokkeringen
                ' Blocks with MetTijd keep their end exactly as stored. Blocks without it get a
                ' departure one day past TotEnMet. For example, a block from day 10 through day 12
                ' becomes arrival 10 and departure 10 to 12 with MetTijd, but arrival 10 and
                ' departure 13 without it.
                If blokkering.MetTijd Then
                    Dim nieuweReservering As New Reservering
                    nieuweReservering.Aankomstdatum = blokkering.Vanaf
                    nieuweReservering.Vertrekdatum = blokkering.TotEnMet
                    nieuweReservering.ReserveringRegel.Add(New ReserveringRegel With {
                                  .Accommodatie = accommodatie.ID
                                  })
                    reserveringen.Add(nieuweReservering)
                Else
                    Dim nieuweReservering As New Reservering
                    nieuweReservering.Aankomstdatum = blokkering.Vanaf
                    ' Moving the departure one day later makes TotEnMet itself fall before the
                    ' departure day instead of being the departure day.
                    nieuweReservering.Vertrekdatum = blokkering.TotEnMet.AddDays(1)
                    nieuweReservering.ReserveringRegel.Add(New ReserveringRegel With {
                                  .Accommodatie = accommodatie.ID
                                  })
                    reserveringen.Add(nieuweReservering)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns one record per accommodation per day from vanaf through totEnMet, both taken by
        ''' date only. Records are ordered by day first and then in the order of accommodaties, so
        ''' two accommodations over three days give six records. An empty accommodation list gives
        ''' an empty result. A totEnMet before vanaf skips the loop and also returns an empty list.
        ''' </summary>
        Public Shared Function GetBeschikbaarheid(ByVal accommodaties As List(Of Accommodatie), ByVal vanaf As Date, ByVal totEnMet As Date, ByVal unitOfWork As IUnitOfWork) As List(Of Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid)
            Dim beschikbarheden As New List(Of Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid)
            Dim totEnMetDate As Date = totEnMet.Date
            Dim huidigeDag As Date = vanaf.Date

            Dim accommodatieLocalIDs = (From a In accommodaties
                                        Select a.ID).ToList

            ' vanaf is passed with its time of day, while the end is already cut to a date. The
            ' rows are loaded once for the whole range and then scanned again for every day and
            ' accommodation, so the work grows with days times accommodations times rows.
            Dim reserveringen = ReserveringenVoorBeschikbaarheid(accommodatieLocalIDs, vanaf, totEnMetDate, unitOfWork)

            ' AddBlokkeringen is called with the ID list after the rows are loaded and before the
            ' day scan, so anything it adds to reserveringen is seen by every day's scan.
            AddBlokkeringen(unitOfWork, reserveringen, accommodatieLocalIDs)

            ' This value is never changed, so every scan starts at the first row of the list.
            Dim startReserveringen As Integer = 0

            Dim beschikbaarheidenAccommodatie As List(Of Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid)

            Dim beschikbaar As Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.BeschikbaarHeidEnum

            Dim openstellingVanaf As Date?
            ' Reads the first Instelling row's OnlineBoekenTotEnMet. The result is Nothing when
            ' that value is empty or the table has no rows, and then no upper limit applies. Days
            ' after the limit are reported as Gereserveerd without scanning.
            openstellingVanaf = (From i In unitOfWork.Instelling.AsNoTracking Select i.OnlineBoekenTotEnMet).FirstOrDefault

            Dim aankomstDateReserveringRij As Date
            Dim vertrekDateReserveringRij As Date
            Dim gefilterdeReservering As Boolean

            Dim foutAanwezig As Boolean = False
            ' The loop includes the end date, because it stops only once the current day is
            ' strictly greater than totEnMetDate.
            Do Until huidigeDag.Date > totEnMetDate.Date
                beschikbaarheidenAccommodatie = New List(Of Webservices.ReserveringenWebReference.Beschikbaarheid)
                For Each acc In accommodaties
                    ' Reset for each accommodation. The enum's zero value remains when no row
                    ' starts, ends or spans the day.
                    beschikbaar = 0
                    ' A day is checked against rows only when the accommodation is online and the
                    ' day does not pass the opening limit. Otherwise the else branch reports
                    ' Gereserveerd directly.
                    If acc.OnlineBeschikbaar = True AndAlso (openstellingVanaf Is Nothing OrElse huidigeDag <= openstellingVanaf.Value) Then
                        For i = startReserveringen To reserveringen.Count - 1
                            'Reservering vaststellen
                            gefilterdeReservering = (reserveringen(i).Status = 5)
                            If reserveringen(i).Accommodatie = acc.ID Then
                                ' The line-level dates are used only when both are present. If
                                ' either is missing, the row's overall Aankomst and Vertrek are
                                ' used instead.
                                If reserveringen(i).AankomstRegel IsNot Nothing AndAlso reserveringen(i).VertrekRegel IsNot Nothing Then
                                    aankomstDateReserveringRij = reserveringen(i).AankomstRegel.Value.Date
                                    vertrekDateReserveringRij = reserveringen(i).VertrekRegel.Value.Date
                                Else
                                    aankomstDateReserveringRij = reserveringen(i).Aankomst.Date
                                    vertrekDateReserveringRij = reserveringen(i).Vertrek.Date
                                End If
                                foutAanwezig = False
                                ' A day strictly between arrival and departure is fully booked and
                                ' ends the scan. For a row from day 10 to day 14, day 10 gives
                                ' Aankomst, days 11 to 13 give Gereserveerd, and day 14 gives
                                ' Vertrek, as long as no other row touches those days.
                                If huidigeDag > aankomstDateReserveringRij AndAlso huidigeDag < vertrekDateReserveringRij Then
                                    If gefilterdeReservering = True Then
                                        foutAanwezig = True
                                        Exit For
                                    Else
                                        beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        Exit For
                                    End If

                                ElseIf huidigeDag = aankomstDateReserveringRij Then
                                    ' An arrival on a day that an earlier row already marked as
                                    ' Vertrek, or already booked, makes the day Gereserveerd and
                                    ' stops the scan. For example, a row ending on day 14 and
                                    ' another starting on day 14 give Gereserveerd, whichever of
                                    ' the two comes first in the list.
                                    If beschikbaar = BeschikbaarHeidEnum.Vertrek Then
                                        If gefilterdeReservering = True Then
                                            foutAanwezig = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    ElseIf beschikbaar = BeschikbaarHeidEnum.Gereserveerd Then
                                        If gefilterdeReservering = True Then
                                            foutAanwezig = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    Else
                                        ' This is the first row touching the day, so the scan
                                        ' continues and a later row that departs or arrives the
                                        ' same day can still upgrade the state. A row whose
                                        ' arrival and departure fall on the same day marks the day
                                        ' Gereserveerd at once.
                                        If gefilterdeReservering = True Then
                                            foutAanwezig = True
                                        ElseIf huidigeDag = vertrekDateReserveringRij Then
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Aankomst
                                        End If
                                    End If

                                ElseIf huidigeDag = vertrekDateReserveringRij Then
                                    ' A departure on a day an earlier row marked as Aankomst is a
                                    ' changeover and books the day, which mirrors the arrival
                                    ' branch above.
                                    If beschikbaar = BeschikbaarHeidEnum.Aankomst Then
                                        If gefilterdeReservering = True Then
                                            foutAanwezig = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    ElseIf beschikbaar = BeschikbaarHeidEnum.Gereserveerd Then
                                        If gefilterdeReservering = True Then
                                            foutAanwezig = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    Else
                                        ' A departure alone leaves the day as Vertrek, and this
                                        ' branch does not look at the status 5 flag.
                                        beschikbaar = BeschikbaarHeidEnum.Vertrek
                                    End If
                                End If

                                ' The first-touch arrival branch can set the flag without leaving
                                ' the loop, so this check is what ends the scan in that case.
                                If foutAanwezig = True Then Exit For
                            End If

                            If foutAanwezig = True Then Exit For
                        Next

                        ' Both Beschikbaar (as an integer) and BeschikbaarEnum receive the same
                        ' state. IsAankomstdag is set to True on every record, whatever the state.
                        If foutAanwezig = False Then
                            beschikbaarheidenAccommodatie.Add(New Webservices.ReserveringenWebReference.Beschikbaarheid With {.Datum = huidigeDag,
                                                                                                                              .Accommodatie = acc.ID,
                                                                                                                              .AccommodatieLocalID = acc.ID,
                                                                                                                              .Beschikbaar = CInt(beschikbaar),
                                                                                                                              .BeschikbaarEnum = beschikbaar,
                                                                                                                              .IsFout = foutAanwezig,
                                                                                                                              .IsAankomstdag = True
                                                                                                                              })
                        Else
                            ' Error days are forced to Gereserveerd, and IsFout carries the flag
                            ' so the receiver can tell them apart from plain bookings.
                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                            beschikbaarheidenAccommodatie.Add(New Webservices.ReserveringenWebReference.Beschikbaarheid With {.Datum = huidigeDag,
                                                                                                                              .Accommodatie = acc.ID,
                                                                                                                              .AccommodatieLocalID = acc.ID,
                                                                                                                              .Beschikbaar = CInt(beschikbaar),
                                                                                                                              .BeschikbaarEnum = beschikbaar,
                                                                                                                              .IsFout = foutAanwezig,
                                                                                                                              .IsAankomstdag = True
                                                                                                                              })
                        End If
                    Else
                        ' Offline accommodations and days past the opening limit are reported as
                        ' Gereserveerd without looking at any rows.
                        beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                        beschikbaarheidenAccommodatie.Add(New Webservices.ReserveringenWebReference.Beschikbaarheid With {.Datum = huidigeDag,
                                                                                                                          .Accommodatie = acc.ID,
                                                                                                                          .AccommodatieLocalID = acc.ID,
                                                                                                                          .Beschikbaar = CInt(beschikbaar),
                                                                                                                          .BeschikbaarEnum = beschikbaar,
                                                                                                                          .IsFout = foutAanwezig,
                                                                                                                          .IsAankomstdag = True
                                                                                                                          })
                    End If
                Next acc
                ' Each day's records are appended only after all accommodations are done, which
                ' produces the day-first order of the result.
                beschikbarheden.AddRange(beschikbaarheidenAccommodatie)
                huidigeDag = huidigeDag.AddDays(1)
            Loop

            Return beschikbarheden
        End Function

        ''' <summary>
        ''' Single-accommodation variant that returns Nothing for a null accommodation and otherwise
        ''' one record per day. Compared with the list version, it also counts the cost lines of an
        ''' optional reservation and caps the end date. It also closes days before a minimum booking
        ''' date and turns any day into Gereserveerd when the accommodation has a closing block.
        ''' </summary>
        Public Shared Function GetBeschikbaarheid(ByVal accommodatie As Accommodatie, ByVal vanaf As Date, ByVal totEnMet As Date, ByVal unitOfWork As IUnitOfWork, Optional ByVal reservering As Reservering = Nothing) As List(Of Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid)
            If accommodatie Is Nothing Then Return Nothing

            Dim beschikbarheden As New List(Of Webservices.ReserveringenWebReference.Beschikbaarheid)
            Dim vanafDate As Date = vanaf.Date
            Dim totEnMetDate As Date

            Dim laatsteKortingJaar As Integer = Date.Now.Year
            For Each korting In accommodatie.KortingJaar
                laatsteKortingJaar = Math.Max(korting.Jaar, laatsteKortingJaar)
            Next
            ' If today plus two years falls before the requested end, the end becomes that moment,
            ' including the current time of day. Otherwise the requested end date is kept. The
            ' loop compares by date, so the capped day itself is still evaluated.
            totEnMetDate = If(Date.Now.AddYears(2) < totEnMet.Date, Date.Now.AddYears(2), totEnMet.Date)
            Dim huidigeDag As Date = vanafDate

            Dim accommodatieLocalIDs As New List(Of Integer)
            accommodatieLocalIDs.Add(accommodatie.ID)

            ' Loads the stored rows for this one accommodation, with vanaf passed including its
            ' time of day.
            Dim reserveringen = ReserveringenVoorBeschikbaarheid(accommodatieLocalIDs, vanaf, totEnMetDate, unitOfWork)
            ' The optional reservation's own cost lines are added as extra rows, so a reservation
            ' not yet reflected in the loaded data still counts against availability.
            If reservering IsNot Nothing Then
                Dim nieuweReserveringen As New List(Of BeschikbaarheidReservering)
                For Each regel In reservering.ReserveringRegel

                    ' Only Kosten lines for this accommodation qualify, and a line without an
                    ' accommodation compares as 0. Each qualifying line becomes its own row with
                    ' the reservation's overall dates and the line's cost range. The cost range
                    ' wins in the scan when both of its ends are set. A reservation status of 5
                    ' turns the days it touches into error days.
                    If regel.Accommodatie.GetValueOrDefault = accommodatie.ID AndAlso regel.RegelSoort = RegelSoort.Kosten Then
                        Dim reserveringsregel As New BeschikbaarheidReservering()

                        reserveringsregel.Aankomst = reservering.Aankomstdatum
                        reserveringsregel.Vertrek = reservering.Vertrekdatum
                        reserveringsregel.AankomstRegel = regel.KostenVanaf
                        reserveringsregel.VertrekRegel = regel.KostenTotEnMet
                        reserveringsregel.Accommodatie = accommodatie.ID
                        reserveringsregel.Status = reservering.Status

                        reserveringen.Add(reserveringsregel)

                    End If
                Next
            End If

            ' Blocks are merged in after the reservation's lines, so the day scan sees stored
            ' rows, reservation lines and blocks in that order.
            AddBlokkeringen(unitOfWork, reserveringen, accommodatieLocalIDs)

            Dim startReserveringen As Integer = 0

            Dim beschikbaar As Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.BeschikbaarHeidEnum
            Dim openstellingVanaf As Date?
            openstellingVanaf = (From i In unitOfWork.Instelling.AsNoTracking Select i.OnlineBoekenTotEnMet).FirstOrDefault

            Dim aankomstDateReserveringRij As Date
            Dim vertrekDateReserveringRij As Date
            Dim gefilterdeReservering As Boolean
            ' Reads BookNightsBefore from the first InstellingenOnline row, or 0 when the table is
            ' empty.
            Dim closedDaysAftrek As Integer = (From i In unitOfWork.InstellingenOnline.AsNoTracking Select i.BookNightsBefore).FirstOrDefault

            Dim accommodaties As New List(Of Accommodatie)
            ' Wrapping the single accommodation in a list lets the loop below keep the same shape
            ' as the multi-accommodation version.
            accommodaties.Add(accommodatie)
            Dim foutGevonden As Boolean = False

            ' Counted from today's date, not from vanaf. With a value of 2, today and tomorrow
            ' come out as Gereserveerd and the day after is the first one scanned. A vanaf in the
            ' past therefore yields only Gereserveerd days up to the minimum.
            Dim minimumBookDate As Date = Date.Now.Date.AddDays(closedDaysAftrek)

            Do Until huidigeDag.Date > totEnMetDate.Date
                For Each acc In accommodaties
                    beschikbaar = 0
                    ' A day is scanned only when the accommodation is online, the day is within
                    ' the opening limit, and it is on or after the minimum booking date. Failing
                    ' any of these reports Gereserveerd directly.
                    If acc.OnlineBeschikbaar = True AndAlso (openstellingVanaf Is Nothing OrElse huidigeDag <= openstellingVanaf.Value) AndAlso huidigeDag >= minimumBookDate Then
                        For i = startReserveringen To reserveringen.Count - 1
                            'Reservering vaststellen
                            gefilterdeReservering = (reserveringen(i).Status = 5)
                            If reserveringen(i).Accommodatie = acc.ID Then
                                If reserveringen(i).AankomstRegel IsNot Nothing AndAlso reserveringen(i).VertrekRegel IsNot Nothing Then
                                    aankomstDateReserveringRij = reserveringen(i).AankomstRegel.Value.Date
                                    vertrekDateReserveringRij = reserveringen(i).VertrekRegel.Value.Date
                                Else
                                    aankomstDateReserveringRij = reserveringen(i).Aankomst.Date
                                    vertrekDateReserveringRij = reserveringen(i).Vertrek.Date
                                End If

                                foutGevonden = False
                                ' The classification below follows the same rules as the list
                                ' version: days strictly inside a row are booked, changeovers on
                                ' arrival or departure are booked, and status 5 rows set the error
                                ' flag where a normal row would book.
                                If huidigeDag > aankomstDateReserveringRij AndAlso huidigeDag < vertrekDateReserveringRij Then
                                    If gefilterdeReservering = True Then
                                        foutGevonden = True
                                        Exit For
                                    Else
                                        beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        Exit For
                                    End If

                                ElseIf huidigeDag = aankomstDateReserveringRij Then
                                    If beschikbaar = BeschikbaarHeidEnum.Vertrek Then
                                        If gefilterdeReservering = True Then
                                            foutGevonden = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    ElseIf beschikbaar = BeschikbaarHeidEnum.Gereserveerd Then
                                        If gefilterdeReservering = True Then
                                            foutGevonden = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    Else
                                        ' The status 5 case sets the flag without Exit For, and
                                        ' the check after the branches ends the scan.
                                        If gefilterdeReservering = True Then
                                            foutGevonden = True
                                        ElseIf huidigeDag = vertrekDateReserveringRij Then
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Aankomst
                                        End If
                                    End If
                                ElseIf huidigeDag = vertrekDateReserveringRij Then
                                    If beschikbaar = BeschikbaarHeidEnum.Aankomst Then
                                        If gefilterdeReservering = True Then
                                            foutGevonden = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    ElseIf beschikbaar = BeschikbaarHeidEnum.Gereserveerd Then
                                        If gefilterdeReservering = True Then
                                            foutGevonden = True
                                            Exit For
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Exit For
                                        End If
                                    Else
                                        ' A departure with no earlier touch leaves the day as
                                        ' Vertrek, whatever the row's status.
                                        beschikbaar = BeschikbaarHeidEnum.Vertrek
                                    End If
                                End If

                                If foutGevonden = True Then Exit For
                            End If

                            If foutGevonden = True Then Exit For
                        Next

                        If foutGevonden = False Then
                            ' Any block on the accommodation flagged Sluit, whatever its dates,
                            ' turns every clean scanned day into Gereserveerd. Error days and
                            ' closed days are already Gereserveerd anyway.
                            If acc.AccommodatieBlokkering.Any(Function(a) a.Sluit = True) Then
                                beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                            End If
                            beschikbarheden.Add(New Webservices.ReserveringenWebReference.Beschikbaarheid With {.Datum = huidigeDag,
                                                                                                                .Accommodatie = acc.ID,
                                                                                                                .AccommodatieLocalID = acc.ID,
                                                                                                                .Beschikbaar = CInt(beschikbaar),
                                                                                                                .BeschikbaarEnum = beschikbaar,
                                                                                                                .IsFout = foutGevonden,
                                                                                                                .IsAankomstdag = True
                                                                                                                })
                        Else
                            ' Error days are reported as Gereserveerd, with IsFout set to True.
                            beschikbaar = Webservices.ReserveringenWebReference.BeschikbaarHeidEnum.Gereserveerd
                            beschikbarheden.Add(New Webservices.ReserveringenWebReference.Beschikbaarheid With {.Datum = huidigeDag,
                                                                                                                .Accommodatie = acc.ID,
                                                                                                                .AccommodatieLocalID = acc.ID,
                                                                                                                .Beschikbaar = CInt(beschikbaar),
                                                                                                                .BeschikbaarEnum = beschikbaar,
                                                                                                                .IsFout = foutGevonden,
                                                                                                                .IsAankomstdag = True
                                                                                                                })
                        End If

                    Else
                        ' Days that fail the online, opening-limit or minimum-date test are
                        ' reported as Gereserveerd without scanning.
                        beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                        beschikbarheden.Add(New Webservices.ReserveringenWebReference.Beschikbaarheid With {.Datum = huidigeDag,
                                                                                                            .Accommodatie = acc.ID,
                                                                                                            .AccommodatieLocalID = acc.ID,
                                                                                                            .Beschikbaar = CInt(beschikbaar),
                                                                                                            .BeschikbaarEnum = beschikbaar,
                                                                                                            .IsFout = foutGevonden,
                                                                                                            .IsAankomstdag = True
                                                                                                           })
                    End If
                Next
                huidigeDag = huidigeDag.AddDays(1)
            Loop

            ' With a single accommodation, the records follow plain day order from the start date
            ' to the capped end.
            Return beschikbarheden
        End Function

        ''' <summary>
        ''' Opens a unit of work on DatabaseController.ConnectionStringEF and delegates without a
        ''' reservation. The Using block disposes the unit of work once the result has been
        ''' returned.
        ''' </summary>
        Public Shared Function GetBeschikbaarheid(ByVal accommodatie As Accommodatie, ByVal vanaf As Date, ByVal totEnMet As Date) As List(Of Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid)
            Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return GetBeschikbaarheid(accommodatie, vanaf, totEnMet, unitOfWork, Nothing)
            End Using
        End Function

#End Region

    End Class
End Namespace
