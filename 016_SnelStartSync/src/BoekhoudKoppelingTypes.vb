''' <summary>
''' The stored Instelling.BoekhoudKoppelingType for SnelStart. 0 (geen): booked invoices are
''' changed in SnelStart when they change here; 1: invoices are not changed in SnelStart after
''' they were added (012's setting "Facturen na toevoegen niet meer wijzigen in SnelStart").
''' </summary>
Public Enum BoekhoudKoppelingTypes
    geen = 0
End Enum
