Imports System.Xml.Serialization

Namespace Veltetro

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
	 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
	Public Class gemeinde

		Private betriebField As List(Of gemeindeBetrieb)

		Private versionField As String

		Private oestatField As String

		<System.Xml.Serialization.XmlElementAttribute("betrieb", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property betrieb() As List(Of gemeindeBetrieb)
			Get
				Return Me.betriebField
			End Get
			Set(value As List(Of gemeindeBetrieb))
				Me.betriebField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>
		Public Property version() As String
			Get
				Return Me.versionField
			End Get
			Set(value As String)
				Me.versionField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>
		Public Property oestat() As String
			Get
				Return Me.oestatField
			End Get
			Set(value As String)
				Me.oestatField = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
	Public Class gemeindeBetrieb

		Private meldeblattField As gemeindeBetriebMeldeblatt

		Private betriebnrField As String

		Private betriebnr_alphaField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property meldeblatt() As gemeindeBetriebMeldeblatt
			Get
				Return Me.meldeblattField
			End Get
			Set(value As gemeindeBetriebMeldeblatt)
				Me.meldeblattField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>
		Public Property betriebnr() As String
			Get
				Return Me.betriebnrField
			End Get
			Set(value As String)
				Me.betriebnrField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>
		Public Property betriebnr_alpha() As String
			Get
				Return Me.betriebnr_alphaField
			End Get
			Set(value As String)
				Me.betriebnr_alphaField = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
	Public Class gemeindeBetriebMeldeblatt

		Private landschlField As List(Of gemeindeBetriebMeldeblattLandschl)

		Private gastartField As List(Of gemeindeBetriebMeldeblattGastart)

		Private aufenthaltsmotivField() As gemeindeBetriebMeldeblattAufenthaltsmotiv

		Private gastField As List(Of gemeindeBetriebMeldeblattGast)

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

		Public Sub New()
			MyBase.New
			Me.landschlField = New List(Of gemeindeBetriebMeldeblattLandschl)
			Me.gastartField = New List(Of gemeindeBetriebMeldeblattGastart)
			Me.gastField = New List(Of gemeindeBetriebMeldeblattGast)
		End Sub

		<System.Xml.Serialization.XmlElementAttribute("landschl", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
		Public Property landschl() As List(Of gemeindeBetriebMeldeblattLandschl)
			Get
				Return Me.landschlField
			End Get
			Set(value As List(Of gemeindeBetriebMeldeblattLandschl))
				Me.landschlField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("gastart", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
		Public Property gastart() As List(Of gemeindeBetriebMeldeblattGastart)
			Get
				Return Me.gastartField
			End Get
			Set(value As List(Of gemeindeBetriebMeldeblattGastart))
				Me.gastartField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("aufenthaltsmotiv", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property aufenthaltsmotiv() As gemeindeBetriebMeldeblattAufenthaltsmotiv()
			Get
				Return Me.aufenthaltsmotivField
			End Get
			Set(value As gemeindeBetriebMeldeblattAufenthaltsmotiv())
				Me.aufenthaltsmotivField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("gast", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
		Public Property gast() As List(Of gemeindeBetriebMeldeblattGast)
			Get
				Return Me.gastField
			End Get
			Set(value As List(Of gemeindeBetriebMeldeblattGast))
				Me.gastField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property reservierung() As String
			Get
				Return Me.reservierungField
			End Get
			Set(value As String)
				Me.reservierungField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property mblattnr() As String
			Get
				Return Me.mblattnrField
			End Get
			Set(value As String)
				Me.mblattnrField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property guid() As String
			Get
				Return Me.guidField
			End Get
			Set(value As String)
				Me.guidField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property bearbeiter() As String
			Get
				Return Me.bearbeiterField
			End Get
			Set(value As String)
				Me.bearbeiterField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property reisegruppe() As String
			Get
				Return Me.reisegruppeField
			End Get
			Set(value As String)
				Me.reisegruppeField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property aufenthalte() As String
			Get
				Return Me.aufenthalteField
			End Get
			Set(value As String)
				Me.aufenthalteField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ankunft() As String
			Get
				Return Me.ankunftField
			End Get
			Set(value As String)
				Me.ankunftField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property abgeplant() As String
			Get
				Return Me.abgeplantField
			End Get
			Set(value As String)
				Me.abgeplantField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property abreise() As String
			Get
				Return Me.abreiseField
			End Get
			Set(value As String)
				Me.abreiseField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property abgereist() As String
			Get
				Return Me.abgereistField
			End Get
			Set(value As String)
				Me.abgereistField = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
	Public Class gemeindeBetriebMeldeblattLandschl

		Private lschlnrField As String

		Private anzpersField As String

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property lschlnr() As String
			Get
				Return Me.lschlnrField
			End Get
			Set(value As String)
				Me.lschlnrField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property anzpers() As String
			Get
				Return Me.anzpersField
			End Get
			Set(value As String)
				Me.anzpersField = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
	Public Class gemeindeBetriebMeldeblattGastart

		Private gastartField As String

		Private anzpersField As String

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property gastart() As String
			Get
				Return Me.gastartField
			End Get
			Set(value As String)
				Me.gastartField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property anzpers() As String
			Get
				Return Me.anzpersField
			End Get
			Set(value As String)
				Me.anzpersField = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
	Public Class gemeindeBetriebMeldeblattAufenthaltsmotiv

		Private motivField As String

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property motiv() As String
			Get
				Return Me.motivField
			End Get
			Set(value As String)
				Me.motivField = value
			End Set
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
	Public Class gemeindeBetriebMeldeblattGast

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

		Private _gastart As String

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property gastlfdnr() As String
			Get
				Return Me.gastlfdnrField
			End Get
			Set(value As String)
				Me.gastlfdnrField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property gasttyp() As String
			Get
				Return Me.gasttypField
			End Get
			Set(value As String)
				Me.gasttypField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>
		Public Property gastart() As String
			Get
				Return Me._gastart
			End Get
			Set(value As String)
				Me._gastart = value
			End Set
		End Property 

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property anrede() As String
			Get
				Return Me.anredeField
			End Get
			Set(value As String)
				Me.anredeField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property vorname() As String
			Get
				Return Me.vornameField
			End Get
			Set(value As String)
				Me.vornameField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property name() As String
			Get
				Return Me.nameField
			End Get
			Set(value As String)
				Me.nameField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property strasse() As String
			Get
				Return Me.strasseField
			End Get
			Set(value As String)
				Me.strasseField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property nation() As String
			Get
				Return Me.nationField
			End Get
			Set(value As String)
				Me.nationField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property plz() As String
			Get
				Return Me.plzField
			End Get
			Set(value As String)
				Me.plzField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property ort() As String
			Get
				Return Me.ortField
			End Get
			Set(value As String)
				Me.ortField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property gebdatum() As String
			Get
				Return Me.gebdatumField
			End Get
			Set(value As String)
				Me.gebdatumField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property geschlecht() As String
			Get
				Return Me.geschlechtField
			End Get
			Set(value As String)
				Me.geschlechtField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property staatsang() As String
			Get
				Return Me.staatsangField
			End Get
			Set(value As String)
				Me.staatsangField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property titel() As String
			Get
				Return Me.titelField
			End Get
			Set(value As String)
				Me.titelField = value
			End Set
		End Property
	End Class

End Namespace
