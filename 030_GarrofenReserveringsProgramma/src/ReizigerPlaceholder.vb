''' <summary>
''' Holds personal, address, vehicle, ID and stay fields as plain auto-implemented properties, with
''' no validation or logic of its own.
''' </summary>
Public Class ReizigerPlaceholder
    Public Property Naam As String
    ''' <summary>
    ''' Geboortejaar, Geboortedatum and Leeftijd are set independently, and nothing here derives one
    ''' from another or keeps them consistent.
    ''' </summary>
    Public Property Geboortejaar As Integer
    Public Property Geboortedatum As Date
    Public Property Aankomst As Date?
    Public Property Vertrek As Date?
    Public Property Leeftijd As Integer
    Public Property Adres As String
    Public Property Postcode As String
    Public Property Woonplaats As String
    Public Property Land As String
    Public Property Landcode As String
    Public Property LandcodeTweeLetterig As String
    Public Property Kenteken As String
    Public Property IDKaart As String
    Public Property Email As String
    Public Property StayIsDifferentThanBaseStay As Boolean
    ''' <summary>
    ''' Accommodatie and AccommodatiePlaceholder are separate properties, so setting one does not
    ''' update the other.
    ''' </summary>
    Public Property Accommodatie As Integer?
    Public Property AccommodatiePlaceholder As AccommodatiePlaceholder
    Public Property Geslacht As Garrofen.Data.Models.Geslacht
    Public Property IdKaartType As Garrofen.Data.Models.IdKaartType?
End Class
