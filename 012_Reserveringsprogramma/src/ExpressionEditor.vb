' Opens the expression editor over the public properties of any model object. Each property
' becomes a column the editor can reference, and the given expression text is preloaded.
Imports System.ComponentModel

Public Class ExpressionEditor
    Inherits DevExpress.XtraEditors.Design.ExpressionEditorFormEx

    Public Sub New(model As Object, expression As String)
        MyBase.New(GetRoot(model), Nothing)
        ExpressionMemoEdit.Text = expression
    End Sub

    Private Shared Function GetRoot(model As Object) As RootColumnInfo
        Dim result As New RootColumnInfo()
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(model)
        For Each prop As PropertyDescriptor In props
            result.Columns.Add(New DevExpress.Data.DataColumnInfo(prop, True))
        Next

        Return result
    End Function
End Class
