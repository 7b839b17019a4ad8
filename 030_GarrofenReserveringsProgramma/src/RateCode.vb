''' <summary>
''' Rate code listing the room IDs it applies to; displays as Name (Id).
''' </summary>
Public Class RateCode
    Public Property Id As String
    Public Property Name As String
    Public Property RoomIds As New List(Of String)

    Public Overrides Function ToString() As String
        Return String.Format("{0} ({1})", Name, Id)
    End Function
End Class
