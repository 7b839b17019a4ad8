Namespace Controllers
    ''' <summary>
    ''' Price calculation service handed to ReserveringBeheerController and UpdateBookingPriceTable;
    ''' disposed together with the controller.
    ''' </summary>
    Public Interface ICalculatePrice
        Inherits IDisposable
    End Interface
End Namespace
