' Works as a custom formatter that reads the format text of a placeholder as the name of a
' property on the argument. An optional nested format can follow the first colon. When no readable
' property has that name, the argument is formatted in its normal way.
Imports System.Reflection

Public Class ReflectionFormatProvider
    Implements IFormatProvider, ICustomFormatter

    Public Function GetFormat(formatType As Type) As Object Implements IFormatProvider.GetFormat
        Return If(formatType = GetType(ICustomFormatter), Me, Nothing)
    End Function

    Public Function Format(f As String, arg As Object, formatProvider As IFormatProvider) As String Implements ICustomFormatter.Format
        ' For example, the format text "Datum:dd-MM" gives left "Datum" and right "dd-MM", so the
        ' Datum value is formatted with {0:dd-MM}. Trailing braces on the name move to closing and
        ' are appended afterwards. arg must not be Nothing.
        Dim parts As String() = (If(f, String.Empty)).Split(New [Char]() {":"c}, 2)

        Dim left As String = parts(0).TrimEnd("}"c)

        Dim closing As String = parts(0).Substring(left.Length)

        Dim right As String = If(parts.Length > 1, parts(1), Nothing)

        Dim prop As PropertyInfo = arg.[GetType]().GetProperty(left)

        If prop Is Nothing OrElse prop.GetGetMethod() Is Nothing Then

            Return If(TypeOf arg Is IFormattable, DirectCast(arg, IFormattable).ToString(f, formatProvider), arg.ToString())

        End If

        Dim value = prop.GetGetMethod().Invoke(arg, Nothing)

        Return If(right Is Nothing, (If(value, String.Empty)).ToString() & closing, String.Format(Convert.ToString("{0:") & right & "}", value))

    End Function

End Class
