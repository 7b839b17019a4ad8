' Groups EigenGebruikItem entries under one Groep label, starting with an empty Items list.
Namespace Controllers
    Public Class EigenGebruikGroep
        Public Property Groep As String
        Public Property Items As New List(Of EigenGebruikItem)

    End Class
End Namespace
