' Validation rule that accepts an empty or null value, otherwise requires the text to pass the
' IsEmail check, and reports failures as a warning.
Imports Garrofen.Data.Models

Public Class EmailValidationRule
    Inherits DevExpress.XtraEditors.DXErrorProvider.ValidationRule

    Public Sub New()
        ErrorText = My.Resources.UIStrings.OngeldigEMailAdres
        ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Warning
    End Sub

    Public Overrides Function Validate(ByVal control As Control, ByVal value As Object) As Boolean
        If String.IsNullOrEmpty(CStr(value)) Then
            Return True
        Else
            Return CStr(value).IsEmail()
        End If
    End Function

End Class
