''' <summary>
''' Data holder for one discount line on a report: its name, amount and description, plus an IsActie
''' flag the caller sets. The class itself never sets or checks the flag, and it stores every value
''' as given.
''' </summary>
Public Class KortingPlaceHolder
    Private _Naam As String
    Public Property Naam As String
        Get
            Return _Naam
        End Get
        Set(value As String)
            _Naam = value
        End Set
    End Property

    Private _Bedrag As Decimal
    Public Property Bedrag As Decimal
        Get
            Return _Bedrag
        End Get
        Set(value As Decimal)
            _Bedrag = value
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

    Private _IsActie As Boolean
    Public Property IsActie As Boolean
        Get
            Return _IsActie
        End Get
        Set(value As Boolean)
            _IsActie = value
        End Set
    End Property
End Class
