' Builds a day-by-accommodation availability grid for the reservation web service. It loads
' reservations for the given accommodations and appends blockings to the same list. It then reads
' the online booking limit from the settings and walks every date from start to end inclusive. For
' each accommodation on each date, it compares the date with the arrival and departure of each
' matching entry. A day is Gereserveerd when it is excluded from online booking, fully covered, or
' hit by a blocking; a single arrival or departure on that day gives Aankomst or Vertrek.
Imports System.Data.Entity
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.AppPresent
Imports Garrofen.ReserveringsProgramma.CodeRules
Imports Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference
Imports BeschikbaarHeidEnum = Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.BeschikbaarHeidEnum

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

        ''' <summary>
        ''' Returns one Beschikbaarheid per date per accommodation, ordered by date and then by list
        ''' order. An empty accommodation list, or vanaf later than totEnMet, yields an empty
        ''' result.
        ''' </summary>
        Public Shared Async Function GetBeschikbaarheidAsync(accommodaties As List(Of Accommodatie), vanaf As Date, totEnMet As Date, unitOfWork As IUnitOfWork) As Task(Of List(Of Beschikbaarheid))
            Dim wsResults As New List(Of Beschikbaarheid)
            Dim datum As Date = totEnMet.Date
            Dim start As Date = vanaf.Date
            Dim accIds = accommodaties.Select(Function(a) a.ID).ToList()
            ' Reservations and blockings end up in one list, so the scan below treats them alike
            ' except for the Status check.
            Dim beschikbaarheden = Await ReserveringLijstController.ReserveringenVoorBeschikbaarheidAsync(accIds, vanaf, datum, unitOfWork)
            Await AddBlokkeringenAsync(unitOfWork, beschikbaarheden, accIds)
            Dim idx1 As Integer = 0
            Dim beschikbaar As BeschikbaarHeidEnum
            ' Only the first settings row is read; when its limit is Nothing, no date cap applies.
            Dim onlineBoekenTotEnMetVandaag = Await unitOfWork.Instelling.AsNoTracking().Select(Function(i) i.OnlineBoekenTotEnMet).FirstOrDefaultAsync()
            Dim onlineBoekenTotEnMet As Date? = onlineBoekenTotEnMetVandaag
            Dim isFout As Boolean = False
            While start.Date <= datum.Date
                For Each acc In accommodaties
                    isFout = False
                    beschikbaar = BeschikbaarHeidEnum.Vrij

                    ' Accommodations not offered online, and dates past the limit, are reported as
                    ' Gereserveerd without scanning. For example, with a limit on the 20th, the
                    ' 21st is Gereserveerd.
                    If Not (acc.OnlineBeschikbaar AndAlso (onlineBoekenTotEnMet Is Nothing OrElse start <= onlineBoekenTotEnMet.GetValueOrDefault())) Then
                        beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                    Else
                        ' idx1 stays 0, so every date and accommodation pair scans the whole
                        ' combined list.
                        For idx2 As Integer = idx1 To beschikbaarheden.Count - 1
                            ' Entries with Status 5 set isFout instead of Gereserveerd, and that
                            ' stops the scan.
                            Dim isBlok = beschikbaarheden(idx2).Status = 5

                            If beschikbaarheden(idx2).Accommodatie = acc.ID Then
                                Dim aankomst As Date
                                Dim vertrek As Date

                                ' The Regel dates are used only when both are present; otherwise
                                ' the plain Aankomst and Vertrek are used.
                                If (beschikbaarheden(idx2).AankomstRegel.HasValue AndAlso beschikbaarheden(idx2).VertrekRegel.HasValue) Then
                                    aankomst = beschikbaarheden(idx2).AankomstRegel.Value.Date
                                    vertrek = beschikbaarheden(idx2).VertrekRegel.Value.Date
                                Else
                                    aankomst = beschikbaarheden(idx2).Aankomst.Date
                                    vertrek = beschikbaarheden(idx2).Vertrek.Date
                                End If

                                isFout = False

                                ' A date strictly between arrival and departure is an occupied
                                ' night, so no other entry can change the outcome.
                                If start > aankomst AndAlso start < vertrek Then
                                    If isBlok Then
                                        isFout = True
                                    Else
                                        beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                    End If

                                    Exit For
                                ElseIf start = aankomst Then

                                    ' A departure already seen on this date plus an arrival now
                                    ' means a changeover day. For example, if A leaves on the 10th
                                    ' and B arrives on the 10th, the result is Gereserveerd.
                                    If beschikbaar = BeschikbaarHeidEnum.Vertrek Then
                                        If isBlok Then
                                            isFout = True
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        End If

                                        Exit For
                                    ElseIf beschikbaar = BeschikbaarHeidEnum.Gereserveerd Then
                                        If isBlok Then
                                            isFout = True
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        End If

                                        Exit For
                                    Else
                                        If isBlok Then
                                            isFout = True
                                        Else
                                            ' An entry that arrives and departs on the same date
                                            ' marks the day fully taken.
                                            If (start = vertrek) Then
                                                beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                            Else
                                                beschikbaar = BeschikbaarHeidEnum.Aankomst
                                            End If
                                        End If
                                    End If
                                ElseIf start = vertrek Then

                                    ' This mirrors the arrival case: an arrival seen earlier plus
                                    ' this departure gives Gereserveerd, whatever the list order.
                                    If beschikbaar = BeschikbaarHeidEnum.Aankomst Then
                                        If isBlok Then
                                            isFout = True
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        End If

                                        Exit For
                                    ElseIf beschikbaar = BeschikbaarHeidEnum.Gereserveerd Then
                                        If isBlok Then
                                            isFout = True
                                        Else
                                            beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                                        End If

                                        Exit For
                                    Else
                                        ' No arrival has been seen yet, so the date stays open for
                                        ' a new arrival. The scan continues because a later entry
                                        ' may arrive on the same date.
                                        beschikbaar = BeschikbaarHeidEnum.Vertrek
                                    End If
                                End If

                                If isFout Then Exit For
                            End If

                            If isFout Then Exit For
                        Next
                    End If

                    ' Both branches add a record. A blocking hit forces Gereserveerd and sets
                    ' IsFout to True; IsAankomstdag is always True.
                    If Not isFout Then
                        wsResults.Add(New Beschikbaarheid() With {.Datum = start, .Accommodatie = acc.ID, .AccommodatieLocalID = acc.ID, .Beschikbaar = CInt(beschikbaar), .BeschikbaarEnum = beschikbaar, .IsFout = isFout, .IsAankomstdag = True})
                    Else
                        beschikbaar = BeschikbaarHeidEnum.Gereserveerd
                        wsResults.Add(New Beschikbaarheid() With {.Datum = start, .Accommodatie = acc.ID, .AccommodatieLocalID = acc.ID, .Beschikbaar = CInt(beschikbaar), .BeschikbaarEnum = beschikbaar, .IsFout = isFout, .IsAankomstdag = True})
                    End If
                Next

                ' The loop compares dates only, so stepping one day from the truncated start ends
                ' the loop after totEnMet's date.
                start = start.AddDays(1)
            End While

            Return wsResults
        End Function

    End Class
End Namespace
