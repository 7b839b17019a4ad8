Namespace Controllers
''' <summary>
''' Where a payment came from when no payment method (Betaalwijze) made it; stored in Betaling.Via.
''' Verrekening is the method Factuur (3): an offset payment between two invoices (a final
''' settlement, a cancellation's credit), which frmBetaling shows with the other invoice's number.
''' </summary>
Public Enum BronBetaling
    Verrekening = BetaalwijzeEnum.Factuur
End Enum
End Namespace
