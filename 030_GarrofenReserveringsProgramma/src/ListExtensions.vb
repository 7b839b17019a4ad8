Imports System.Runtime.CompilerServices

''' <summary>
''' List helpers of the reservation controller.
''' </summary>
Public Module ListExtensions
    ''' <summary>
    ''' True when index points at an item of the list (0 up to Count - 1).
    ''' </summary>
    <Extension()>
    Public Function IsValidIndex(Of T)(list As List(Of T), index As Integer) As Boolean
        Return index >= 0 AndAlso index < list.Count
    End Function
End Module
