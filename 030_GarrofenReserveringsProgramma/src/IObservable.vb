''' <summary>
''' Subject side of an observer pattern: observers are added and removed, and Notify takes the
''' source object and its ViewUpdateArgs. The generic form fixes the source type and an argument
''' type derived from ViewUpdateArgs.
''' </summary>
Public Interface IObservable

    Sub AddObserver(ByVal ob As IObserver)
    Sub RemoveObserver(ByVal ob As IObserver)
    Sub Notify(ByVal observable As Object, ByVal viewUpdateArgs As ViewUpdateArgs)

End Interface

Public Interface IObservable(Of Tobversable, TviewUpdateArgs As ViewUpdateArgs)

    Sub AddObserver(ByVal ob As IObserver(Of Tobversable, TviewUpdateArgs))
    Sub RemoveObserver(ByVal ob As IObserver(Of Tobversable, TviewUpdateArgs))
    Sub Notify(ByVal observable As Tobversable, ByVal viewUpdateArgs As TviewUpdateArgs)

End Interface
