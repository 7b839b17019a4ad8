' Holds the figures of a final settlement (rent, commission, extra charges split over VAT bases A,
' B, C and zero, advance and amounts due) together with the owner, the settings, the reservation
' lines and the extra details. Settled invoices are stored as a list of ids. They are turned into
' ReserveringPlaceholder objects on demand, each fetched through
' ReserveringLijstController.FetchByID with the instance's unit of work. Either constructor loads
' the settings and sets that unit of work, and Dispose later disposes it, so the invoice lookups
' depend on it not yet being disposed.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Namespace Controllers
    Public Class EindAfrekening
        Implements IDisposable


        Public Property Id As Integer
        Public Property Nummer As Integer
        Public Property Datum As Date
        Public Property FactuurDatum As Date
        Public Property Vanaf As Date
        Public Property TotEnMet As Date
        Public Property TotaalHuurInclusiefBtw As Decimal
        Public Property TotaalHuurExclusiefBtw As Decimal
        Public Property TotaalHuurBtw As Decimal
        Public Property TotaalHuurBtwPercentage As Decimal
        Public Property ProvisieExclusiefBtw As Decimal
        Public Property ProvisieBtw As Decimal
        Public Property ProvisiePercentage As Decimal?
        Public Property ProvisieInclusiefBtw As Decimal
        Public Property ProvisieBtwPercentage As Decimal
        Public Property TotaalExtraInclusiefBtw As Decimal
        Public Property TotaalExtraExclusiefBtw As Decimal
        Public Property TotaalExtraGrondslagA As Decimal
        Public Property TotaalExtraGrondslagB As Decimal
        Public Property TotaalExtraGrondslagC As Decimal
        Public Property TotaalExtraGrondslagNul As Decimal
        Public Property TotaalExtraBtwA As Decimal
        Public Property TotaalExtraBtwB As Decimal
        Public Property TotaalExtraBtwC As Decimal
        Public Property TotaalExtraBtwNul As Decimal
        Public Property TotaalExtraBtwPercentageA As Decimal
        Public Property TotaalExtraBtwPercentageB As Decimal
        Public Property TotaalExtraBtwPercentageC As Decimal
        Public Property TotaalExtraBtwPercentageNul As Decimal
        Public Property AfTeDragenOmzet As Decimal
        Public Property Eigenaar As KlantPlaceholder
        Public Property Instellingen As InstellingPlaceholder
        ''' <summary>
        ''' These collections start empty rather than Nothing, so callers can add lines without
        ''' checking first.
        ''' </summary>
        Public Property Reserveringen As List(Of EindAfrekeningRegel) = New List(Of EindAfrekeningRegel)
        Public Property ExtraRegels As List(Of EindAfrekeningExtraRegel) = New List(Of EindAfrekeningExtraRegel)
        Public Property ExtraDetails As List(Of Extra) = New List(Of Extra)
        Public Property Voorschot As Decimal
        Public Property VerrekeningVorigVoorschot As Decimal
        ''' <summary>
        ''' Ids of the invoices settled against this one; the VerrekendeFacturen overload that takes
        ''' controllers builds its cached placeholder list from these.
        ''' </summary>
        Public Property VerrekendeFactuurIds As List(Of Integer) = New List(Of Integer)
        Private _verrekendeFacturen As List(Of ReserveringPlaceholder) = New List(Of ReserveringPlaceholder)
        ''' <summary>
        ''' Returns the cache as it stands, without loading anything; it stays empty until the
        ''' overload that takes controllers has filled it.
        ''' </summary>
        Public ReadOnly Property VerrekendeFacturen As List(Of ReserveringPlaceholder)
            Get
                Return _verrekendeFacturen
            End Get
        End Property
        ''' <summary>
        ''' Fills the cache lazily. Example: with ids {4, 9} and an empty cache, the counts 2 and 0
        ''' differ, so the cache is cleared and both invoices are fetched. A second read with the
        ''' same two ids returns the cached list without going to the database.
        ''' </summary>
        Public ReadOnly Property VerrekendeFacturen(instellingenController As ISettingsController, customerController As ICustomerController, paymentmethodsController As IBookkeepingController) As List(Of ReserveringPlaceholder)
            Get
                If VerrekendeFactuurIds.Count <> _verrekendeFacturen.Count Then
                    _verrekendeFacturen.Clear()

                    For Each idFactuur As Integer In VerrekendeFactuurIds
                        ' Without a settings controller the shorter placeholder constructor is
                        ' used; otherwise all three controllers and the unit of work are passed
                        ' on.
                        If instellingenController Is Nothing Then
                            _verrekendeFacturen.Add(New ReserveringPlaceholder(ReserveringLijstController.FetchByID(idFactuur, _unitOfWork), False))
                        Else
                            _verrekendeFacturen.Add(New ReserveringPlaceholder(ReserveringLijstController.FetchByID(idFactuur, _unitOfWork), instellingenController, customerController, paymentmethodsController, _unitOfWork, False))
                        End If
                    Next
                End If

                Return _verrekendeFacturen
            End Get
        End Property

        Public Property TotaalInclusiefBtw As Decimal?
        Public Property Betaald As Decimal?
        Public Property Openstaand As Decimal?

        ''' <summary>
        ''' Reads the settings from the shared settings manager instance and opens its own unit of
        ''' work on the EF connection string.
        ''' </summary>
        Sub New()
            Instellingen = New InstellingPlaceholder()
            Instellingen.LoadInstellingen(InstellingenBeheerController.InstanceGet().GetObservableObject, 0, New Generic.List(Of PrintField)())

            _unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
        End Sub

        ''' <summary>
        ''' Uses the settings and unit of work given by the caller; Dispose disposes this unit of
        ''' work as well, so the caller hands over ownership of it.
        ''' </summary>
        Sub New(instelling As Instelling, unitOfWork As IUnitOfWork)
            Instellingen = New InstellingPlaceholder()
            Instellingen.LoadInstellingen(instelling, 0, New Generic.List(Of PrintField)())

            _unitOfWork = unitOfWork
        End Sub


#Region "IDisposable Support"
        Private _unitOfWork As IUnitOfWork
        Private disposedValue As Boolean ' Om overbodige aanroepen op te sporen

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only the first call made with disposing set disposes the unit of work; any later
            ' call does nothing.
            If Not Me.disposedValue Then
                If disposing Then
                    _unitOfWork.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' Deze code is door Visual Basic toegevoegd om de klasse goed te kunnen implementeren.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Wijzig deze code niet. Plaats de opschoonactie in de methode Dispose(disposing As Boolean).
            Dispose(True)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' One extra charge line, with its amount excluding and including VAT, the VAT amount and the
    ''' VAT percentage.
    ''' </summary>
    Public Class Extra
        Public Property Omschrijving As String
        Public Property Arrangement As String
        Public Property BedragExclusief As Decimal
        Public Property BedragInclusief As Decimal
        Public Property BtwBedrag As Decimal
        Public Property BtwPercentage As Decimal
    End Class
End Namespace
