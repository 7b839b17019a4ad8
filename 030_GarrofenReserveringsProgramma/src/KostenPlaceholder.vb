' Copies one extra-cost item into a flat object for reports and screens. LoadKosten reads the
' fixed fields of an ExtraKosten and the description for the requested country. It also reads,
' separately, the description stored for Land 1, which ReserveringlijstPlaceholder uses as the key
' for its cost totals. The public properties wrap the private fields one to one, without
' conversion. Passing Nothing to LoadKosten leaves the object unchanged.
Imports Garrofen.Data.Models

Public Class KostenPlaceholder
    Private varAltijdToevoegen As Boolean
    ''' <summary>
    ''' Nullable, so a missing VAT rate on the source stays Nothing instead of turning into 0; the
    ''' price kind below works the same way.
    ''' </summary>
    Private varBtwPercentage As Long?
    Private varCode As String
    Private varEenheid As String
    Private varKortingOvernemen As Boolean
    Private varMemo As String
    Private varOmschrijving As String
    Private varPrijsInclusiefBtw As Decimal
    Private varPrijsSoort As PrijsSoort?
    Private varID As Long
    Private _Groep As String

    Public Sub LoadKosten(kosten As ExtraKosten, land As Long)
        If kosten Is Nothing = False Then
            varAltijdToevoegen = kosten.AltijdToevoegen
            varBtwPercentage = kosten.BtwPercentage
            varCode = kosten.Code
            varEenheid = kosten.Eenheid
            varKortingOvernemen = kosten.KortingOvernemen
            PayOnArrival = kosten.PayOnArrival

            ' The loop does not stop early, so if several rows share a country, the last one wins.
            ' With land 1 the same row fills both descriptions. With no matching row, Omschrijving
            ' keeps its earlier value.
            For Each lk In kosten.ExtraKostenLand
                If lk.Land = land Then
                    varOmschrijving = lk.Omschrijving
                End If

                ' Read whatever country was requested, so every placeholder for this cost carries
                ' the same text; totals across reservations are keyed on it.
                If lk.Land = 1 Then
                    NederlandseOmschrijving = lk.Omschrijving
                End If
            Next

            varMemo = kosten.Memo
            varPrijsInclusiefBtw = kosten.PrijsInclusiefBtw
            varPrijsSoort = kosten.PrijsSoort
            varID = kosten.ID
            Groep = kosten.Group
            OmzetVoorEigenaar = kosten.OmzetVoorEigenaar
        End If
    End Sub

    Public Property Groep As String
        Get
            Return _Groep
        End Get
        Set(value As String)
            _Groep = value
        End Set
    End Property

    Private _NederlandseOmschrijving As String
    Public Property NederlandseOmschrijving As String
        Get
            Return _NederlandseOmschrijving
        End Get
        Set(value As String)
            _NederlandseOmschrijving = value
        End Set
    End Property

    Private _OmzetVoorEigenaar As Boolean
    Public Property OmzetVoorEigenaar As Boolean
        Get
            Return _OmzetVoorEigenaar
        End Get
        Set(value As Boolean)
            _OmzetVoorEigenaar = value
        End Set
    End Property

    Private _PayOnArrival As Boolean
    Public Property PayOnArrival As Boolean
        Get
            Return _PayOnArrival
        End Get
        Set(value As Boolean)
            _PayOnArrival = value
        End Set
    End Property


    ''' <summary>
    ''' ReserveringlijstPlaceholder.KostenTotalen treats an Id of 0 or below as no real cost item
    ''' and leaves it out of the totals.
    ''' </summary>
    Public Property Id As Long
        Get
            Return Me.varID
        End Get
        Set(value As Long)
            Me.varID = value
        End Set
    End Property

    Public Property Code As String
        Get
            Return Me.varCode
        End Get
        Set(value As String)
            Me.varCode = value
        End Set
    End Property

    Public Property Omschrijving As String
        Get
            Return Me.varOmschrijving
        End Get
        Set(value As String)
            Me.varOmschrijving = value
        End Set
    End Property

    Public Property Eenheid As String
        Get
            Return Me.varEenheid
        End Get
        Set(value As String)
            Me.varEenheid = value
        End Set
    End Property

    Public Property PrijsInclusiefBtw As Decimal
        Get
            Return varPrijsInclusiefBtw
        End Get
        Set(value As Decimal)
            Me.varPrijsInclusiefBtw = value
        End Set
    End Property

    Public Property AltijdToevoegen As Boolean
        Get
            Return Me.varAltijdToevoegen
        End Get
        Set(value As Boolean)
            Me.varAltijdToevoegen = value
        End Set
    End Property

    Public Property KortingOvernemen As Boolean
        Get
            Return Me.varKortingOvernemen
        End Get
        Set(value As Boolean)
            Me.varKortingOvernemen = value
        End Set
    End Property

    Public Property PrijsSoort As PrijsSoort?
        Get
            Return Me.varPrijsSoort
        End Get
        Set(value As PrijsSoort?)
            Me.varPrijsSoort = value
        End Set
    End Property

    Public Property BtwPercentage As Long?
        Get
            Return Me.varBtwPercentage
        End Get
        Set(value As Long?)
            Me.varBtwPercentage = value
        End Set
    End Property

    Public Property Memo As String
        Get
            Return Me.varMemo
        End Get
        Set(value As String)
            Me.varMemo = value
        End Set
    End Property
End Class
