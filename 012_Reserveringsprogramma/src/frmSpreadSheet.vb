''' <summary>
''' Shows a spreadsheet (the price overview's export) for viewing and saving.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class frmSpreadSheet
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents SpreadsheetControl1 As DevExpress.XtraSpreadsheet.SpreadsheetControl

    Private Sub InitializeComponent()
        SpreadsheetControl1 = New DevExpress.XtraSpreadsheet.SpreadsheetControl() With {.Dock = DockStyle.Fill}
        Controls.Add(SpreadsheetControl1)
        ClientSize = New Size(900, 600)
        StartPosition = FormStartPosition.CenterParent
        Text = "Export"
    End Sub
End Class
