''' <summary>
''' What an observable tells its views: whether several properties changed, the CRUD action behind
''' the change, the method that made it and its value.
''' </summary>
Public Class ViewUpdateArgs

    Public Sub New(ByVal meerderePropertiesGewijzigd As Boolean, Optional ByVal crudActie As CrudActie = CrudActie.None, Optional ByVal methode As String = Nothing, Optional ByVal waarde As Object = Nothing)
        Me.MeerderePropertiesGewijzigd = meerderePropertiesGewijzigd
        Me.CrudActie = crudActie
        Me.Methode = methode
        Me.Waarde = waarde
    End Sub

    Public Property MeerderePropertiesGewijzigd As Boolean
    Public Property CrudActie As CrudActie
    Public Property Methode As String
    Public Property Waarde As Object

    Public ReadOnly Property IsCrudActie As Boolean
        Get
            Return CrudActie <> CrudActie.None
        End Get
    End Property
End Class
