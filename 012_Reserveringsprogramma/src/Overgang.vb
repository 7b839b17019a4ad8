''' <summary>
''' Where a stay starts and ends inside a day's cell on the planning board: at the end of the day,
''' in the middle of it (arrival and departure share the day), or on the day itself.
''' </summary>
Public Enum Overgang
    EindeVanDeDag
    Midden
    OpDeDag
End Enum
