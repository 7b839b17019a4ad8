' Holds two independent shared helpers of the settlement controller: one returns IDs of
' non-cancelled reservations the caller does not already have, and the other copies an owner extra
' line into a settlement extra line.
Imports System.Data.Entity
Imports Garrofen.ReserveringsProgramma.WebControllers
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus
Imports System.Net.Http


Namespace Controllers
Partial Public Class EindafrekeningController

    Public Shared Function GetEindafrekeningenForWeb(existingIds As Integer()) As List(Of Integer)

        ' An empty array becomes {-1}, so the exclusion filter always gets one value; it excludes
        ' nothing unless an ID is -1.
        If existingIds.Count = 0 Then
            existingIds = {-1}
        End If

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)

            Dim dbQry = uow.Reservering _
                           .IncludeOptimizedByPath("Klant.Taal1") _
                           .IncludeOptimizedByPath("Klant.Land1") _
                           .Where(Function(r) r.Status <> ReserveringStatus.Geannuleerd AndAlso Not existingIds.Contains(r.ID)) _
                           .Select(Function(r) r.ID)

            ' The IDs are loaded here, inside the Using block, before the unit of work is
            ' disposed.
            Return dbQry.ToList

        End Using

    End Function

    ''' <summary>
    ''' Totaal and HuurInclusief both take PrijsInclusief; for example, 121 inclusive and 100
    ''' exclusive give HuurBtw 21.
    ''' </summary>
    Private Shared Function GetEindafrekeningRegelFromExtraRegel(ByVal regel As AccommodatieEigenaarRegel) As EindAfrekeningExtraRegel

        Return New EindAfrekeningExtraRegel() With {
            .Accommodatie1 = regel.Accommodatie1,
            .Accommodatie = regel.Accommodatie1.Naam,
            .Totaal = regel.PrijsInclusief,
            .Omschrijving = regel.Omschrijving,
            .Provisie = regel.ProvisieBedragInclusief,
            .HuurInclusief = regel.PrijsInclusief,
            .HuurExclusief = regel.PrijsExclusief,
            .HuurBtwPercentage = regel.BtwPercentage,
            .HuurBtw = regel.PrijsInclusief - regel.PrijsExclusief
        }

    End Function


End Class
End Namespace
