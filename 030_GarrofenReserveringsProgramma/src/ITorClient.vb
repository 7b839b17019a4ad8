' Defines an XML-RPC proxy for CookComputing.XmlRpc. XmlRpcProxyGen builds a client from it, and
' that client posts to the URL given in the attribute. login returns a token string, and every
' other method takes that token as its first argument. These methods read and write
' accommodations, allotments, prices, reservations and configurations. Dates are passed as
' strings.
Imports Garrofen.Business.Interfaces.Models
Imports CookComputing.XmlRpc

<XmlRpcUrl("https://beheer.texel.net/xmlrpc/")>
Public Interface ITorClient : Inherits IXmlRpcProxy

    <XmlRpcMethod()>
    Function login(ByVal username As String, ByVal password As String) As String

    <XmlRpcMethodAttribute()>
    Function getAccommodations(ByVal token As String) As Accommodation()
    <XmlRpcMethodAttribute()>
    Function getAllotments(ByVal token As String, ByVal accommodationId As Integer, ByVal [date] As String, ByVal days As Integer) As Allotment()
    <XmlRpcMethodAttribute()>
    Function setAllotments(ByVal token As String, allotment As Allotment()) As Integer
    <XmlRpcMethodAttribute()>
    Function getPrices(ByVal token As String, ByVal accommodationId As Integer, ByVal [date] As String, ByVal days As Integer) As Price()
    ''' <summary>
    ''' All three setPrices overloads call the same remote method name. The element type of the
    ''' array, PN, PS or PC, chooses the overload at the call site.
    ''' </summary>
    <XmlRpcMethodAttribute()>
    Function setPrices(ByVal token As String, allotment As PN()) As Integer
    <XmlRpcMethodAttribute()>
    Function setPrices(ByVal token As String, allotment As PS()) As Integer
    <XmlRpcMethodAttribute()>
    Function setPrices(ByVal token As String, allotment As PC()) As Integer

    <XmlRpcMethodAttribute()>
    Function getReservations(ByVal token As String, ByVal fromDate As String, ByVal tillDate As String) As Reservation()
    <XmlRpcMethodAttribute()>
    Function getReservationDetails(ByVal token As String, ByVal resnr As String) As ReservationDetails
    <XmlRpcMethodAttribute()>
    Function getConfigurations(ByVal token As String, ByVal accommodationId As Integer) As Configuration()
End Interface
