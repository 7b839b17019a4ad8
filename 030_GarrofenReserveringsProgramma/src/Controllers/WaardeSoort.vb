Namespace Controllers
    ''' <summary>
    ''' What a promotion's value applies to (Actie.WaardeSoort), in the order of the editor's list.
    ''' </summary>
    Public Enum WaardeSoort
        Totaal = 0
        PerDag = 1
        PerPersoon = 2
    End Enum
End Namespace
