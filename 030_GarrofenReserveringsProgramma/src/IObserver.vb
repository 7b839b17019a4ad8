''' <summary>
''' Observer side: UpdateView receives the source and its ViewUpdateArgs, and DisableNotify is a
''' settable flag. The generic form also requires ISynchronizeInvoke, so callers can marshal
''' UpdateView onto the observer's thread.
''' </summary>
Public Interface IObserver
    Sub UpdateView(ByVal observable As Object, ByVal viewUpdateArgs As ViewUpdateArgs)

    Property DisableNotify() As Boolean
End Interface

Public Interface IObserver(Of Tobversable, TviewUpdateArgs As ViewUpdateArgs)
    Inherits System.ComponentModel.ISynchronizeInvoke

    Sub UpdateView(ByVal observable As Tobversable, ByVal viewUpdateArgs As TviewUpdateArgs)

    Property DisableNotify() As Boolean
End Interface
