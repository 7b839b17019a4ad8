' Dialog that lists every accommodation except the one passed to the constructor and lets the user
' pick rows plus copy options. The constructor loads the reservation groups up front so the grid
' can show a group's name instead of its ID. Load then binds the grid, which raises
' DataSourceChanged to set captions and hide other columns. On OK, the radio values, combo index
' and selected row IDs go into public properties before closing, so callers read them after the
' dialog returns. Option Compare Text makes the field-name comparisons below case-insensitive.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class SelectAccommodatie
    Private groepen As List(Of ReserveringGroep)
    Private varAccommodatieId As Long

    Public Property VanAccommodatie As Boolean
    Public Property AlleJaren As Boolean
    Public Property SelectedAccommodaties As List(Of Integer)

    Public Property CopySoort As CopySoort

    Public Sub New(exceptID As Long)
        'De designer aanroep
        InitializeComponent()

        
        varAccommodatieID = exceptID

        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        btnOk.Text = My.Resources.UIStrings.Ok
        Text = My.Resources.UIStrings.SelecteerDeAccomodatie

        SelectedAccommodaties = New List(Of Integer)

        ' If this changes the index, it raises SelectedIndexChanged, whose handler disables
        ' rdJaar.
        ComboBoxEdit1.SelectedIndex = 0

        Dim controller As New ReserveringGroepBeheerController(False)
        controller.Refresh()
        groepen = controller.GetObservableObject()

    End Sub

    Private Sub SelectAccommodatie_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            GridControl1.DataSource = AccommodatieLijstController.InstanceGet().FetchAllExcept(varAccommodatieID)
        Catch exception As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLadenVanDeAccommodatiesX0, exception.Message), "Laden mislukt", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
        Me.VanAccommodatie = rdKopieerVan.EditValue
        Me.AlleJaren = rdJaar.EditValue
        ' The combo's item order must match the CopySoort values, because the index is stored
        ' directly as a CopySoort.
        Me.CopySoort = ComboBoxEdit1.SelectedIndex

        ' Only highlighted rows count, so with nothing selected the list gains no IDs.
        For Each index In GridView1.GetSelectedRows()
            Dim row As Accommodatie = GridView1.GetRow(index)
            SelectedAccommodaties.Add(row.ID)
        Next
        Me.Close()
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Public ReadOnly Property AccommodatieID() As Long
        Get
            ' Yields 0 when no row is selected; otherwise it reads the focused row, not the list
            ' of selected rows.
            If GridView1.SelectedRowsCount = 0 Then
                AccommodatieID = 0
            Else
                Dim accommodatie As Accommodatie = GridView1.GetFocusedRow
                AccommodatieID = accommodatie.ID
            End If
        End Get
    End Property

    Private Sub rdKopieerVan_EditValueChanged(sender As Object, e As EventArgs) Handles rdKopieerVan.EditValueChanged
        GridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
        ' When rdKopieerVan is true, only one row can be selected; otherwise several can be.
        If CBool(rdKopieerVan.EditValue) Then
            GridView1.OptionsSelection.MultiSelect = False
        Else
            GridView1.OptionsSelection.MultiSelect = True
        End If
    End Sub

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        rdJaar.Enabled = False
    End Sub

    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControl1.DataSourceChanged
        For Each column As GridColumn In GridView1.Columns
            Select Case column.FieldName
                Case "Naam"
                    column.Caption = My.Resources.UIStrings.Naam
                Case "ReserveringGroepID"
                    column.Caption = My.Resources.UIStrings.Groep
                Case Else
                    column.Visible = False
            End Select
        Next
        ' Runs after the captions are set, so the column widths fit the new headers.
        GridView1.BestFitColumns(True)

    End Sub

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Column.FieldName = "ReserveringGroepID" Then
            ' Matches on the group list loaded in the constructor; when no group matches, the raw
            ' ID stays as the display text.
            Dim groep As ReserveringGroep = groepen.FirstOrDefault(Function(g) g.ID = CInt(e.Value))
            If groep IsNot Nothing Then e.DisplayText = groep.Naam
        End If
    End Sub

End Class
