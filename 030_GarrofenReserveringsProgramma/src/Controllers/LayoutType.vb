Namespace Controllers
    ''' <summary>
    ''' Kind of a print layout (ReserveringLayout.LayoutType). 0 to 7 in the order of the layout
    ''' editor's list and of Business' ReserveringLayoutType.
    ''' </summary>
    Public Enum LayoutType
        Reservering = 0
        Bevestiging = 1
        Factuur = 2
        Annulering = 3
        Order = 4
        FactuurOrder = 5
        Eindafrekening = 6
        Verzamelfactuur = 7
        Brief = 8
        Overzicht = 9
        EindafrekeningEmail = 10
        ExtraFactuur = 11
        InmediateReservation = 12
        InmediateInvoice = 13
        OpenstaandeFacturen = 14
    End Enum
End Namespace
