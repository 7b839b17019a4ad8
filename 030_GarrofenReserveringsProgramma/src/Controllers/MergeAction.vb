' Holds one action string; a plain String converts implicitly into a new instance.
Namespace Controllers

Public Class MergeAction
    Public Property Actie As String

    Public Shared Widening Operator CType(actie As String) As MergeAction
        Return New MergeAction With {
            .Actie = actie
        }
    End Operator

End Class

End Namespace
