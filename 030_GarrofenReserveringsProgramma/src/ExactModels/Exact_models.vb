' Defines classes that XmlSerializer maps to and from an eExact XML document. The eExact root
' holds a Messages block and a MatchSets block. Within a match set, a GL account and an account
' are tied to their match lines and an optional write-off. Nested objects are created as property
' defaults, so callers can set values along the chain without null checks. Every value, amounts
' and periods included, is a string, so formatting is left to the caller.
Imports Garrofen.ReserveringsProgramma
Namespace Global.ExactModels
<System.Xml.Serialization.XmlRoot(ElementName:="GLAccount")>
Public Class GLAccount
    <System.Xml.Serialization.XmlAttribute(AttributeName:="code")>
    Public Property Code As String
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="Account")>
Public Class Account
    <System.Xml.Serialization.XmlAttribute(AttributeName:="code")>
    Public Property Code As String
    <System.Xml.Serialization.XmlAttribute(AttributeName:="ID")>
    Public Property ID As String
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="MatchLine")>
Public Class MatchLine
    <System.Xml.Serialization.XmlAttribute(AttributeName:="finyear")>
    Public Property Finyear As String
    <System.Xml.Serialization.XmlAttribute(AttributeName:="finperiod")>
    Public Property Finperiod As String
    <System.Xml.Serialization.XmlAttribute(AttributeName:="journal")>
    Public Property Journal As String
    <System.Xml.Serialization.XmlAttribute(AttributeName:="entry")>
    Public Property Entry As String
    <System.Xml.Serialization.XmlAttribute(AttributeName:="amountdc")>
    Public Property Amountdc As String
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="MatchLines")>
Public Class MatchLines
    <System.Xml.Serialization.XmlElement(ElementName:="MatchLine")>
    Public Property MatchLine As List(Of MatchLine) = New List(Of MatchLine)
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="WriteOff")>
Public Class WriteOff
    <System.Xml.Serialization.XmlAttribute(AttributeName:="type")>
    Public Property Type As String
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="MatchSet")>
Public Class MatchSet
    <System.Xml.Serialization.XmlElement(ElementName:="GLAccount")>
    Public Property GLAccount As GLAccount = New GLAccount
    <System.Xml.Serialization.XmlElement(ElementName:="Account")>
    Public Property Account As Account = New Account
    <System.Xml.Serialization.XmlElement(ElementName:="MatchLines")>
    Public Property MatchLines As MatchLines = New MatchLines
    <System.Xml.Serialization.XmlElement(ElementName:="WriteOff")>
    Public Property WriteOff As WriteOff
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="MatchSets")>
Public Class MatchSets
    <System.Xml.Serialization.XmlElement(ElementName:="MatchSet")>
    Public Property MatchSet As MatchSet = New MatchSet
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="eExact")>
Public Class EExact
    <System.Xml.Serialization.XmlElement(ElementName:="Messages")>
    Public Property Messages As Messages
    <System.Xml.Serialization.XmlElement(ElementName:="MatchSets")>
    Public Property MatchSets As MatchSets = New MatchSets
    <System.Xml.Serialization.XmlAttribute(AttributeName:="xsi", Namespace:="http://www.w3.org/2000/xmlns/")>
    Public Property Xsi As String
    ''' <summary>
    ''' Read and written in the XML Schema instance namespace, where the schema location attribute
    ''' belongs.
    ''' </summary>
    <System.Xml.Serialization.XmlAttribute(AttributeName:="noNamespaceSchemaLocation", Namespace:="http://www.w3.org/2001/XMLSchema-instance")>
    Public Property NoNamespaceSchemaLocation As String

    ''' <summary>
    ''' Creates Messages in the constructor rather than as a property default; while it stays
    ''' non-null, serialization writes a Messages element, empty if Message is unset.
    ''' </summary>
    Public Sub New()
        Me.Messages = New Messages
    End Sub
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="Topic")>
Public Class Topic
    <System.Xml.Serialization.XmlAttribute(AttributeName:="code")>
    Public Property Code As String
    <System.Xml.Serialization.XmlAttribute(AttributeName:="node")>
    Public Property Node As String
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="Message")>
Public Class Message
    <System.Xml.Serialization.XmlElement(ElementName:="Topic")>
    Public Property Topic As Topic
    <System.Xml.Serialization.XmlElement(ElementName:="Date")>
    Public Property [Date] As String
    <System.Xml.Serialization.XmlElement(ElementName:="Description")>
    Public Property Description As String
    <System.Xml.Serialization.XmlElement(ElementName:="InnerXML")>
    Public Property InnerXML As String
    <System.Xml.Serialization.XmlAttribute(AttributeName:="type")>
    Public Property Type As String
End Class

<System.Xml.Serialization.XmlRoot(ElementName:="Messages")>
Public Class Messages
    <System.Xml.Serialization.XmlElement(ElementName:="Message")>
    Public Property Message As Message
End Class
End Namespace
