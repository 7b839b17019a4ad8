' Builds a list of customer placeholders, one per Klant in the order given, each made by
' KlantPlaceholderHelper.LoadKlant. The parameterless constructor gives an empty list.
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data.Models

Public Class KlantenLijstPlaceholder
    Inherits List(Of KlantPlaceholder)
    Public Sub New()
        'NO ACTION
    End Sub

    Public Sub New(list As IEnumerable(Of Klant))
        For Each k In list
            Me.Add(KlantPlaceholderHelper.LoadKlant(k))
        Next
    End Sub
End Class
