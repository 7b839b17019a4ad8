''' <summary>
''' A typed list of Grootboekrekening records. Each constructor passes its argument to List: empty,
''' an initial capacity, or a copy of an existing sequence.
''' </summary>
Public Class GrootboekrekeningCollection
    Inherits List(Of Grootboekrekening)
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(collection As IEnumerable(Of Grootboekrekening))
        MyBase.New(collection)
    End Sub

End Class
