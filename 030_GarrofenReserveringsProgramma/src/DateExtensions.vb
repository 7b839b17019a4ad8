<HideModuleName()>
Public Module DateExtensions
    ''' <summary>
    ''' Nothing counts as blank, like empty or whitespace-only text.
    ''' </summary>
    Public Function IsNullOrEmptyOrWhiteSpace(ByVal value As String) As Boolean
        Return String.IsNullOrEmpty((If(value, "").Trim()))
    End Function

    Public Function CastToNullableOfDate(ByVal value As Object) As Date?
        ' DBNull and Nothing both yield an empty Date?.
        If IsDBNull(value) Then
            Return Nothing
        ElseIf value Is Nothing Then
            Return Nothing
        Else
            Return value
        End If
    End Function
End Module
