' Assembles what a reservation report needs: a ReserveringPlaceholder for the booking, an
' InstellingPlaceholder for the organisation settings, and the VAT-liable flag. The full
' LoadPlaceholder loads the reservation first, then the settings and print fields in the
' customer's language. The line, informational-line and source-reservation properties pass
' straight through to the loaded reservation, so they depend on a LoadPlaceholder call having run.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Utils

Public Class ReportPlaceholder
    Private _bronreservering As ReserveringPlaceholder
    Private varInstellingen As InstellingPlaceholder
    Private varReservering As ReserveringPlaceholder
    Private varBtwPlichtig As Boolean

    ''' <summary>
    ''' Preview path: only the reservation is built, so Instellingen stays Nothing and BtwPlichtig
    ''' stays False unless set by hand.
    ''' </summary>
    Public Sub LoadPlaceholder(reservering As VoorbeeldReservering)
        varReservering = New ReserveringPlaceholder(reservering, False)
    End Sub

    Public Sub New()
        'nothing 
    End Sub

    ''' <summary>
    ''' This constructor disposes all three controllers after loading, so the caller must not use
    ''' them again. The LoadPlaceholder overload below leaves them open for the caller to dispose.
    ''' </summary>
    Public Sub New(reservering As Reservering, instellingenController As ISettingsController, customerController As ICustomerController, paymentmethodsController As IBookkeepingController, Optional unitOfWork As IUnitOfWork = Nothing)
        LoadPlaceholder(reservering, instellingenController, customerController, paymentmethodsController, unitOfWork)
        instellingenController.Dispose()
        customerController.Dispose()
        paymentmethodsController.Dispose()
    End Sub

    Public Sub LoadPlaceholder(reservering As Reservering, instellingenController As ISettingsController, customerController As ICustomerController, paymentmethodsController As IBookkeepingController, Optional unitOfWork As IUnitOfWork = Nothing)
        varReservering = New ReserveringPlaceholder
        varReservering.LoadReservering(reservering, True, instellingenController, customerController, paymentmethodsController, unitOfWork)

        varInstellingen = New InstellingPlaceholder
        Dim instellingen = instellingenController.GetSettingsExtended
        ' The customer's Taal picks the print-field texts; a reservation without a customer, or a
        ' customer without a language, falls back to language 1.
        varInstellingen.LoadInstellingen(instellingen, If(reservering.Klant?.Taal, 1), instellingenController.GetPrintFields)
        varBtwPlichtig = instellingen.BtwPlichtig
    End Sub

    Public Property BtwPlichtig As Boolean
        Get
            Return varBtwPlichtig
        End Get
        Set(value As Boolean)
            varBtwPlichtig = value
        End Set
    End Property

    Public Property Reservering As ReserveringPlaceholder
        Get
            Return Me.varReservering
        End Get
        Set(value As ReserveringPlaceholder)
            Me.varReservering = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until a reservation is loaded; the setter writes into the loaded reservation
    ''' and needs one to exist.
    ''' </summary>
    Public Property ReserveringRegels As List(Of ReserveringregelPlaceholder)
        Get
            If varReservering IsNot Nothing Then
                Return varReservering.ReserveringRegels
            Else
                Return Nothing
            End If
        End Get
        Set(value As List(Of ReserveringregelPlaceholder))
            varReservering.ReserveringRegels = value
        End Set
    End Property

    Public Property InformationalReservationLines As List(Of InformationalReservationLinePlaceholder)
        Get
            If varReservering IsNot Nothing Then
                Return varReservering.InformationalReservationLines
            Else
                Return Nothing
            End If
        End Get
        Set(value As List(Of InformationalReservationLinePlaceholder))
            varReservering.InformationalReservationLines = value
        End Set
    End Property

    Public Property Instellingen As InstellingPlaceholder
        Get
            Return Me.varInstellingen
        End Get
        Set(value As InstellingPlaceholder)
            Me.varInstellingen = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the same object as Bronreservering, taken from the loaded reservation, so a
    ''' reservation must be loaded first.
    ''' </summary>
    Public ReadOnly Property GeannuleerdeFactuur As ReserveringPlaceholder
        Get
            Return varReservering.Bronreservering
        End Get
    End Property

    Public ReadOnly Property Bronreservering As ReserveringPlaceholder
        Get
            Return varReservering.Bronreservering
        End Get
    End Property
End Class
