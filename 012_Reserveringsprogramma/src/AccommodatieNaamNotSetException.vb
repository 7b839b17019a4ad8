''' <summary>
''' Raised when a record is saved without the name it needs; the edit screens catch it to ask for
''' the name.
''' </summary>
Public Class AccommodatieNaamNotSetException
    Inherits Exception
End Class
