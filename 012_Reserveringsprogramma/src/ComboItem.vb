''' <summary>
''' Pairs any object with the text shown for it in a list.
''' </summary>
Public Class ComboItem
    Public Property Item() As Object
    Public Property Displaytext() As String
End Class
