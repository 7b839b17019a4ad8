Namespace Controllers
    ''' <summary>
    ''' A model that tells whether it holds changes not yet saved.
    ''' </summary>
    Public Interface IModel
        Function NeedsSave() As Boolean
    End Interface
End Namespace
