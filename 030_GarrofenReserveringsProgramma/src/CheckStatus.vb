''' <summary>
''' Event arguments that carry an ImportStatus in IsOk, a description and any related item; ToString
''' returns the description, or Nothing when it is unset.
''' </summary>
Public Class CheckStatus : Inherits EventArgs

    Public Property IsOk As Garrofen.ReserveringsProgramma.Koppeling.ImportStatus
    Public Property Omschrijving As String
    Public Property Item As Object

    Public Sub New()

    End Sub

    Public Overrides Function ToString() As String
        Return Omschrijving
    End Function
End Class
