Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Business.Models.Invoices
Imports Garrofen.Business.Models.Upsells
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Models.Locations
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Extensions
Imports Garrofen.ReserveringsProgramma.UserControls
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Partial Public Class usrReserveringEditor
    Inherits XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)

    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

End Class
