' Recalculates commissions for every reservation matching a status list, arrival and departure
' windows and a reservation-number range. One unit of work collects the matching reservation IDs
' and rejects the batch if any is already processed in a final settlement or linked to a
' collective invoice. Each reservation is then loaded into its own controller, commissions are
' recalculated and it is saved on its own.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports System.Data.Entity
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared
Imports DevExpress.XtraEditors
Imports Garrofen.Business.DtoTypes
Imports DevExpress.Utils
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController
        Implements IDisposable

        ''' <summary>
        ''' All bounds are inclusive. Dates are compared by calendar day only, so an arrival at
        ''' 23:00 on aankomstTotEnMet still matches.
        ''' </summary>
        Public Shared Sub ProvisiesInReserveringenHerberekenen(statussen As List(Of ReserveringStatus), aankomstVanaf As Date, aankomstTotEnMet As Date, vertrekVanaf As Date, vertrekTotEnMet As Date, reserveringsnummerVanaf As Integer, reserveringsnummerTotEnMet As Integer, accIds As List(Of Integer))

            ' An empty status list is rejected before any database access instead of silently
            ' matching nothing.
            If Not statussen.Any() Then
                Throw New Exception(My.Resources.ControllerStrings.GeenReserveringsstatussenGekozen)
            End If

            Dim reserveringInfos As List(Of Integer)

            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)

                ' The inner join drops reservations that have no ReserveringRegel rows. Because it
                ' yields one row per rule, Distinct is needed to get each reservation ID once.
                reserveringInfos = uow.Reservering _
                    .IncludeOptimizedByPath("ReserveringRegel") _
                    .Join(uow.ReserveringRegel.FindAll(),
                          Function(r) r.ID,
                          Function(rr) rr.Reservering,
                          Function(r, rr) New With {r, rr}) _
                    .Where(Function(rz) statussen.Contains(rz.r.Status) _
                                And rz.r.IsDeleted Is Nothing _
                                And DbFunctions.TruncateTime(rz.r.Aankomstdatum) >= aankomstVanaf.Date _
                                And DbFunctions.TruncateTime(rz.r.Aankomstdatum) <= aankomstTotEnMet.Date _
                                And DbFunctions.TruncateTime(rz.r.Vertrekdatum) >= vertrekVanaf.Date _
                                And DbFunctions.TruncateTime(rz.r.Vertrekdatum) <= vertrekTotEnMet.Date _
                                And rz.r.Reserveringnummer >= reserveringsnummerVanaf _
                                And rz.r.Reserveringnummer <= reserveringsnummerTotEnMet) _
                    .Select(Function(rz) rz.r.ID) _
                    .Distinct() _
                    .ToList()

                ' Both checks run before anything is changed, so one blocked reservation stops the
                ' whole batch.
                If (uow.Reservering.AsNoTracking.Where(Function(r) reserveringInfos.Contains(r.ID) AndAlso
                                                                       r.VerwerktInEindafrekening > 0).
                    Select(Function(r) r).Any) Then
                    Throw New Exception(My.Resources.ControllerStrings.ErZittenReserveringenInDeSelectieDieAlZijn)
                End If

                If (uow.Reservering.AsNoTracking.Where(Function(r) reserveringInfos.Contains(r.ID) AndAlso
                                                                       r.VerzamelFactuurID > 0).
                    Select(Function(r) r).Any) Then
                    Throw New Exception(My.Resources.ControllerStrings.ErZittenFacturenInDieVerwerktZijnInEenVerz)
                End If

            End Using

            ' This loop runs after the unit of work is disposed. If an exception occurs partway,
            ' reservations handled earlier stay saved.
            For Each rInfo In reserveringInfos
                Using ctrl As New ReserveringBeheerController()
                    ctrl.Read(rInfo)

                    ' Only reservations where HeeftExtraKosten is true for at least one ID in
                    ' accIds are recalculated. An empty accIds skips every reservation.
                    If Not accIds.Any(Function(id) ctrl.HeeftExtraKosten(id)) Then
                        Continue For
                    End If

                    ' Per-accommodation commission is applied only to accommodations with an
                    ' Eigenaar, and only before the reservation-level BerekenProvisie call.
                    For Each acc In ctrl.GetAccommodatiesInReservering()
                        If acc.Eigenaar IsNot Nothing Then
                            ctrl.CalcuateAndApplyCommission(acc.ID)
                        End If
                    Next

                    ctrl.BerekenProvisie(ctrl.Reservering)

                    ' The tour operator's current Provisie percentage is set on the reservation
                    ' before its tour-operator commission is recalculated.
                    If ctrl.Reservering.TouroperatorID IsNot Nothing Then
                        ctrl.WijzigTouroperatorProvisiePercentage(TouroperatorLijstController.InstanceGet().GetById(ctrl.Reservering.TouroperatorID.Value, Nothing).Provisie)
                        ctrl.BerekenTouroperatorProvisie(ctrl.Reservering)
                    End If

                    ctrl.Update(UpdateCheckAction.ThrowException, False, True, False)
                End Using
            Next
        End Sub

    End Class

End Namespace
