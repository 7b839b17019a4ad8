Namespace Controllers
    ''' <summary>
    ''' The online payment methods: bits of Instelling.OnlineBetaalmogelijkheden (frmOnlineInstellingen) and the value of
    ''' Reservering.OnlineBetaaldType. Bancontact is the Mister Cash method, DirectBanking the DIRECTebanking one.
    ''' </summary>
    <Flags>
    Public Enum OnlineBetaalMogelijkheden
        Geen = 0
        iDEAL = 1
        MrCash = 2
        BanContact = 2
        DIRECTebanking = 4
        DirectBanking = 4
        Overboeken = 8
        Creditcard = 16
        Bitcoin = 32
        Paypal = 64
        SoFort = 128
        Belfius = 256
        SDD = 512
    End Enum
End Namespace
