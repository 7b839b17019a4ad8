' DevExpress validation rule that flags a bank account number with a warning when
' StringUtils.ElfProef rejects it.
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.XtraEditors.DXErrorProvider

Public Class BankrekeningValidationRule
    Inherits ValidationRule

    Sub New()
        MyBase.New()
        ErrorText = My.Resources.UIStrings.OngeldigBankrekeningnummer
        ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Warning
    End Sub

    Sub New(name As String)
        MyBase.New(name)
    End Sub

    Public Overrides Function Validate(control As Control, value As Object) As Boolean

        ' Null or empty input counts as valid, so an empty field raises no warning.
        If String.IsNullOrEmpty(value) Then
            Return True
        Else
            Return StringUtils.ElfProef(value)
        End If
    End Function
End Class
