' Models an XML document for XmlSerializer as a tree of plain classes. gemeinde is the root and
' holds betrieb entries. Each betrieb holds one meldeblatt, and each meldeblatt holds repeated
' landschl, gastart and gast elements. Every scalar is a String written as an XML attribute, so
' callers must format dates and counts themselves, and nothing here validates content. The classes
' contain only field-backed properties, so building the tree and choosing the order of entries is
' left to the caller.
Imports System.Xml.Serialization

Namespace Thaler
''' <summary>
''' Marked as the document root, so serializing an instance yields a top-level gemeinde element in
''' the empty namespace. The anonymous-type setting matches an element whose type is declared inline
''' rather than by name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class gemeinde

    ''' <summary>
    ''' Unlike the lists in gemeindeBetriebMeldeblatt, this field starts as Nothing. A caller
    ''' building a document must assign a list before adding to betrieb, and a Nothing list writes
    ''' no betrieb elements.
    ''' </summary>
    Private betriebField As List(Of gemeindeBetrieb)

    Private oestatField As String

    Private versionField As String

    ''' <summary>
    ''' With XmlElement and no wrapper, each list item becomes a sibling betrieb element directly
    ''' under gemeinde. The element name is fixed by the string here, so renaming the property does
    ''' not change the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("betrieb", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property betrieb() As List(Of gemeindeBetrieb)
        Get
            Return Me.betriebField
        End Get
        Set(ByVal value As List(Of gemeindeBetrieb))
            Me.betriebField = value
        End Set
    End Property

    ''' <summary>
    ''' No name is given, so the attribute takes the property name, and renaming oestat or version
    ''' changes the output. A Nothing value leaves the attribute out.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property oestat() As String
        Get
            Return Me.oestatField
        End Get
        Set(ByVal value As String)
            Me.oestatField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property version() As String
        Get
            Return Me.versionField
        End Get
        Set(ByVal value As String)
            Me.versionField = value
        End Set
    End Property
End Class

''' <summary>
''' Each instance becomes one betrieb element. It has no root marking, so it is only serialized as
''' part of a gemeinde tree.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class gemeindeBetrieb

    ''' <summary>
    ''' A single element, not a list, so each betrieb carries at most one meldeblatt. Nothing writes
    ''' no meldeblatt element.
    ''' </summary>
    Private meldeblattField As gemeindeBetriebMeldeblatt

    Private betriebnrField As String

    <System.Xml.Serialization.XmlElementAttribute("meldeblatt", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property meldeblatt() As gemeindeBetriebMeldeblatt
        Get
            Return Me.meldeblattField
        End Get
        Set(ByVal value As gemeindeBetriebMeldeblatt)
            Me.meldeblattField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property betriebnr() As String
        Get
            Return Me.betriebnrField
        End Get
        Set(ByVal value As String)
            Me.betriebnrField = value
        End Set
    End Property
End Class

''' <summary>
''' DebuggerStepThrough on this and the other classes makes the debugger step over their property
''' bodies.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class gemeindeBetriebMeldeblatt

    ''' <summary>
    ''' These three lists are created with the object, so callers can Add straight away. An empty
    ''' list writes no elements, and assigning Nothing through a setter brings back the
    ''' uninitialized case.
    ''' </summary>
    Private landschlField As New List(Of gemeindeBetriebMeldeblattLandschl)

    Private gastartField As New List(Of gemeindeBetriebMeldeblattGastart)

    Private gastField As New List(Of gemeindeBetriebMeldeblattGast)

    Private mblattnrField As String

    Private bearbeiterField As String

    Private ankunftField As String

    Private abgeplantField As String

    Private reisegruppeField As String

    ''' <summary>
    ''' Each item becomes one landschl element directly inside meldeblatt, with no surrounding list
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("landschl", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property landschl() As List(Of gemeindeBetriebMeldeblattLandschl)
        Get
            Return Me.landschlField
        End Get
        Set(ByVal value As List(Of gemeindeBetriebMeldeblattLandschl))
            Me.landschlField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("gastart", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property gastart() As List(Of gemeindeBetriebMeldeblattGastart)
        Get
            Return Me.gastartField
        End Get
        Set(ByVal value As List(Of gemeindeBetriebMeldeblattGastart))
            Me.gastartField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("gast", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Property gast() As List(Of gemeindeBetriebMeldeblattGast)
        Get
            Return Me.gastField
        End Get
        Set(ByVal value As List(Of gemeindeBetriebMeldeblattGast))
            Me.gastField = value
        End Set
    End Property

    ''' <summary>
    ''' Attribute values are kept as raw strings. For ankunft and abgeplant, any date text is
    ''' written exactly as the caller set it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mblattnr() As String
        Get
            Return Me.mblattnrField
        End Get
        Set(ByVal value As String)
            Me.mblattnrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property bearbeiter() As String
        Get
            Return Me.bearbeiterField
        End Get
        Set(ByVal value As String)
            Me.bearbeiterField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ankunft() As String
        Get
            Return Me.ankunftField
        End Get
        Set(ByVal value As String)
            Me.ankunftField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property abgeplant() As String
        Get
            Return Me.abgeplantField
        End Get
        Set(ByVal value As String)
            Me.abgeplantField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property reisegruppe() As String
        Get
            Return Me.reisegruppeField
        End Get
        Set(ByVal value As String)
            Me.reisegruppeField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs lschlnr with anzpers on one landschl element. Both are strings, so a count must be
''' converted to text before assignment.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class gemeindeBetriebMeldeblattLandschl

    Private lschlnrField As String

    Private anzpersField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property lschlnr() As String
        Get
            Return Me.lschlnrField
        End Get
        Set(ByVal value As String)
            Me.lschlnrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property anzpers() As String
        Get
            Return Me.anzpersField
        End Get
        Set(ByVal value As String)
            Me.anzpersField = value
        End Set
    End Property
End Class

''' <summary>
''' Same shape as the landschl entry, but keyed by gastart. The property shares its name with the
''' list on gemeindeBetriebMeldeblatt without conflict, because each belongs to a different class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class gemeindeBetriebMeldeblattGastart

    Private gastartField As String

    Private anzpersField As String

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property gastart() As String
        Get
            Return Me.gastartField
        End Get
        Set(ByVal value As String)
            Me.gastartField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property anzpers() As String
        Get
            Return Me.anzpersField
        End Get
        Set(ByVal value As String)
            Me.anzpersField = value
        End Set
    End Property
End Class

''' <summary>
''' One gast element per instance, with fifteen string attributes. Unset ones are left out of the
''' XML, so a guest with only vorname set yields an element carrying just that attribute.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class gemeindeBetriebMeldeblattGast
    ''' <summary>
    ''' Every field starts as Nothing. The class does no trimming, length checks or validation
    ''' before values reach the XML.
    ''' </summary>
    Private gastlfdnrField As String
    Private gasttypField As String
    Private anredeField As String
    Private titelField As String
    Private vornameField As String
    Private nameField As String
    Private strasseField As String
    Private strasse2Field As String
    Private nationField As String
    Private plzField As String
    Private ortField As String
    ''' <summary>
    ''' gebdatum is a String rather than a Date, so whatever date format the caller writes is what
    ''' the XML carries.
    ''' </summary>
    Private gebdatumField As String
    Private reisedokumentField As String
    Private staatsangField As String
    Private herkunftslandField As String

    ''' <summary>
    ''' As with the other attributes here, the XML attribute name is the property name, so renaming
    ''' any of these properties changes the document format.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property gastlfdnr() As String
        Get
            Return Me.gastlfdnrField
        End Get
        Set(ByVal value As String)
            Me.gastlfdnrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property gasttyp() As String
        Get
            Return Me.gasttypField
        End Get
        Set(ByVal value As String)
            Me.gasttypField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property anrede() As String
        Get
            Return Me.anredeField
        End Get
        Set(ByVal value As String)
            Me.anredeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property titel() As String
        Get
            Return Me.titelField
        End Get
        Set(ByVal value As String)
            Me.titelField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property vorname() As String
        Get
            Return Me.vornameField
        End Get
        Set(ByVal value As String)
            Me.vornameField = value
        End Set
    End Property

    ''' <summary>
    ''' The property called name becomes an attribute literally named name.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property strasse() As String
        Get
            Return Me.strasseField
        End Get
        Set(ByVal value As String)
            Me.strasseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property strasse2() As String
        Get
            Return Me.strasse2Field
        End Get
        Set(ByVal value As String)
            Me.strasse2Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nation() As String
        Get
            Return Me.nationField
        End Get
        Set(ByVal value As String)
            Me.nationField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property plz() As String
        Get
            Return Me.plzField
        End Get
        Set(ByVal value As String)
            Me.plzField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ort() As String
        Get
            Return Me.ortField
        End Get
        Set(ByVal value As String)
            Me.ortField = value
        End Set
    End Property

    ''' <summary>
    ''' No conversion happens on get or set, so reading after deserialization returns the attribute
    ''' text unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property gebdatum() As String
        Get
            Return Me.gebdatumField
        End Get
        Set(ByVal value As String)
            Me.gebdatumField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property reisedokument() As String
        Get
            Return Me.reisedokumentField
        End Get
        Set(ByVal value As String)
            Me.reisedokumentField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property staatsang() As String
        Get
            Return Me.staatsangField
        End Get
        Set(ByVal value As String)
            Me.staatsangField = value
        End Set
    End Property

    ''' <summary>
    ''' As with the rest, special characters in the value are escaped by the serializer on output
    ''' and restored on reading.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property herkunftsland() As String
        Get
            Return Me.herkunftslandField
        End Get
        Set(ByVal value As String)
            Me.herkunftslandField = value
        End Set
    End Property
End Class
End Namespace
