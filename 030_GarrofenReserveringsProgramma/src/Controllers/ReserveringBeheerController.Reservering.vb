' Adds one extra-cost line to a filtered set of reservations. A single query selects the
' reservations, then the whole selection is checked. Each reservation is then loaded, changed and
' saved through its own ReserveringBeheerController instance.
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.Helpers
Imports Garrofen.Shared
Imports Garrofen.WebApi.ServiceModel
Imports ServiceStack
Imports ServiceStack.Text
Imports Z.EntityFramework.Plus

Namespace Controllers

Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IDisposable, IReserveringBeheerController
    ''' <summary>
    ''' The status list must not be empty. All four date bounds and both reservation-number bounds
    ''' are inclusive.
    ''' </summary>
    Public Shared Sub KostenAanReserveringenToevoegen(statussen As List(Of ReserveringStatus), aankomstVanaf As Date, aankomstTotEnMet As Date, vertrekVanaf As Date, vertrekTotEnMet As Date, reserveringsnummerVanaf As Integer, reserveringsnummerTotEnMet As Integer, kosten As ExtraKosten, accIds As List(Of Integer))
        'Validate
        If Not statussen.Any Then Throw New Exception(My.Resources.ControllerStrings.GeenReserveringsstatussenGekozen)
        Dim selectieReserveringIDs As List(Of Reservering)
        Using ctx = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' This query stays an IQueryable, so Entity Framework folds it into the main query as
            ' a NOT IN subquery. Reservations that already have a line carrying this cost are
            ' therefore left out.
            Dim resemIDs As IQueryable(Of Integer) = ctx.ReserveringRegel.
                FindWhere(Function(r) r.Extrakosten IsNot Nothing AndAlso r.Extrakosten.Value = kosten.ID).
                Select(Function(r) r.Reservering)
            ' TruncateTime drops the time part before comparing. A reservation arriving in the
            ' afternoon of the upper bound day still matches.
            selectieReserveringIDs = ctx.Reservering.IncludeOptimizedByPath("ReserveringRegel").
                Where(Function(r) statussen.Contains(r.Status) And r.IsDeleted = Nothing And
                      DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date And DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date And
                      DbFunctions.TruncateTime(r.Vertrekdatum) >= vertrekVanaf.Date And DbFunctions.TruncateTime(r.Vertrekdatum) <= vertrekTotEnMet.Date And
                      r.Reserveringnummer >= reserveringsnummerVanaf And r.Reserveringnummer <= reserveringsnummerTotEnMet And Not resemIDs.Contains(r.ID)).
                Select(Function(r) r).ToList
        End Using
        ' Both checks run on the full selection before any reservation is changed. If even one
        ' reservation fails either check, nothing is modified.
        If selectieReserveringIDs.Where(Function(r) r.VerwerktInEindafrekening > 0).Select(Function(r) r).Any Then Throw New Exception(My.Resources.ControllerStrings.ErZittenReserveringenInDeSelectieDieAlZijn)
        If selectieReserveringIDs.Where(Function(r) r.VerzamelFactuurID > 0).Select(Function(r) r).Any Then Throw New Exception(My.Resources.ControllerStrings.ErZittenFacturenInDieVerwerktZijnInEenVerz)
        For Each geselecteerdeReservering In selectieReserveringIDs
            Using reserveringController = New ReserveringBeheerController
                reserveringController.Read(geselecteerdeReservering.ID)
                'We willen niet meerdere extra kosten op zelfde 
                If accIds.Any(Function(accId) reserveringController.HeeftExtraKosten(accId)) Then
                    Dim resregID As Integer
                    ' Each Blokkering row is locked before the cost row is added and before
                    ' WijzigBlokkering runs.
                    For index = 0 To reserveringController.Reservering.ReserveringRegel.Count - 1
                        If reserveringController.Reservering.ReserveringRegel(index).RegelSoort = RegelSoort.Blokkering Then reserveringController.LockRow(index, True)
                    Next
                    ' AddReserveringRegel returns the ID of the new row, and WijzigCode uses that
                    ' ID to place the cost on it.
                    resregID = reserveringController.AddReserveringRegel(RegelSoort.Kosten)
                    reserveringController.WijzigBlokkering(False, False)
                    reserveringController.WijzigCode(resregID, kosten)
                    ' Each reservation is saved on its own. If a later save throws, the
                    ' reservations already saved keep their new cost line.
                    reserveringController.Update(UpdateCheckAction.ThrowException, False, True, False)
                End If
            End Using
        Next
    End Sub

End Class
End Namespace
