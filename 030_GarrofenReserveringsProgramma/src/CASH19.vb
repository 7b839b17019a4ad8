' Describes an XML document with root element cash for XmlSerializer. CASH holds four lists, and
' each list item is written as a repeated R0101, R0311, R0301 or R8504 element straight under the
' root, with no wrapper element. The lists start empty, and an empty list writes no elements.
' R0101 and R0311 share the CASHR101 record, which writes each field only when it holds text that
' is not blank. Mutatie and MutatieToRemove identify entries by F0301, F0303 and F0901. Every
' value is a string, so the caller must format numbers and dates before assigning them.
Imports System.Xml.Serialization

''' <summary>
''' AnonymousType keeps the class from being emitted as a named schema type, and XmlRoot sets the
''' root element name to cash.
''' </summary>
<Serializable(), XmlType(AnonymousType:=True), XmlRootAttribute(ElementName:="cash")>
Public Class CASH

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to create the object when reading
    ''' XML.
    ''' </summary>
    Public Sub New()

    End Sub

    Private r101Field As New List(Of CASHR101)
    ''' <summary>
    ''' The R0311 list reuses CASHR101, so its elements use the same F fields and the same rule of
    ''' skipping blank values as R0101.
    ''' </summary>
    Private r311Field As New List(Of CASHR101)
    Private r301Field As New List(Of Mutatie)
    Private r8504Field As New List(Of MutatieToRemove)

    ''' <summary>
    ''' XmlElement on a list property writes one R8504 element per item, with no enclosing list
    ''' element.
    ''' </summary>
    <XmlElement("R8504")>
    Public Property MutatiesToRemove() As List(Of MutatieToRemove)
        Get
            Return r8504Field
        End Get
        Set(ByVal value As List(Of MutatieToRemove))
            r8504Field = value
        End Set
    End Property

    <XmlElement("R0101")>
    Public Property Klanten() As List(Of CASHR101)
        Get
            Return r101Field
        End Get
        Set(ByVal value As List(Of CASHR101))
            Me.r101Field = value
        End Set
    End Property

    <XmlElement("R0311")>
    Public Property Facturen() As List(Of CASHR101)
        Get
            Return r311Field
        End Get
        Set(ByVal value As List(Of CASHR101))
            Me.r311Field = value
        End Set
    End Property

    <XmlElement("R0301")>
    Public Property Mutaties() As List(Of Mutatie)
        Get
            Return r301Field
        End Get
        Set(ByVal value As List(Of Mutatie))
            r301Field = value
        End Set
    End Property
End Class

''' <summary>
''' Identifies an entry by F0301, F0303 and F0901, the same element names that Mutatie uses for
''' these values.
''' </summary>
Public Class MutatieToRemove
    Private _Stuknummer As String
    Private _Boekperiode As String
    Private _Dagboekcode As String

    <XmlElement("F0301")>
    Public Property Boekperiode() As String
        Get
            Return _Boekperiode
        End Get
        Set(ByVal value As String)
            _Boekperiode = value
        End Set
    End Property

    <XmlElement("F0303")>
    Public Property Stuknummer() As String
        Get
            Return _Stuknummer
        End Get
        Set(ByVal value As String)
            _Stuknummer = value
        End Set
    End Property

    <XmlElement("F0901")>
    Public Property Dagboekcode() As String
        Get
            Return _Dagboekcode
        End Get
        Set(ByVal value As String)
            _Dagboekcode = value
        End Set
    End Property

    ''' <summary>
    ''' The getter ignores any stored state and the setter discards its input, so F1634 is always
    ''' written as 1 and a value read from XML is lost. The setter must stay, because XmlSerializer
    ''' writes only read/write properties.
    ''' </summary>
    <XmlElement("F1634")>
    Public Property VerwijderCode() As String
        Get
            Return "1"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property
End Class

''' <summary>
''' No property here has a ShouldSerialize method. A property left as Nothing is omitted from the
''' XML, but an empty string still produces an empty element.
''' </summary>
Public Class Mutatie
    <XmlElement("F0301")>
    Public Property Boekperiode() As String
    <XmlElement("F0302")>
    Public Property Boekdatum() As String
    <XmlElement("F0305")>
    Public Property Aantal() As String
    <XmlElement("F0901")>
    Public Property Dagboekcode() As String
    <XmlElement("F0303")>
    Public Property Stuknummer() As String
    <XmlElement("F0201")>
    Public Property Grootboekrekening() As String
    <XmlElement("F0101")>
    Public Property Relatienummer() As String
    <XmlElement("F0309")>
    Public Property Factuurnummer() As String

    Private _Omschrijving As String
    Private _Kostenplaats As String

    ''' <summary>
    ''' De boekingstekst is maximaal 25 karakters
    ''' </summary>
    ''' <returns></returns>
    <XmlElement("F0306")>
    Public Property Omschrijving() As String
        Get

            ' A blank or missing text returns a visible placeholder, so F0306 is always written
            ' and is never empty.
            If String.IsNullOrWhiteSpace(_Omschrijving) Then Return " *VUL OMSCHRIJVING IN* "

            ' Only the getter truncates, so the stored text stays whole. A 30-character text is
            ' returned as characters 0 to 24, while a 10-character text comes back unchanged.
            Return _Omschrijving.Substring(0, Math.Min(25, _Omschrijving.Length))
        End Get
        Set(ByVal value As String)
            _Omschrijving = value
        End Set
    End Property
    <XmlElement("F0307")>
    Public Property Bedrag() As String

End Class

''' <summary>
''' Each F property maps to an element of the same name. XmlSerializer calls the matching
''' ShouldSerialize function by name before writing that element, and it skips the element when the
''' function returns False. As a result, null, empty or whitespace values never appear in the
''' output.
''' </summary>
<XmlType(AnonymousType:=True)>
Public Class CASHR101
    ''' <summary>
    ''' These three fields back F0320, F0311 and F0309. They do not follow the fNNNField naming used
    ''' by the other properties.
    ''' </summary>
    Private _Bedrag As String
    Private _DebetCredit As String
    Private _Factuurnummer As String

    Public Property F0101() As String
        Get
            Return Me.f101Field
        End Get
        Set(value As String)
            Me.f101Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0101() As Boolean
        Return Not String.IsNullOrWhiteSpace(f101Field)
    End Function
    Private f101Field As String
    Private f102Field As String
    Private f103Field As String
    Private f104Field As String
    Private f105Field As String
    Private f107Field As String
    Private f108Field As String
    Private f110Field As String
    Private f120Field As String
    Private f125Field As String
    Private f1321Field As String

    Public Property F0103() As String
        Get
            Return Me.f103Field
        End Get
        Set(value As String)
            Me.f103Field = value
        End Set
    End Property

    ''' <summary>
    ''' The serializer pairs this function with F0102 by its name, so placing it above the property
    ''' has no effect.
    ''' </summary>
    Public Function ShouldSerializeF0102() As Boolean
        Return Not String.IsNullOrWhiteSpace(f102Field)
    End Function

    Public Property F0102() As String
        Get
            Return Me.f102Field
        End Get
        Set(value As String)
            Me.f102Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0103() As Boolean
        Return Not String.IsNullOrWhiteSpace(f103Field)
    End Function

    Public Property F0104() As String
        Get
            Return Me.f104Field
        End Get
        Set(value As String)
            Me.f104Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0104() As Boolean
        Return Not String.IsNullOrWhiteSpace(f104Field)
    End Function
    Public Property F0105() As String
        Get
            Return Me.f105Field
        End Get
        Set(value As String)
            Me.f105Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0105() As Boolean
        Return Not String.IsNullOrWhiteSpace(f105Field)
    End Function

    ''' <summary>
    ''' The explicit element name is the same as the property name, so the output is the same as for
    ''' the other properties.
    ''' </summary>
    <Xml.Serialization.XmlElementAttribute(ElementName:="F0107")>
    Public Property F0107() As String
        Get
            Return Me.f107Field
        End Get
        Set(value As String)
            Me.f107Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0107() As Boolean
        Return Not String.IsNullOrWhiteSpace(f107Field)
    End Function
    Public Property F0108() As String
        Get
            Return Me.f108Field
        End Get
        Set(value As String)
            Me.f108Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0108() As Boolean
        Return Not String.IsNullOrWhiteSpace(f108Field)
    End Function
    Public Property F0110() As String
        Get
            Return Me.f110Field
        End Get
        Set(value As String)
            Me.f110Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0110() As Boolean
        Return Not String.IsNullOrWhiteSpace(f110Field)
    End Function
    Public Property F0120() As String
        Get
            Return Me.f120Field
        End Get
        Set(value As String)
            Me.f120Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0120() As Boolean
        Return Not String.IsNullOrWhiteSpace(f120Field)
    End Function

    Public Property F0125() As String
        Get
            Return Me.f125Field
        End Get
        Set(value As String)
            Me.f125Field = value
        End Set
    End Property
    Public Function ShouldSerializeF0125() As Boolean
        Return Not String.IsNullOrWhiteSpace(f125Field)
    End Function
    Public Property F1321() As String
        Get
            Return Me.f1321Field
        End Get
        Set(value As String)
            Me.f1321Field = value
        End Set
    End Property
    Public Function ShouldSerializeF1321() As Boolean
        Return Not String.IsNullOrWhiteSpace(f1321Field)
    End Function
    Public Property F0309() As String
        Get
            Return _Factuurnummer
        End Get
        Set(value As String)
            _Factuurnummer = value
        End Set
    End Property
    Public Function ShouldSerializeF0309() As Boolean
        Return Not String.IsNullOrWhiteSpace(_Factuurnummer)
    End Function
    Public Property F0311() As String
        Get
            Return _DebetCredit
        End Get
        Set(value As String)
            _DebetCredit = value
        End Set
    End Property
    Public Function ShouldSerializeF0311() As Boolean
        Return Not String.IsNullOrWhiteSpace(_DebetCredit)
    End Function
    Public Property F0320() As String
        Get
            Return _Bedrag
        End Get
        Set(value As String)
            _Bedrag = value
        End Set
    End Property
    Public Function ShouldSerializeF0320() As Boolean
        Return Not String.IsNullOrWhiteSpace(_Bedrag)
    End Function
End Class
