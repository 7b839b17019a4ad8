' Represents one price tree node whose per-column values and difference flags are serialized,
' while the child list, parent link and GroupPriceMissing carry IgnoreDataMember, so serializers
' that honor it skip the cyclic tree links.
Imports System.Runtime.Serialization

Public Class PrijzenTreeItem

    Public Property Tag As Integer
    Public Property ItemType As PrijsTreeItemType
    Public Property Omschrijving As String
    Public Property Values As Dictionary(Of Integer, Object)
    Public Property ValueIsDifferent As Dictionary(Of Integer, Boolean)

    <IgnoreDataMember>
    Public Property GroupPriceMissing As Boolean

    <IgnoreDataMember>
    Public Property Items As List(Of PrijzenTreeItem)

    <IgnoreDataMember>
    Public Property Parent As PrijzenTreeItem

    ''' <summary>
    ''' Prefills both dictionaries with keys 0 to numberOfColumns - 1, so 3 gives keys 0, 1, 2
    ''' holding Nothing and False; zero or a negative count leaves them empty.
    ''' </summary>
    Public Sub New(numberOfColumns As Integer)
        Values = New Dictionary(Of Integer, Object)()
        ValueIsDifferent = New Dictionary(Of Integer, Boolean)()
        Items = New List(Of PrijzenTreeItem)()
        For column As Integer = 0 To numberOfColumns - 1
            Values.Add(column, Nothing)
            ValueIsDifferent.Add(column, False)
        Next
    End Sub

End Class
