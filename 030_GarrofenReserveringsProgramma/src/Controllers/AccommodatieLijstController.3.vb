' Shared helpers that fill in related data on a list of Accommodatie objects in bulk. Each one
' collects the keys from the list and runs one no-tracking query through the unit of work. It then
' turns the rows into a dictionary keyed by accommodation, owner or group ID and writes the
' matching value back onto each accommodation. The helpers share no state and may be called in any
' order. Only the single-accommodation image overload accepts Nothing for the unit of work.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports ServiceStack

Namespace Controllers
Partial Public Class AccommodatieLijstController
    Inherits Observable(Of List(Of Accommodatie), ViewUpdateArgs)

    ''' <summary>
    ''' Wraps the one accommodation in a list so the batch overload does the work. When unitOfWork
    ''' is Nothing, a temporary UnitOfWork on the EF connection string is opened and disposed by the
    ''' Using block.
    ''' </summary>
    Public Shared Sub FillHoofdafbeelding(accommodatie As Accommodatie, unitOfWork As IUnitOfWork)
        If unitOfWork IsNot Nothing Then
            FillHoofdafbeelding(New List(Of Accommodatie) From {accommodatie}, unitOfWork)
        Else

            Using tmpUnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                FillHoofdafbeelding(New List(Of Accommodatie) From {accommodatie}, tmpUnitOfWork)
            End Using
        End If
    End Sub

    Public Shared Sub FillHoofdafbeelding(accommodaties As List(Of Accommodatie), unitOfWork As IUnitOfWork)
        ' Grouping and ordering happen in memory after ToList. Ties on OrderNumber go to the
        ' lowest image ID: images (order 1, ID 9), (order 1, ID 5) and (order 2, ID 7) give ID 5.
        Dim accommodatieIDs = accommodaties.Select(Function(a) a.ID).ToList
        ' The main image is the accommodation's image with the lowest order number.
        Dim dict = (From a In unitOfWork.AccommodatieAfbeelding.AsNoTracking
                    Where accommodatieIDs.Contains(a.Accommodatie)
                    Select New With {a.Accommodatie, a.ID, a.OrderNumber}).ToList.GroupBy(Function(a) a.Accommodatie).ToDictionary(Function(g) g.Key, Function(g) g.OrderBy(Function(a) a.OrderNumber).ThenBy(Function(a) a.ID).First.ID)
        For Each accommodatie In accommodaties
            ' An accommodation with no images gets Nothing, which overwrites any earlier value.
            accommodatie.HoofdAfbeeldingID = If(dict.ContainsKey(accommodatie.ID), dict(accommodatie.ID), CType(Nothing, Integer?))
        Next
    End Sub

    Public Shared Sub FillLaatsteOvernachting(accommodaties As List(Of Accommodatie), unitOfWork As IUnitOfWork)
        Dim accommodatieIDs = accommodaties.Select(Function(a) a.ID).ToList
        Dim vandaag = Date.Today
        Dim annulering = CInt(ReserveringStatus.Annulering), geannuleerdeFactuur = CInt(ReserveringStatus.GeannuleerdeFactuur)
        ' The last night an accommodation was slept in: the night before departure of its latest
        ' stay that has begun, or last night while the stay still runs. Cancelled bookings don't count.
        Dim verblijven = (From r In unitOfWork.ReserveringRegel.AsNoTracking
                          Where r.Accommodatie.HasValue AndAlso accommodatieIDs.Contains(r.Accommodatie.Value) AndAlso r.Reservering1.IsDeleted Is Nothing AndAlso r.Reservering1.Status <> annulering AndAlso r.Reservering1.Status <> geannuleerdeFactuur AndAlso r.Reservering1.Aankomstdatum < vandaag
                          Select New With {.ID = r.Accommodatie.Value, r.Reservering1.Vertrekdatum}).ToList
        ' Each stay contributes the day before the earlier of its departure date and today, and
        ' the latest of these wins. With today the 10th, a stay departing the 5th gives the 4th. A
        ' stay departing the 12th gives the 9th. Stays arriving today or later were already
        ' filtered out.
        Dim dict = verblijven.GroupBy(Function(v) v.ID).ToDictionary(Function(g) g.Key, Function(g) g.Max(Function(v) If(v.Vertrekdatum.Date < vandaag, v.Vertrekdatum.Date, vandaag).AddDays(-1)))
        For Each accommodatie In accommodaties
            accommodatie.LaatsteOvernachting = If(dict.ContainsKey(accommodatie.ID), dict(accommodatie.ID), CType(Nothing, Date?))
        Next
    End Sub

    Public Shared Sub FillAankomstDagen(accommodaties As List(Of Accommodatie), unitOfWork As UnitOfWork)
        Dim accommodatieIDs = accommodaties.Select(Function(a) a.ID)
        ' The cutoff includes the current time, so it is this moment yesterday. A Datum at
        ' midnight yesterday is excluded, while one at midnight today is kept.
        Dim currentDate = Date.Now.AddDays(-1)

        ' Only undeleted, enabled rows that are flagged as arrival days and not tied to an
        ' arrangement are kept. Distinct removes duplicate accommodation and date pairs before
        ' grouping.
        Dim dict = (From b In unitOfWork.Boekingstabel.AsNoTracking
                    Where b.IsDeleted Is Nothing AndAlso b.Uitgeschakeld = False AndAlso b.AccommodatieID IsNot Nothing AndAlso b.ArrangementID Is Nothing AndAlso accommodatieIDs.Contains(b.AccommodatieID.Value) AndAlso b.IsAankomstDag = True AndAlso b.Datum > currentDate
                    Select New With {.ID = b.AccommodatieID.Value, b.Datum}).Distinct.GroupBy(Function(k) k.ID).ToDictionary(Function(k) k.Key, Function(g) g.Select(Function(a) a.Datum))

        For Each accommodatie In accommodaties
            ' GetValueOrDefault returns Nothing for an accommodation without arrival days, so the
            ' null-conditional ToList yields Nothing and the If falls back to an empty list.
            accommodatie.AankomstDagen = If(dict.GetValueOrDefault(accommodatie.ID)?.ToList, New List(Of Date))
        Next
    End Sub

    Public Shared Sub FillBlokkering(accommodaties As List(Of Accommodatie), unitOfWork As UnitOfWork)
        Dim accommodatieIDs = accommodaties.Select(Function(a) a.ID)

        ' Rows are grouped by accommodation ID, and each dictionary value is the group itself,
        ' enumerated later per accommodation.
        Dim blokkeringenPerRecreatie = (From a In unitOfWork.AccommodatieBlokkering.AsNoTracking
                                        Where accommodatieIDs.Contains(a.Accommodatie)).GroupBy(Function(k) k.Accommodatie).ToDictionary(Function(k) k.Key)


        For Each accommodatie In accommodaties
            accommodatie.AccommodatieBlokkering = If(blokkeringenPerRecreatie.GetValueOrDefault(accommodatie.ID)?.ToList, New List(Of AccommodatieBlokkering))
        Next
    End Sub

    Public Shared Sub FillKlant(accommodaties As List(Of Accommodatie), unitOfWork As UnitOfWork)
        Dim klantIds = accommodaties.Select(Function(a) a.Eigenaar)

        Dim klanten = (From a In unitOfWork.Klant.AsNoTracking
                       Where klantIds.Contains(a.ID)).ToDictionary(Function(a) a.ID)

        For Each accommodatie In accommodaties
            ' An accommodation without an owner keeps whatever Klant it already had. An owner ID
            ' missing from the query result sets Klant to Nothing.
            If accommodatie.Eigenaar.HasValue Then
                accommodatie.Klant = klanten.GetValueOrDefault(accommodatie.Eigenaar.Value)
            End If
        Next
    End Sub

    Public Shared Sub FillReserveringGroep(accommodaties As List(Of Accommodatie), unitOfWork As UnitOfWork)
        Dim reserveringGroepIds = accommodaties.Select(Function(a) a.ReserveringGroepID)

        Dim reserveringGroepen = (From a In unitOfWork.ReserveringGroep.AsNoTracking
                                  Where reserveringGroepIds.Contains(a.ID)).ToDictionary(Function(a) a.ID)

        For Each accommodatie In accommodaties
            ' As with FillKlant, a missing group ID leaves ReserveringGroep untouched, while an ID
            ' not found in the query sets it to Nothing.
            If accommodatie.ReserveringGroepID.HasValue Then
                accommodatie.ReserveringGroep = reserveringGroepen.GetValueOrDefault(accommodatie.ReserveringGroepID.Value)
            End If
        Next
    End Sub

End Class
End Namespace
