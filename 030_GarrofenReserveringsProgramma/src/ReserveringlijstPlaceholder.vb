' Wraps a set of reservations for a list report. The constructor turns each Reservering into a
' ReserveringPlaceholder and orders them, and KostenTotalen sums extra-cost quantities across the
' whole list. Totals are rebuilt from the current items on every read, so adding or removing
' reservations shows up at once.
Imports Garrofen.Data.Models

Public Class KostenTotalen
    Private _Kosten As String
    Public Property Kosten As String
        Get
            Return _Kosten
        End Get
        Set(value As String)
            _Kosten = value
        End Set
    End Property

    Private _Aantal As Decimal
    Public Property Aantal As Decimal
        Get
            Return _Aantal
        End Get
        Set(value As Decimal)
            _Aantal = value
        End Set
    End Property

    Private _Termijn As Decimal
    Public Property Termijn As Decimal
        Get
            Return _Termijn
        End Get
        Set(value As Decimal)
            _Termijn = value
        End Set
    End Property

    Private _AltijdToevoegen As Boolean
    Public Property AltijdToevoegen As Boolean
        Get
            Return _AltijdToevoegen
        End Get
        Set(value As Boolean)
            _AltijdToevoegen = value
        End Set
    End Property
End Class


Public Class ReserveringlijstPlaceholder
    Inherits List(Of ReserveringPlaceholder)
    ''' <summary>
    ''' Groups lines by the cost's Land 1 description, so two cost items sharing that text are
    ''' merged. Example: two lines for one cost with Aantal 2 and 3 and Termijn Nothing and 1.5 give
    ''' one total of Aantal 5 and Termijn 1.5. AltijdToevoegen comes from the first line seen, and
    ''' assigning a list has no effect.
    ''' </summary>
    Public Property KostenTotalen As List(Of KostenTotalen)
        Get
            Dim lijst = New List(Of KostenTotalen)
            For Each r In Me
                For Each kr In r.ReserveringRegels
                    If kr.ExtraKosten IsNot Nothing AndAlso kr.ExtraKosten.Id > 0 Then
                        Dim totaal = lijst.Find(Function(k) k.Kosten = kr.ExtraKosten.NederlandseOmschrijving)
                        If totaal IsNot Nothing Then
                            totaal.Aantal += kr.Aantal.GetValueOrDefault()
                            totaal.Termijn += kr.Termijn.GetValueOrDefault()
                        Else
                            lijst.Add(New KostenTotalen With {.Aantal = kr.Aantal.GetValueOrDefault(), .Termijn = kr.Termijn.GetValueOrDefault(), .Kosten = kr.ExtraKosten.NederlandseOmschrijving, .AltijdToevoegen = kr.ExtraKosten.AltijdToevoegen})
                        End If
                    End If
                Next
            Next

            Return lijst
        End Get
        Set(value As List(Of KostenTotalen))
        End Set
    End Property

    Public Sub New(reserveringen As List(Of Reservering))
        For Each r In reserveringen
            Me.Add(New ReserveringPlaceholder(r, True))
        Next

        ' Orders by arrival date without the time, then by Accommodatie with Nothing treated as an
        ' empty string, using a culture-sensitive string comparison. A Nothing item is put ahead
        ' of real ones.
        Sort(Function(a As ReserveringPlaceholder, b As ReserveringPlaceholder)
                 If a Is Nothing Then
                     Return -1
                 ElseIf b Is Nothing Then
                     Return +1
                 Else
                     Dim cmp As Integer
                     cmp = a.Aankomstdatum.Date.CompareTo(b.Aankomstdatum.Date)
                     If cmp = 0 Then
                         cmp = If(a.Accommodatie, "").CompareTo(If(b.Accommodatie, ""))
                     End If
                     Return cmp
                 End If
             End Function)

    End Sub

End Class
