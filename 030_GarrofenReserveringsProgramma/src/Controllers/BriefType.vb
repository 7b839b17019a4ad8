Namespace Controllers
''' <summary>
''' Reservering is 0 and therefore the default value. Reservering and Klant are the choices of
''' 012's letter editor (by combo index); a customer letter merges customer fields, the others
''' reservation fields.
''' </summary>
Public Enum BriefType
    Reservering
    Klant
    Factuur
    Algemeen
    Email
    Normal
End Enum
End Namespace
