''' <summary>
''' Columns of a review import (frmImport). Vraag1 to Vraag15 (9 to 23) are answer columns whose header is a question title of the review.
''' </summary>
Public Enum TargetFieldsReview
    ReviewID
    Accommodatie
    Naam
    Reservering
    Plaats
    Titel
    Omschrijving
    Datum
    Onzichtbaar
    Vraag1
    Vraag2
    Vraag3
    Vraag4
    Vraag5
    Vraag6
    Vraag7
    Vraag8
    Vraag9
    Vraag10
    Vraag11
    Vraag12
    Vraag13
    Vraag14
    Vraag15
End Enum
