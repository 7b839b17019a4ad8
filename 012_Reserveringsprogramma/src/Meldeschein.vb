' Maps the registration-form XML (a "meldescheine" root holding repeated "meldeschein" records)
' onto classes for System.Xml.Serialization.XmlSerializer. Each record carries the guest's fields
' plus repeated "gruppe" and "begleitperson" child elements. Every value, including dates and
' counts, is kept as a String, so parsing and validation fall to the calling code.
Imports System.Xml
Imports System.Xml.Serialization
<XmlRoot(ElementName:="gruppe")>
Public Class Gruppe
    <XmlElement(ElementName:="kategorie")>
    Public Property Kategorie As String
    <XmlElement(ElementName:="anzahl")>
    Public Property Anzahl As String
End Class

<XmlRoot(ElementName:="meldeschein")>
Public Class Meldeschein
    <XmlElement(ElementName:="ResIDBZ")>
    Public Property ResIDBZ As String
    ''' <summary>
    ''' The XML name contains a hyphen, which a VB identifier cannot, so the attribute maps it
    ''' explicitly.
    ''' </summary>
    <XmlElement(ElementName:="Herkunfts-ID")>
    Public Property HerkunftsID As String
    <XmlElement(ElementName:="Benutzer")>
    Public Property Benutzer As String
    <XmlElement(ElementName:="anrede")>
    Public Property Anrede As String
    <XmlElement(ElementName:="hotelid")>
    Public Property Hotelid As String
    <XmlElement(ElementName:="name")>
    Public Property Name As String
    <XmlElement(ElementName:="vorname")>
    Public Property Vorname As String
    <XmlElement(ElementName:="strasse")>
    Public Property Strasse As String
    <XmlElement(ElementName:="hausnummer")>
    Public Property Hausnummer As String

    <XmlElement(ElementName:="plz")>
    Public Property Plz As String
    <XmlElement(ElementName:="ort")>
    Public Property Ort As String
    <XmlElement(ElementName:="land")>
    Public Property Land As String
    <XmlElement(ElementName:="staatsang")>
    Public Property Staatsang As String
    <XmlElement(ElementName:="ausweisnr")>
    Public Property Ausweisnr As String
    <XmlElement(ElementName:="kfzkennzeichen")>
    Public Property Kfzkennzeichen As String
    <XmlElement(ElementName:="gebdatum")>
    Public Property Gebdatum As String
    <XmlElement(ElementName:="anreise")>
    Public Property Anreise As String
    <XmlElement(ElementName:="abreise")>
    Public Property Abreise As String
    <XmlElement(ElementName:="kategorie")>
    Public Property Kategorie As String
    ''' <summary>
    ''' XmlElement on a list makes each item a repeated sibling "gruppe" element with no wrapper
    ''' element. Unlike Meldescheine.Meldeschein, this list starts as Nothing in a newly constructed
    ''' instance.
    ''' </summary>
    <XmlElement(ElementName:="gruppe")>
    Public Property Gruppe As List(Of Gruppe)
    ''' <summary>
    ''' Serialized the same way as Gruppe: repeated "begleitperson" elements with no wrapper. It
    ''' also starts as Nothing.
    ''' </summary>
    <XmlElement(ElementName:="begleitperson")>
    Public Property Begleitperson As List(Of Begleitperson)
    <XmlElement(ElementName:="persausweisnr")>
    Public Property Persausweisnr As String
End Class


<XmlRoot(ElementName:="begleitperson")>
Public Class Begleitperson
    <XmlElement(ElementName:="anrede")>
    Public Property Anrede As String
    <XmlElement(ElementName:="name")>
    Public Property Name As String
    <XmlElement(ElementName:="vorname")>
    Public Property Vorname As String
    <XmlElement(ElementName:="gebdatum")>
    Public Property Gebdatum As String
    <XmlElement(ElementName:="kategorie")>
    Public Property Kategorie As String
    <XmlElement(ElementName:="anreise")>
    Public Property Anreise As String
    <XmlElement(ElementName:="abreise")>
    Public Property Abreise As String
End Class

<XmlRoot(ElementName:="meldescheine")>
Public Class Meldescheine
    <XmlElement(ElementName:="meldeschein")>
    Public Property Meldeschein As New List(Of Meldeschein)()

End Class
