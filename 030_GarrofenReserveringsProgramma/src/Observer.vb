''' <summary>
''' Non-generic variant with no thread marshalling and no exception handling.
''' </summary>
Public MustInherit Class Observer
    Implements IObservable

    Private varObservers As New List(Of IObserver)

    ''' <summary>
    ''' Bij het setten van een observable moeten de knoppen benodigde knoppen enabled/disabled worden.
    ''' </summary>
    Public MustOverride Function GetObservableObject() As Object


    ''' <summary>
    ''' Voegt observer toe.
    ''' </summary>
    Public Sub AddObserver(ByVal ob As Garrofen.ReserveringsProgramma.IObserver) Implements IObservable.AddObserver
        Me.varObservers.Add(ob)
    End Sub

    ''' <summary>
    ''' Doorgeeft veranderingen aan observers.
    ''' </summary>
    Public Sub Notify(observable As Object, ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObservable.Notify

        ' An exception in one observer stops the rest and reaches the caller. Observers must not
        ' add or remove themselves during this loop, or the List enumeration throws.
        For Each ob As IObserver In Me.varObservers
            If Not ob.DisableNotify Then
                ' Observers receive this instance as the source, not the observable argument.
                ob.UpdateView(Me, viewUpdateArgs)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Verwijderd observer.
    ''' </summary>
    Public Sub RemoveObserver(ByVal ob As Garrofen.ReserveringsProgramma.IObserver) Implements IObservable.RemoveObserver
        Me.varObservers.Remove(ob)
    End Sub


End Class
