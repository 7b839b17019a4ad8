''' <summary>
''' Plain data holder for one payment line: its date, its amount, the channel it came through and
''' its reference. Each value sits in its own backing field, with no checks or conversion on get or
''' set.
''' </summary>
Public Class BetalingPlaceHolder
    Private _Datum As DateTime
    Public Property Datum As DateTime
        Get
            Return _Datum
        End Get
        Set(value As DateTime)
            _Datum = value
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

    Private _Via As String
    Public Property Via As String
        Get
            Return _Via
        End Get
        Set(value As String)
            _Via = value
        End Set
    End Property

    Private _Referentie As String
    Public Property Referentie As String
        Get
            Return _Referentie
        End Get
        Set(value As String)
            _Referentie = value
        End Set
    End Property
End Class
