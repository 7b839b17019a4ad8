' Checks and forwards AtLeisure calls for one accommodation to
' AtLeisureClasses.AtLeisureController, passing along the shared endpoint in _baseUrl. Each setter
' first requires a licensed AtLeisure module and a filled-in ATL username, password and code. Only
' then does it hand those credentials on; otherwise it returns without contacting the service.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports ServiceStack.Logging

Namespace Controllers
Public Class AtLeisureBeheerController

    ''' <summary>
    ''' Set once, when the class is first used, from the AtLeisure.Url app setting, or else from a
    ''' built-in format string with a {0} placeholder; a changed setting takes effect only after a
    ''' restart.
    ''' </summary>
    Private Shared _baseUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("AtLeisure.Url"), "https://{0}.jsonrpc-product.net/jsonrpc.htm")

    Public Shared Function GetAccommodations(username As String, pass As String) As List(Of AtLeisureClasses.Accommodation)
        ' Blank credentials give Nothing rather than an empty list, so callers must check for
        ' Nothing.
        If String.IsNullOrWhiteSpace(username) OrElse String.IsNullOrWhiteSpace(pass) Then
            Return Nothing
        End If
        Return AtLeisureClasses.AtLeisureController.GetAccommodations(username, pass, _baseUrl)
    End Function

    Public Shared Function SetUnAvailability(accommodatie As Accommodatie, beschikbaarheidItems As List(Of Dto.BookedPeriod), van As Date, tot As Date, logger As ILog) As Boolean
        ' Returns False without calling the service when the module is unlicensed or any of the
        ' three ATL fields is blank.
        If Not Licentiecodecontroller.IsModuleActive(GarrofenModule.AtLeisure) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLUsername) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLPassword) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLCode) Then
            Return False
        End If
        Return AtLeisureClasses.AtLeisureController.SetUnAvailability(accommodatie.ATLUsername, accommodatie.ATLPassword, accommodatie.ATLCode, _baseUrl, beschikbaarheidItems, logger)
    End Function

    Public Shared Function SetAvailabilityForReservation(accommodatie As Accommodatie, van As Date, tot As Date, isAvailable As Boolean) As Boolean
        ' Unlike the other setters, the skip case returns True, so the caller sees success when no
        ' AtLeisure sync is attempted.
        If Not Licentiecodecontroller.IsModuleActive(GarrofenModule.AtLeisure) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLUsername) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLPassword) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLCode) Then
            Return True
        End If
        Return AtLeisureClasses.AtLeisureController.SetAvailabilityForReservation(accommodatie.ATLUsername, accommodatie.ATLPassword, accommodatie.ATLCode, _baseUrl, van, tot, isAvailable)
    End Function

    Public Shared Function SetPricesPeriod(accommodatie As Accommodatie, prijzen As List(Of Boekingstabel), unset As Boolean) As Boolean
        If Not Licentiecodecontroller.IsModuleActive(GarrofenModule.AtLeisure) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLUsername) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLPassword) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLCode) Then
            Return False
        End If
        ' Prices go to ATLPriceCode when it is filled and to ATLCode otherwise; the guard still
        ' demands ATLCode even when ATLPriceCode is set.
        Return AtLeisureClasses.AtLeisureController.SetPricesPeriod(accommodatie.ATLUsername, accommodatie.ATLPassword, If(String.IsNullOrWhiteSpace(accommodatie.ATLPriceCode), accommodatie.ATLCode, accommodatie.ATLPriceCode), _baseUrl, prijzen, unset)
    End Function

    Public Shared Function SetPricesNightly(accommodatie As Accommodatie, prijzen As List(Of Boekingstabel), unset As Boolean) As Boolean
        If Not Licentiecodecontroller.IsModuleActive(GarrofenModule.AtLeisure) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLUsername) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLPassword) OrElse String.IsNullOrWhiteSpace(accommodatie.ATLCode) Then
            Return False
        End If
        ' Same guard and code choice as SetPricesPeriod; only the delegated call differs.
        Return AtLeisureClasses.AtLeisureController.SetPricesNightly(accommodatie.ATLUsername, accommodatie.ATLPassword, If(String.IsNullOrWhiteSpace(accommodatie.ATLPriceCode), accommodatie.ATLCode, accommodatie.ATLPriceCode), _baseUrl, prijzen, unset)
    End Function

End Class
End Namespace
