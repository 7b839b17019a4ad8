''' <summary>
''' Failure is 0, so a Result that was never set reads as Failure.
''' </summary>
Public Enum Result
    Failure
    Success
End Enum
