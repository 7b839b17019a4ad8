' Validates the reservation's invoice number, forwards channel-originated updates to UpdateAsync,
' and recolours accommodation headers after a check-in change. Every member works on the shared
' varReservering and the shared _UnitOfWork. UpdateFromChannelAsync also sets skipExtraKostenCheck
' before UpdateAsync runs, so UpdateAsync sees that flag.
Imports System.Data.Entity
Imports System.Data.Entity.Core
Imports System.Data.Entity.Core.Metadata.Edm
Imports System.Data.SqlClient
Imports Garrofen.ReserveringsProgramma.Communicatie
Imports Garrofen.Data.ViewModels
Imports System.Drawing
Imports DevExpress.DataProcessing
Imports Garrofen.Shared
Imports DevExpress.XtraReports.Design
Imports System.Reflection.Emit
Imports DevExpress.XtraEditors.Filtering.Templates
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Business.SharedClasses
Imports Garrofen.Data.Services
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared.Classes
Imports System.Data.Entity.Infrastructure
Imports Garrofen.Data.Interfaces
Imports Garrofen.Models.Enums

Namespace Controllers

    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Data.Models.Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController

#Region "Voorgaand Jaar"

#Region "Velden"

#End Region
#End Region

#Region "Properties"

#End Region

#Region "Code"
        ''' <summary>
        ''' An empty invoice number skips the check entirely. A value of 0 is always rejected, and
        ''' any other value must not already be used by another reservation.
        ''' </summary>
        Private Async Function ControleerFactuurnummerAsync() As Task
            If varReservering.Factuurnummer Is Nothing Then Exit Function
            If varReservering.Factuurnummer = 0 Then Throw New ReserveringNummerException("Invoicenumber 0 is not allowed")

            ' The reservation's own ID is excluded from the count, so saving it again with an
            ' unchanged number does not count as a duplicate.
            Dim reserveringen = Await _UnitOfWork.Reservering.FindAll.Where(
                Function(r) r.Factuurnummer = varReservering.Factuurnummer _
                        And r.IsDeleted = Nothing _
                        And r.ID <> varReservering.ID
                        ).CountAsync()
            If reserveringen > 0 Then
                Throw New ReserveringNummerException(My.Resources.ControllerStrings.FactuurnummerBestaatAl & " - " & varReservering.Factuurnummer)
            End If
        End Function
#End Region

        Public Async Function UpdateFromChannelAsync(updateAction As UpdateCheckAction, Optional datumTijdWijzigen As Boolean = True) As Task(Of (Data.Models.Reservering, Data.Models.Reservering)) Implements IReserveringBeheerController.UpdateFromChannelAsync
            ' The flag is set before awaiting UpdateAsync so that the update runs with the
            ' extra-cost check skipped.
            skipExtraKostenCheck = True
            Return Await UpdateAsync(updateAction, False, datumTijdWijzigen, True)
        End Function

        Private Async Function UpdateAvailabilityAsync() As Task
            ' Lines without an accommodation, and check-out lines, are ignored. Each remaining
            ' line's header is awaited in turn and painted IndianRed, but only when the check-in
            ' state has changed.
            For Each regel In varReservering.ReserveringRegel
                If regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort <> Data.Models.RegelSoort.Uitchecken Then
                    If _Ingecheckedgewijzigd = True Then
                        Await AccommodatieBeheerController _
                          .UpdateColorHeaderAsync(regel.Accommodatie, Color.IndianRed.ToArgb, _UnitOfWork)
                    End If
                End If
            Next
        End Function

    End Class

End Namespace
