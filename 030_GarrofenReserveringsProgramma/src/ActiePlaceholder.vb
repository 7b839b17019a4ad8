' Holds the display values of one promotion. LoadActie copies its name, one kind of discount and
' the description for a given country from an Actie, and the four properties expose them. Passing
' Nothing leaves every value as it was.
Imports Garrofen.Data.Models

Public Class ActiePlaceHolder
    Private _Bedragkorting As Decimal
    Private _Percentage As Decimal
    Private _Omschrijving As String
    Private _Naam As String

    Public Sub LoadActie(actie As Actie, land As Long)
        If actie Is Nothing = False Then
            Naam = actie.Naam
            ' A first discount period with Regelnummer 0 means the discount is a percentage;
            ' otherwise the promotion's Waarde is taken as a fixed amount. Only one of the two is
            ' written, so on a fresh instance the other stays 0.
            If actie.Kortingperiode1.Regelnummer = 0 Then
                Percentage = actie.Kortingperiode1.Percentage
            Else
                Bedragkorting = actie.Waarde
            End If
            ' The first description whose Land equals the argument wins; with no match
            ' Omschrijving keeps its earlier value.
            For Each o In actie.ActieOmschrijving
                If o.Land = land Then
                    Omschrijving = o.Omschrijving
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Property Bedragkorting As Decimal
        Get
            Return _Bedragkorting
        End Get
        Set(value As Decimal)
            _Bedragkorting = value
        End Set
    End Property

    Public Property Percentage As Decimal
        Get
            Return _Percentage
        End Get
        Set(value As Decimal)
            _Percentage = value
        End Set
    End Property

    Public Property Omschrijving As String
        Get
            Return _Omschrijving
        End Get
        Set(value As String)
            _Omschrijving = value
        End Set
    End Property

    Public Property Naam As String
        Get
            Return _Naam
        End Get
        Set(value As String)
            _Naam = value
        End Set
    End Property
End Class
