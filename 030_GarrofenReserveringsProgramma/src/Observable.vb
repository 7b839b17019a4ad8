' Generic base class for the observer pattern: subclasses supply the observed object, observers
' register through AddObserver and RemoveObserver, and Notify pushes an object plus update
' arguments to each registered observer. Before notifying, Notify clears the cache resolved from
' the Unity root container when the change is an update or a delete. Observers that report
' InvokeRequired are called through Invoke, the others directly. A failure in one observer is
' swallowed, so the rest still run.
Imports System.Windows.Forms
Imports Garrofen.[Shared]
Imports Unity

Public MustInherit Class Observable(Of Tobversable As New, TviewUpdateArgs As ViewUpdateArgs)
    Implements IObservable(Of Tobversable, TviewUpdateArgs)

    ''' <summary>
    ''' Holds the object passed to the most recent Notify call; it is set even when notifying is
    ''' disabled.
    ''' </summary>
    Private varObserver As Tobversable
    Private varObservers As New List(Of IObserver(Of Tobversable, TviewUpdateArgs))

    ''' <summary>
    ''' Bij het setten van een observable moeten de knoppen benodigde knoppen enabled/disabled worden.
    ''' </summary>
    Public MustOverride Function GetObservableObject() As Tobversable


    Public Overridable Property DisableNotify As Boolean

    ''' <summary>
    ''' Voegt observer toe.
    ''' </summary>
    Public Sub AddObserver(ByVal ob As Garrofen.ReserveringsProgramma.IObserver(Of Tobversable, TviewUpdateArgs)) Implements IObservable(Of Tobversable, TviewUpdateArgs).AddObserver
        ' Duplicates are not checked, so an observer that is added twice receives every update
        ' twice.
        Me.varObservers.Add(ob)

        If Me.varObservers.Count > 1 Then
            For Each obsservers In Me.varObservers

            Next
        End If

    End Sub

    ''' <summary>
    ''' Doorgeeft veranderingen aan observers.
    ''' </summary>
    Public Overridable Sub Notify(observer As Tobversable, ByVal viewUpdateArgs As TviewUpdateArgs) Implements IObservable(Of Tobversable, TviewUpdateArgs).Notify
        ' Updates and deletes can make cached data stale, so the whole cache is flushed before
        ' observers refresh; without a root container the flush is skipped.
        If viewUpdateArgs.CrudActie = CrudActie.Update OrElse viewUpdateArgs.CrudActie = CrudActie.Delete Then
            If Container.RootContainer IsNot Nothing Then
                Dim cache = Container.RootContainer.Resolve(Of ServiceStack.Caching.ICacheClient)()
                cache.FlushAll()
            End If

        End If


        Me.varObserver = observer
        If Not Me.DisableNotify AndAlso Not Me.varObservers Is Nothing Then

            Try
                Dim del As Tobversable = observer
                For Each ob As IObserver(Of Tobversable, TviewUpdateArgs) In Me.varObservers

                    ' Each observer has its own Try, so an exception from one UpdateView does not
                    ' stop the later observers.
                    Try
                        If Not ob.DisableNotify Then
                            Dim watch As System.Diagnostics.Stopwatch = New System.Diagnostics.Stopwatch()
                            watch.Start()
                            If ob.InvokeRequired Then
                                ob.Invoke(New MethodInvoker(Sub() ob.UpdateView(del, viewUpdateArgs)), Nothing)
                            Else
                                ob.UpdateView(del, viewUpdateArgs)
                            End If
                            watch.Stop()
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Verwijderd observer.
    ''' </summary>
    Public Sub RemoveObserver(ByVal ob As Garrofen.ReserveringsProgramma.IObserver(Of Tobversable, TviewUpdateArgs)) Implements IObservable(Of Tobversable, TviewUpdateArgs).RemoveObserver
        Try
            ' List.Remove drops only the first matching entry and returns False rather than
            ' throwing when the observer is absent.
            Me.varObservers.Remove(ob)
        Catch ex As Exception
        End Try
    End Sub

End Class
