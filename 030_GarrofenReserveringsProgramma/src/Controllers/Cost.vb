' Booking enums: two bit-flag sets, for days of the week and for bookable period kinds, whose
' members combine with Or and are tested with And or HasFlag, plus plain arrival/departure and
' payment-amount choices.
Namespace Controllers
<Flags()>
Public Enum DagenVanDeWeek
    ''' <summary>
    ''' none is 0, so an empty combination means no day; Iedere, 127, is the sum 1+2+4+8+16+32+64 of
    ''' all seven day bits.
    ''' </summary>
    none = 0
    Maandag = 1
    Dinsdag = 2
    Woensdag = 4
    Donderdag = 8
    Vrijdag = 16
    Zaterdag = 32
    Zondag = 64
    ' Every day of the week.
    Iedere = 127
End Enum

Public Enum AankomstVertrek
    Aankomst = 0
    Vertrek = 1
End Enum

<Flags()>
Public Enum BoekbaarPerioden
    none = 0
    Dag = 1
    Weekend = 2
    Midweek = 4
    Week = 8
    Periode = 16
    KortWeekend = 32
    KortWeekendZaterdag = 64
    LangeMidweek = 128
End Enum

Public Enum BetaalBedrag
    Aanbetaling
    Totaalbedrag
    Keuze
End Enum
End Namespace
