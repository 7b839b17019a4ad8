' Gathers an arrangement's name and its two language-specific texts for display. Both constructors
' call LoadPlaceholder, the single-argument one with language 1. The loop takes the first
' ArrangementLand row whose Taal matches and then stops, so later rows for the same language are
' ignored. With no match, both texts stay Nothing on a new instance.
Imports Garrofen.Data.Models

Public Class ArrangementPlaceHolder
    Public Sub New(arrangement As Arrangement)
        LoadPlaceholder(arrangement, 1)
    End Sub

    Public Sub New(arrangement As Arrangement, taal As Integer)
        LoadPlaceholder(arrangement, taal)
    End Sub

    Public Sub LoadPlaceholder(arrangement As Arrangement, taal As Integer)
        If arrangement Is Nothing = False Then
            For Each l In arrangement.ArrangementLand
                If l.Taal = taal Then
                    Omschrijving = l.Omschrijving
                    Beschijving = l.OnlineOmschrijving
                    Exit For
                End If
            Next

            With arrangement
                ' The name is copied whatever the language lookup found.
                Naam = .Naam
            End With
        End If
    End Sub

    Private _Naam As String
    Public Property Naam As String
        Get
            Return _Naam
        End Get
        Set(value As String)
            _Naam = value
        End Set
    End Property

    Private _Omschrijving As String
    Public Property Omschrijving As String
        Get
            Return _Omschrijving
        End Get
        Set(value As String)
            _Omschrijving = value
        End Set
    End Property

    Private _Beschijving As String
    Public Property Beschijving As String
        Get
            Return _Beschijving
        End Get
        Set(value As String)
            _Beschijving = value
        End Set
    End Property
End Class
