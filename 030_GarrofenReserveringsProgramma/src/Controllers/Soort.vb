Namespace Controllers
    ''' <summary>
    ''' Kind of a promotion (Actie.Soort). The action editor reads 0 as always, 1 as by age and 4 as
    ''' tiered; kinds 0 to 3 are sent to channels as actions, the others as discounts.
    ''' </summary>
    Public Enum Soort
        Altijd = 0
        Leeftijd = 1
        Optie = 2
        CouponcodeActie = 3
        Staffel = 4
        MeerEnVoordeel = 5
        NachtenAanbieding = 6
        OverigeAanbiedingen = 7
        Actie = Altijd
        Kortingscode = CouponcodeActie
    End Enum
End Namespace
