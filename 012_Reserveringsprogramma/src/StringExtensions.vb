Imports System.Runtime.CompilerServices

''' <summary>
''' Text helpers of the editors.
''' </summary>
Public Module StringExtensions
    ''' <summary>
    ''' The text with its first character in upper case and the rest as typed; empty text stays empty.
    ''' </summary>
    <Extension>
    Public Function FirstCharToUpper(text As String) As String
        If String.IsNullOrEmpty(text) Then Return text
        Return Char.ToUpper(text(0)) & text.Substring(1)
    End Function
End Module
