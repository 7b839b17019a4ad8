''' <summary>
''' Holds one record made of an integer number and a text description. The constructor fills both
''' fields, and the properties let callers read or replace either value later without any
''' validation.
''' </summary>
Public Class Grootboekrekening
    Private varNummer As Integer
    Private varOmschrijving As String

    Public Sub New(nummer As Integer, omschrijving As String)
        varNummer = nummer
        varOmschrijving = omschrijving
    End Sub

    Public Property Nummer As Integer
        Get
            Return varNummer
        End Get
        Set(value As Integer)
            varNummer = Value
        End Set
    End Property
    Public Property Omschrijving As String
        Get
            Return varOmschrijving
        End Get
        Set(value As String)
            varOmschrijving = Value
        End Set
    End Property


End Class
