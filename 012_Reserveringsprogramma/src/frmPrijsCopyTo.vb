' Dialog that lists price lists from PrijsLijstController and shows only their name column. The
' user selects rows and confirms, and the IDs of those rows go to the injected controller's
' CopyMinStaysToPrijzen. Loading sets the data source, which raises DataSourceChanged, where the
' extra columns are hidden. Confirming locks both buttons and shows a wait form. The dialog then
' closes whether the copy succeeded or failed.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen

Public Class frmPrijsCopyTo
    Public Sub New(controller As PrijsBeheerController)
        _controller = controller
        InitializeComponent()
    End Sub

    Private _controller As PrijsBeheerController


    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.Close()
    End Sub

    Private Sub frmPrijsCopyTo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.GridControl1.DataSource = PrijsLijstController.InstanceGet().FetchAll()

    End Sub

    Private Sub GridView1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridView1.DataSourceChanged
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In Me.GridView1.Columns
            ' Option Compare Text makes this name match case-insensitive.
            If col.FieldName <> "Naam" Then
                col.Visible = False
            End If
        Next
        Me.GridView1.BestFitColumns()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.SimpleButton1.Enabled = False
        Me.SimpleButton2.Enabled = False
        Try
            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
            Dim selectedIds As New List(Of Integer)
            ' GetSelectedRows returns row handles, so each one is turned back into its Prijs
            ' object before its ID is taken.
            For Each i As Integer In Me.GridView1.GetSelectedRows()
                Dim prijs As Prijs = CType(Me.GridView1.GetRow(i), Prijs)
                selectedIds.Add(prijs.ID)
            Next
            _controller.CopyMinStaysToPrijzen(selectedIds)
        Catch ex As Exception
            ' Shows the full exception text, stack trace included.
            XtraMessageBox.Show(Me, ex.ToString())
        Finally
            ' Runs on success and failure alike, so the wait form always closes and the dialog
            ' shuts even after an error message.
            SplashScreenManager.CloseForm(False)
            Me.Close()
        End Try

    End Sub
End Class
