Imports Garrofen.Data.Models

''' <summary>
''' One deleted record as the recycle bin (frmRecycleBin) lists it: which kind, its ID, when it was
''' deleted, and a number and name to recognise it by.
''' </summary>
Public Class RecyleBinItem
    Public Property ID As Integer
    Public Property BusinessType As BusinessType
    Public Property DeletedOn As Date
    Public Property Nummer As String
    Public Property Naam As String
End Class
