''' <summary>
''' Holds a rate plan's Id and name for display; LoadRateplan copies both from a Rateplan and reads
''' its members without checking it for Nothing.
''' </summary>
Public Class RateplanPlaceHolder
    Private _Id As Integer
    Public Property Id As Integer
        Get
            Return _Id
        End Get
        Set(value As Integer)
            _Id = value
        End Set
    End Property

    Private _Naam As String
    Public Property Naam As String
        Get
            Return _Naam
        End Get
        Set(value As String)
            _Naam = value
        End Set
    End Property

    Public Sub LoadRateplan(rateplan As Garrofen.Data.Models.Rateplan)
        Id = rateplan.ID
        Naam = rateplan.Naam
    End Sub

End Class
