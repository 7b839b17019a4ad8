Namespace Controllers
''' <summary>
''' Where a payment came from when no payment method (Betaalwijze) made it; stored in Betaling.Via.
''' Verrekening is 0: Betaalwijze IDs start at 1, so an offset payment between an invoice and a
''' final settlement never counts as any payment method.
''' </summary>
Public Enum BronBetaling
    Verrekening = 0
End Enum
End Namespace
