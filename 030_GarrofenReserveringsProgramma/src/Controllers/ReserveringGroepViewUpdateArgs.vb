' Extends the base view-update arguments with the last-changed ReserveringGroep and accommodation
' ids and an edit-mode flag.
Namespace Controllers

    Public Class ReserveringGroepViewUpdateArgs
        Inherits ViewUpdateArgs

        Public Sub New(ByVal meerderePropertiesGewijzigd As Boolean, ByVal crudActie As CrudActie, ByVal methode As String, ByVal waarde As Object, ByVal lastChangedReserveringGroep As Long?, ByVal lastChangedAccommodatie As Long?, ByVal editmode As Boolean)
            ' Chains to the shorter constructor first, so its reset of LastChangedReserveringGroep
            ' runs before the passed value is stored.
            Me.New(meerderePropertiesGewijzigd, crudActie, methode, waarde)
            Me.LastChangedReserveringGroep = lastChangedReserveringGroep
            Me.LastChangedAccommodatie = lastChangedAccommodatie
            Me.EditMode = editmode
        End Sub

        Public Sub New(ByVal meerderePropertiesGewijzigd As Boolean, ByVal crudActie As CrudActie, ByVal methode As String, ByVal waarde As Object)
            MyBase.New(meerderePropertiesGewijzigd, crudActie, methode, waarde)
            ' With this constructor alone, both last-changed ids stay Nothing and EditMode stays
            ' False.
            LastChangedReserveringGroep = Nothing
        End Sub

        Public Property LastChangedReserveringGroep As Long?
        Public Property LastChangedAccommodatie As Long?
        Public Property EditMode As Boolean
    End Class
End Namespace
