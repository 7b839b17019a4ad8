' Builds report data for one reservation plus a group of reservations. The settings, customer and
' bookkeeping controllers that the base placeholder needs are resolved from the root container.
' Each reservation in the group is wrapped in a ReserveringPlaceholder.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Unity

Public Class VerzamelfactuurPlaceholder
    Inherits ReportPlaceholder

    ''' <summary>
    ''' Leaves Reserveringen as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(reservering As Garrofen.Data.Models.Reservering, reserveringenLijst As List(Of Garrofen.Data.Models.Reservering))
        MyBase.New(reservering,
                   Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ISettingsController)(),
                   Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.ICustomerController)(),
                   Garrofen.Shared.Container.RootContainer.Resolve(Of Garrofen.Business.Interfaces.IBookkeepingController)(),
                   Nothing)

        Reserveringen = New List(Of ReserveringPlaceholder)
        ' Keeps the input order, so an empty list gives an empty Reserveringen.
        For Each r In reserveringenLijst
            Reserveringen.add(New ReserveringPlaceholder(r, True))
        Next
    End Sub

    Public Property Reserveringen As List(Of ReserveringPlaceholder)
End Class
