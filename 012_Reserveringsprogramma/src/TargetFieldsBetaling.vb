''' <summary>
''' Columns of a payment import (frmImport): the reservation by number, else by its free field 5, and the payment.
''' </summary>
Public Enum TargetFieldsBetaling
    Reserveringnummer
    Vrijveld5
    Bedrag
    Datum
    Betaalwijze
End Enum
