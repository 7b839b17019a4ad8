Imports System.Xml.Serialization

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class answer

	Private itemsField() As answerError

       <System.Xml.Serialization.XmlElementAttribute("error", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
       Public Property Items() As answerError()
           Get
               Return Me.itemsField
           End Get
           Set(value As answerError())
               Me.itemsField = value
           End Set
       End Property
   End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.18020"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class answerError

	Private betriebnrField As String

	Private codeField As String

	Private mblattnrField As String

	Private oestatField As String

	Private textField As String

	Private uvmnrField As String

	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property betriebnr() As String
		Get
			Return Me.betriebnrField
		End Get
		Set(value As String)
			Me.betriebnrField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property code() As String
		Get
			Return Me.codeField
		End Get
		Set(value As String)
			Me.codeField = value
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
	Public Property oestat() As String
		Get
			Return Me.oestatField
		End Get
		Set(value As String)
			Me.oestatField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property text() As String
		Get
			Return Me.textField
		End Get
		Set(value As String)
			Me.textField = value
		End Set
	End Property

	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property uvmnr() As String
		Get
			Return Me.uvmnrField
		End Get
		Set(value As String)
			Me.uvmnrField = value
		End Set
	End Property
End Class
