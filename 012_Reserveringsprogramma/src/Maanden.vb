''' <summary>
''' The months of the year, numbered 1 to 12 as DateTime.Month counts them.
''' </summary>
Public Enum Maanden
    Januari = 1
    Februari
    Maart
    April
    Mei
    Juni
    Juli
    Augustus
    September
    Oktober
    November
    December
End Enum
