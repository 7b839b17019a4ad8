''' <summary>
''' Raised when a customer is saved without a customer number; frmKlant asks for it.
''' </summary>
Public Class KlantnummerNotSetException
    Inherits Exception
End Class
