Namespace Controllers
    ''' <summary>
    ''' What ReserveringBeheerController.Update does when the stored reservation was changed by
    ''' someone else since it was read, and which checks the save runs.
    ''' </summary>
    Public Enum UpdateCheckAction
        None
        ThrowException
        Ignore
        StatusNaarFout
        NoCheck
        SkipCheck
        [Nothing]
        InformError
        MagOverschrijven
        Allowed
        Auto
        BoekingControle
        Conflicts
        DoSpecialChecks
        Maile
        Opslaan
        OverrideReservation
        Refresh
        Save
        UpdateMain
        WijzigingDoorvoeren
    End Enum
End Namespace
