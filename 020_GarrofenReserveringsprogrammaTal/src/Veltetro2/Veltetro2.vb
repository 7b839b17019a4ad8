' Describes one XML document for XmlSerializer: a gemeinde root with version and oestat
' attributes, holding repeated betrieb elements, each with one meldeblatt that groups landschl,
' gastart, aufenthaltsmotiv and gast children. Every leaf value is a String attribute, so the
' serializer copies text unchanged and any formatting must be done by whoever fills these objects.
' The nested types are anonymous, so their class names never appear in the XML; element names come
' from the XmlElement attributes and attribute names from the property names. Callers build the
' tree from gemeinde downward and hand the root to the serializer.
Imports System.Xml.Serialization

Namespace Veltetro2
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Partial Public Class gemeinde
    
    ''' <summary>
    ''' Starts as Nothing, unlike the lists in gemeindeBetriebMeldeblatt, so code that builds a
    ''' gemeinde must assign a list before adding to it; while it stays Nothing the root is written
    ''' with no betrieb children.
    ''' </summary>
    Private betriebField As System.Collections.Generic.List(Of gemeindeBetrieb)
    
    Private versionField As String
    
    Private oestatField As String
    
    ''' <summary>
    ''' A List marked with XmlElement is written as repeated sibling elements with no wrapper: two
    ''' entries give two betrieb elements directly under gemeinde. Unqualified form keeps them
    ''' without a namespace prefix, in line with the empty root namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("betrieb", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property betrieb() As System.Collections.Generic.List(Of gemeindeBetrieb)
        Get
            ' Returns the live list, not a copy, so changes made through this getter alter what
            ' will be serialized.
            Return Me.betriebField
        End Get
        Set
            Me.betriebField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an attribute of the root; a Nothing value leaves the attribute out entirely,
    ''' while an empty string writes it with no text.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property version() As String
        Get
            Return Me.versionField
        End Get
        Set
            Me.versionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same rules as version: the text is emitted exactly as set, with no checking of its content.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property oestat() As String
        Get
            Return Me.oestatField
        End Get
        Set
            Me.oestatField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class gemeindeBetrieb
    
    ''' <summary>
    ''' Holds a single meldeblatt per betrieb, not a list; when it is Nothing no meldeblatt element
    ''' is written for that betrieb.
    ''' </summary>
    Private meldeblattField As gemeindeBetriebMeldeblatt
    
    Private betriebnrField As String
    
    Private betriebnr_alphaField As String
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property meldeblatt() As gemeindeBetriebMeldeblatt
        Get
            Return Me.meldeblattField
        End Get
        Set
            Me.meldeblattField = value
        End Set
    End Property
    
    ''' <summary>
    ''' betriebnr and betriebnr_alpha are separate attributes on the same betrieb element; nothing
    ''' here ties one to the other, so each must be filled on its own.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property betriebnr() As String
        Get
            Return Me.betriebnrField
        End Get
        Set
            Me.betriebnrField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property betriebnr_alpha() As String
        Get
            Return Me.betriebnr_alphaField
        End Get
        Set
            Me.betriebnr_alphaField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class gemeindeBetriebMeldeblatt
    
    ''' <summary>
    ''' These three lists are created with the object, so callers can Add to them at once, and an
    ''' empty list produces no elements. When reading XML the serializer finds these lists already
    ''' present and appends the parsed items to them.
    ''' </summary>
    Private landschlField As List(Of gemeindeBetriebMeldeblattLandschl) = New List(Of gemeindeBetriebMeldeblattLandschl)
    
    Private gastartField As List(Of gemeindeBetriebMeldeblattGastart) = New List(Of gemeindeBetriebMeldeblattGastart)
    
    ''' <summary>
    ''' Unlike its neighbours this is an array that starts as Nothing, so motives cannot be added
    ''' one by one; a whole array must be assigned, and while it is Nothing no aufenthaltsmotiv
    ''' element is written.
    ''' </summary>
    Private aufenthaltsmotivField() As gemeindeBetriebMeldeblattAufenthaltsmotiv
    
    Private gastField As List(Of gemeindeBetriebMeldeblattGast) = New List(Of gemeindeBetriebMeldeblattGast)
    
    ''' <summary>
    ''' None of the attribute fields below is parsed or validated here; reservierung, guid, ankunft,
    ''' abreise and the rest are emitted exactly as the caller stored them, so any format the
    ''' receiving side needs must be applied before assignment.
    ''' </summary>
    Private reservierungField As String
    
    Private mblattnrField As String
    
    Private guidField As String
    
    Private bearbeiterField As String
    
    Private reisegruppeField As String
    
    Private aufenthalteField As String
    
    Private ankunftField As String
    
    Private abgeplantField As String
    
    Private abreiseField As String
    
    Private abgereistField As String
    
    <System.Xml.Serialization.XmlElementAttribute("landschl", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property landschl() As List(Of gemeindeBetriebMeldeblattLandschl)
        Get
            Return Me.landschlField
        End Get
        Set
            Me.landschlField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each item is a gemeindeBetriebMeldeblattGastart whose own gastart attribute shares this
    ''' element's name, so an entry with anzpers set to 2 is written as a gastart element carrying
    ''' both a gastart attribute and anzpers="2".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("gastart", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property gastart() As List(Of gemeindeBetriebMeldeblattGastart)
        Get
            Return Me.gastartField
        End Get
        Set
            Me.gastartField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("aufenthaltsmotiv", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property aufenthaltsmotiv() As gemeindeBetriebMeldeblattAufenthaltsmotiv()
        Get
            Return Me.aufenthaltsmotivField
        End Get
        Set
            Me.aufenthaltsmotivField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each entry becomes one gast element whose attributes all come from
    ''' gemeindeBetriebMeldeblattGast; three guests in the list give three sibling gast elements
    ''' inside meldeblatt.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("gast", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property gast() As List(Of gemeindeBetriebMeldeblattGast)
        Get
            Return Me.gastField
        End Get
        Set
            Me.gastField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property reservierung() As String
        Get
            Return Me.reservierungField
        End Get
        Set
            Me.reservierungField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mblattnr() As String
        Get
            Return Me.mblattnrField
        End Get
        Set
            Me.mblattnrField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Kept as a String, so the serializer does not check that the text has a GUID form; whatever
    ''' is assigned is written.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property guid() As String
        Get
            Return Me.guidField
        End Get
        Set
            Me.guidField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property bearbeiter() As String
        Get
            Return Me.bearbeiterField
        End Get
        Set
            Me.bearbeiterField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property reisegruppe() As String
        Get
            Return Me.reisegruppeField
        End Get
        Set
            Me.reisegruppeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property aufenthalte() As String
        Get
            Return Me.aufenthalteField
        End Get
        Set
            Me.aufenthalteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ankunft() As String
        Get
            Return Me.ankunftField
        End Get
        Set
            Me.ankunftField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property abgeplant() As String
        Get
            Return Me.abgeplantField
        End Get
        Set
            Me.abgeplantField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property abreise() As String
        Get
            Return Me.abreiseField
        End Get
        Set
            Me.abreiseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property abgereist() As String
        Get
            Return Me.abgereistField
        End Get
        Set
            Me.abgereistField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class gemeindeBetriebMeldeblattLandschl
    
    ''' <summary>
    ''' Pairs an lschlnr with an anzpers, both as text; a list of these under meldeblatt gives one
    ''' landschl element per pair, so duplicate pairs are written twice rather than merged.
    ''' </summary>
    Private lschlnrField As String
    
    Private anzpersField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property lschlnr() As String
        Get
            Return Me.lschlnrField
        End Get
        Set
            Me.lschlnrField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property anzpers() As String
        Get
            Return Me.anzpersField
        End Get
        Set
            Me.anzpersField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class gemeindeBetriebMeldeblattGastart
    
    Private gastartField As String
    
    ''' <summary>
    ''' This anzpers is independent of the anzpers on landschl entries; nothing in these classes
    ''' checks that their totals agree.
    ''' </summary>
    Private anzpersField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property gastart() As String
        Get
            Return Me.gastartField
        End Get
        Set
            Me.gastartField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property anzpers() As String
        Get
            Return Me.anzpersField
        End Get
        Set
            Me.anzpersField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class gemeindeBetriebMeldeblattAufenthaltsmotiv
    
    ''' <summary>
    ''' Carries a single motiv attribute; an element whose motiv is Nothing is still written, just
    ''' without the attribute.
    ''' </summary>
    Private motivField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property motiv() As String
        Get
            Return Me.motivField
        End Get
        Set
            Me.motivField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Partial Public Class gemeindeBetriebMeldeblattGast
    
    ''' <summary>
    ''' Each guest is one flat element whose thirteen attributes come straight from these fields;
    ''' any field left Nothing is dropped from the output instead of being written empty.
    ''' </summary>
    Private gastlfdnrField As String
    
    Private gasttypField As String
    
    Private anredeField As String
    
    Private vornameField As String
    
    Private nameField As String
    
    Private strasseField As String
    
    Private nationField As String
    
    Private plzField As String
    
    Private ortField As String
    
    Private gebdatumField As String
    
    Private geschlechtField As String
    
    Private staatsangField As String
    
    Private titelField As String
    
    ''' <summary>
    ''' Nothing in this class fills gastlfdnr; the caller must set it for each entry, and repeated
    ''' values across guests are written as they are.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property gastlfdnr() As String
        Get
            Return Me.gastlfdnrField
        End Get
        Set
            Me.gastlfdnrField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property gasttyp() As String
        Get
            Return Me.gasttypField
        End Get
        Set
            Me.gasttypField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property anrede() As String
        Get
            Return Me.anredeField
        End Get
        Set
            Me.anredeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property vorname() As String
        Get
            Return Me.vornameField
        End Get
        Set
            Me.vornameField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Maps to an attribute called name; renaming this property would change the attribute written,
    ''' since here the XML name is taken from the property name.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property strasse() As String
        Get
            Return Me.strasseField
        End Get
        Set
            Me.strasseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property nation() As String
        Get
            Return Me.nationField
        End Get
        Set
            Me.nationField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property plz() As String
        Get
            Return Me.plzField
        End Get
        Set
            Me.plzField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ort() As String
        Get
            Return Me.ortField
        End Get
        Set
            Me.ortField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stored as text, so no date conversion happens on writing or reading; a value read back from
    ''' XML stays in whatever form the file used.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property gebdatum() As String
        Get
            Return Me.gebdatumField
        End Get
        Set
            Me.gebdatumField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property geschlecht() As String
        Get
            Return Me.geschlechtField
        End Get
        Set
            Me.geschlechtField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property staatsang() As String
        Get
            Return Me.staatsangField
        End Get
        Set
            Me.staatsangField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last guest attribute; adding another means adding a field and a property marked XmlAttribute
    ''' here, since the serializer maps only public properties and fields.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property titel() As String
        Get
            Return Me.titelField
        End Get
        Set
            Me.titelField = value
        End Set
    End Property
End Class
End Namespace
