Namespace Controllers
''' <summary>
''' Reservering is 0 and therefore the default value.
''' </summary>
Public Enum BriefType
    Reservering
    Klant
End Enum
End Namespace
