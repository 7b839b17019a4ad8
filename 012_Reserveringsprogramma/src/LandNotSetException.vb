''' <summary>
''' Raised when a customer is saved without a country; frmKlant asks for it.
''' </summary>
Public Class LandNotSetException
    Inherits Exception
End Class
