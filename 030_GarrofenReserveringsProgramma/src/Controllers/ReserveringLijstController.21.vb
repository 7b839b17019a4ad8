' Attaches related data to a list of reservations with batched no-tracking queries: one query
' fetches every related row, then each reservation is matched in memory. Both helpers change the
' given list in place and return it, so calls can be chained.
Imports System.Data.Entity
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Shared
Imports Garrofen.SvcClients
Imports Garrofen.Twilio
Imports GARROFEN.w2s
Imports BSN.UtilityService.Client
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Docking
Imports DevExpress.Utils.Animation
Imports DevExpress.XtraEditors
Imports GarrofenMail
Imports DevExpress.XtraPrinting
Imports ServiceStack
Imports DevExpress.XtraExport.Helpers
Imports ServiceStack.Text
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.XtraPrinting.Drawing
Imports System.Windows.Forms
Imports Garrofen.Gateways
Imports DevExpress.DataProcessing.InMemoryDataProcessor

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Functions - Properties"
    Private Shared Function FillReserveringRegel(reserveringen As List(Of Reservering), unitOfWork As IUnitOfWork) As List(Of Reservering)

        Dim ids = reserveringen.Select(Function(ma) ma.ID)
        ' The deferred ids sequence becomes a single Contains filter, so one round trip loads the
        ' rules for all reservations; AsNoTracking keeps them out of change tracking.
        Dim resRegels As List(Of ReserveringRegel) = unitOfWork.ReserveringRegel.AsNoTracking.Where(Function(a) ids.Contains(a.Reservering)).ToList()

        For Each res In reserveringen
            ' A reservation without rows gets an empty list, not Nothing.
            res.ReserveringRegel = resRegels.Where(Function(a) a.Reservering = res.ID).ToList()
        Next

        Return reserveringen
    End Function

    Private Shared Function FillKlant(reserveringen As List(Of Reservering), unitOfWork As IUnitOfWork) As List(Of Reservering)

        Dim ids = reserveringen.Select(Function(ma) ma.ID)
        Dim klanten As List(Of Klant) = unitOfWork.Klant.AsNoTracking.Where(Function(a) ids.Contains(a.ID)).ToList()

        For Each res In reserveringen
            ' Reads res.Klant.ID, so each reservation must already hold a Klant; without a
            ' matching loaded row it becomes Nothing.
            res.Klant = klanten.Where(Function(a) a.ID = res.Klant.ID).FirstOrDefault()
        Next

        Return reserveringen
    End Function

#End Region

End Class
End Namespace
