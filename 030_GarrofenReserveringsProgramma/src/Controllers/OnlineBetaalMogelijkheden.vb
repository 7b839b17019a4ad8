Namespace Controllers
    ''' <summary>
    ''' Online payment methods offered, combined with Or in Instelling.OnlineBetaalmogelijkheden; a
    ''' reservation's OnlineBetaaldType holds the one used. Values as frmOnlineInstellingen reads them.
    ''' </summary>
    <Flags()>
    Public Enum OnlineBetaalMogelijkheden
        Geen = 0
        IDeal = 1
        MrCash = 2
        Bancontact = MrCash
        DirectEBanking = 4
        DirectBanking = DirectEBanking
        Overboeken = 8
        Creditcard = 16
        Bitcoin = 32
        Paypal = 64
        SoFort = 128
        Belfius = 256
        SDD = 512
    End Enum
End Namespace
