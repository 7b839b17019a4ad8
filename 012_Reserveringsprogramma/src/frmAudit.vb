' Searches audit records by date range, business type and object ID, shows up to 1000 matches in a
' grid, and opens a record's decompressed ObjectNa content in a viewer on double-click. The load
' handler fills the type combo with enum names that the search handler parses back. The
' display-text handler turns stored action and type numbers into readable text.
Option Compare Text

Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmAudit
	Private Sub FrmRecycleBin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' These names are the exact strings that Enum.Parse expects in the search handler.
		For Each ot In [Enum].GetValues(GetType(Garrofen.Data.Models.BusinessType))
			cmbObjectType.Properties.Items.Add(ot.ToString)
		Next

	End Sub

	Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
		Me.Close()
	End Sub

	Private Sub gridViewAudit_RowClick(sender As Object, e As RowClickEventArgs) Handles GridView1.RowClick
		' Only a double click opens the viewer, so single clicks just select the row.
		If (e.Clicks = 2) Then
			Dim log = CType(GridView1.GetRow(e.RowHandle), Audit)
			Using itemForm = New frmXmlViewer(CompressString.StringCompressor.DecompressString(log.ObjectNa))
				itemForm.ShowDialog(Me)
			End Using
		End If
	End Sub


	Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
		Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
			Dim ot As System.Nullable(Of Garrofen.Data.Models.BusinessType) = Nothing
			Dim id As Integer = 0

			' An empty combo leaves ot as Nothing, and the type filter is then skipped.
			If Not String.IsNullOrWhiteSpace(cmbObjectType.EditValue) Then
				ot = [Enum].Parse(GetType(Garrofen.Data.Models.BusinessType), cmbObjectType.EditValue)
			End If

			If Not String.IsNullOrWhiteSpace(DateEdit4.Text) Then
				' Non-numeric text leaves id at 0, which turns the ID filter off.
				Integer.TryParse(DateEdit4.Text, id)
			End If

			' Both date bounds are inclusive. ToList runs the query before the unit of work is
			' disposed.
			GridControl1.DataSource = (From a In uow.Audit.IncludeOptimized(Function(x) x.Gebruiker1)
									   Where a.Datum >= DateEdit1.DateTime AndAlso a.Datum <= DateEdit2.DateTime AndAlso (ot Is Nothing OrElse CInt(ot) = a.ObjectType) AndAlso (id = 0 OrElse id = a.ObjectID)).Take(1000).ToList
		End Using

		GridView1.BestFitColumns()
	End Sub

	Private Sub gridViewAudit_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
		If e.Column.FieldName = NameOf(Audit.Actie) Then
			Select Case CType(e.Value, CrudActie)
				Case CrudActie.None : e.DisplayText = ""
				Case CrudActie.Create : e.DisplayText = My.Resources.UIStrings.Aangemaakt
				Case CrudActie.Read : e.DisplayText = My.Resources.UIStrings.Lezen
				Case CrudActie.Update : e.DisplayText = My.Resources.UIStrings.GewijzigdZonderSterretjes
				Case CrudActie.Delete : e.DisplayText = My.Resources.UIStrings.Verwijderd
			End Select
		End If
		If e.Column.FieldName = NameOf(Audit.ObjectType) Then
			' A number with no matching enum member is shown as the number itself.
			e.DisplayText = (CType(e.Value, BusinessType)).ToString
		End If
	End Sub
End Class
