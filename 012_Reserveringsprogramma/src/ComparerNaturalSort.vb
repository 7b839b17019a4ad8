''' <summary>
''' klasse om de winddows explorer natural sort sorteer methode ter beschikking te stellen.
''' </summary>
Public Class ComparerNaturalSort
    Implements IComparer(Of String)
    Public Declare Unicode Function StrCmpLogicalW Lib "shlwapi.dll" (ByVal s1 As String,
                                                                     ByVal s2 As String) As Int32

    ''' <summary>
    ''' Digit runs compare as numbers, so "file2" sorts before "file10"; needs Windows shlwapi.dll.
    ''' </summary>
    Public Function Compare(fi1 As String, fi2 As String) As Integer Implements IComparer(Of String).Compare
        Return StrCmpLogicalW(fi1, fi2)
    End Function

End Class
