' Computes, for one owner, the share of advance payments on reservations that are not yet settled
' in a final statement. GetBedragVooruitBetalingen finds the owner's accommodations and builds one
' query over reservation lines for them. It narrows that query to a date window and sums the paid
' amounts in the database. It then applies the configured advance-payment percentage.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports System.Data.Entity
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports System.Linq.Expressions
Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Controllers
Partial Public Class EindafrekeningController


    Public Event OnBeforeGenereerEindafrekening As EventHandler(Of BeforeGenereerEindafrekeningArgs)

    Private Const conTotaalHuur As String = "TOTAALHUUR"
    Private Const conTotaalExtra As String = "TOTAALEXTRA"
    Private Const conTotaalProvisie As String = "TOTAALPROVISIE"
    Private Const conTotaalProvisieBtw As String = "TOTAALPROVISIEBTW"
    Private Const conTotaalAfTeDragen As String = "TOTAALAFTEDRAGEN"
    Private Const conTotaalVooruitBetaald As String = "TOTAALVOORUITBETAALD"
    Private Const conTotaalVoorigVoorschot As String = "TOTAALVOORIGVOORSCHOT"

    ''' <summary>
    ''' opvertrekDatum picks whether the window is measured on departure date or arrival date.
    ''' </summary>
    Public Shared Function GetBedragVooruitBetalingen(ByVal eigenaar As Integer, totEnMet As Date, ByVal betalingenTotEnMet As Date?, opvertrekDatum As Boolean) As Decimal

        Dim totaal As Decimal?

        Using unit As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

            ' This query is not run on its own here; it becomes a subquery inside the reservation
            ' query below.
            Dim accoIDs = (From acc In unit.Accommodatie.FindAll Where acc.Eigenaar = eigenaar).Select(Function(x) x.ID)

            ' Keeps confirmed or invoiced, non-deleted reservations with a line for one of the
            ' owner's accommodations that is not yet processed in a final statement.
            Dim reserveringen = From r In unit.Reservering.FindAll
                                Join rr In unit.ReserveringRegel.FindAll On r.ID Equals rr.Reservering
                                Where (r.Status = ReserveringStatus.Bevestiging Or r.Status = ReserveringStatus.Factuur) And rr.VerwerktInEindafrekening Is Nothing And r.IsDeleted Is Nothing And accoIDs.Contains(rr.Accommodatie.Value)
                                Select r

            'Aanbetaling
            If (betalingenTotEnMet IsNot Nothing) Then
                'Alleen reserveringen onder control voeren die in deze periode vertrokken is.
                If opvertrekDatum Then
                    ' The lower bound excludes the totEnMet day itself, and the upper bound
                    ' includes betalingenTotEnMet.
                    reserveringen = From r In reserveringen Where (DbFunctions.TruncateTime(r.Vertrekdatum).Value > totEnMet.Date) AndAlso (DbFunctions.TruncateTime(r.Vertrekdatum).Value <= betalingenTotEnMet.Value)
                Else
                    'Bereken het bedrag over de boekigen die in de periode verwerkt zijn (op aankomstdatum in de periode)
                    reserveringen = From r In reserveringen Where (DbFunctions.TruncateTime(r.Aankomstdatum).Value > totEnMet.Date) AndAlso (DbFunctions.TruncateTime(r.Aankomstdatum).Value <= betalingenTotEnMet.Value)
                End If
            Else
                'Bereken het bedrag over alle boekigen die op, of NA de laatste afrekendatum zijn vertrokken 
                If opvertrekDatum Then
                    ' With no upper date, every later departure or arrival counts.
                    reserveringen = From r In reserveringen Where (DbFunctions.TruncateTime(r.Vertrekdatum).Value > totEnMet.Date)
                Else
                    reserveringen = From r In reserveringen Where (DbFunctions.TruncateTime(r.Aankomstdatum).Value > totEnMet.Date)
                End If
            End If

            ' Summing nullable amounts over no rows gives Nothing rather than 0.
            totaal = reserveringen.Sum(Function(x) x.Betaald)
        End Using

        Dim perc = InstellingenBeheerController.InstanceGet.GetObservableObject.PercentageVooruitBetalingen

        ' For example, 2000 paid with a percentage of 30 gives 20 × 30 = 600.
        Dim totaalPerc = (totaal / 100) * perc

        ' A Nothing total stays Nothing through the arithmetic, so this returns 0.
        Return totaalPerc.GetValueOrDefault

    End Function

End Class
End Namespace
