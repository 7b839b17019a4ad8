''' <summary>
''' Room with an ID and name, displayed as Name (Id).
''' </summary>
Public Class Room
    Public Property Id As String
    Public Property Name As String

    Public Overrides Function ToString() As String
        Return String.Format("{0} ({1})", Name, Id)
    End Function
End Class
