' Extension helpers used by the data models for strings, collections and yearly discount lists.
Imports Garrofen.ReserveringsProgramma
Imports System.Text.RegularExpressions

Namespace Global.Garrofen.Data.Models

    Public Module GarrofenExtensions
        <System.Runtime.CompilerServices.Extension>
        Public Function IsEmail(emailAddressString As String) As Boolean
            Return Regex.IsMatch(emailAddressString, "^([0-9a-zA-Z]+[-._+&])*[0-9a-zA-Z_]+@([-0-9a-zA-Z]+[.])+[a-zA-Z]{2,9}$")
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function AddNew(Of T As New)(aList As ICollection(Of T)) As T
            Dim item As New T
            aList.Add(item)
            ' Returns the new item so the caller can fill it in place.
            Return item
        End Function

        <System.Runtime.CompilerServices.Extension>
        Public Function FindByJaar(Of T As IEnumerable(Of KortingJaar))(aList As T, jaar As Integer) As KortingJaar
            For Each j In aList
                If j.Jaar = jaar Then
                    Return j
                End If
            Next
            ' The first entry with a matching year wins, and no match gives Nothing.
            Return Nothing
        End Function

    End Module
End Namespace
