' Holds the fields of a partial form class that observes InstellingenOnline with ViewUpdateArgs:
' two controllers, a PaymentProvider and two Boolean flags shared with the class's other parts.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers

Partial Public Class frmOnlineInstellingen
    Implements IObserver(Of InstellingenOnline, ViewUpdateArgs)

    ''' <summary>
    ''' ReadOnly, so both controllers can be assigned only in a constructor or initializer of this
    ''' class.
    ''' </summary>
    Private ReadOnly varController As OnlineInstellingenBeheerController
    Private ReadOnly varInstellingenController As InstellingenBeheerController

    Private currentPaymentProviderInDatabase As PaymentProvider
    Private varInViewUpdate As Boolean

    Private _inInitTemplates As Boolean

End Class
