''' <summary>
''' The level of a row in the price tree: header, accommodation group (or hotel), accommodation,
''' rate plan, price.
''' </summary>
Public Enum PrijsTreeItemType
    Header
    Group
    HotelItemType
    AccommodatieItem
    Rateplan
    Prijs
End Enum
