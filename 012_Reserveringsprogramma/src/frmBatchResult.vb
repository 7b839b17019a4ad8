''' <summary>
''' Lists the outcome per owner of a batch of final settlements (mailed, printed or failed with
''' the reason).
''' </summary>
Public Class frmBatchResult
    Public Sub New(result As List(Of EindafrekeningResult))
        InitializeComponent()
        btnSluiten.Text = My.Resources.UIStrings.Sluiten
        GridControl1.DataSource = result
    End Sub
End Class
