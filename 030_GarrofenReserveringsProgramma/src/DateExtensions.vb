''' <summary>
''' Extension helpers with no shared state: a blank-text test, a conversion from a database value to
''' a nullable Date, and a String.Format shortcut.
''' </summary>
<HideModuleName()>
Public Module DateExtensions
    <System.Runtime.CompilerServices.Extension>
    Public Function IsNullOrEmptyOrWhiteSpace(ByVal value As String) As Boolean
        ' Nothing becomes an empty text before Trim, so null, empty and whitespace-only input all
        ' return True.
        Return String.IsNullOrEmpty((If(value, "").Trim()))
    End Function

    <System.Runtime.CompilerServices.Extension>
    Public Function CastToNullableOfDate(ByVal value As Object) As Date?
        ' A DBNull field value and Nothing both give an empty Date?.
        If IsDBNull(value) Then
            Return Nothing
        ElseIf value Is Nothing Then
            Return Nothing
        Else
            Return value
        End If
    End Function
    ''' <summary>
    ''' Fills the {0}, {1}... places of a text (mostly a ControllerStrings message) with the values.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension>
    Public Function WithParameters(ByVal format As String, ParamArray values() As Object) As String
        Return String.Format(format, values)
    End Function
End Module
