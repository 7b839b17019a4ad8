' Shows a multi-select grid of owners from EigenaarLijstController, where the dialog title says
' the attachment is copied to other owners; on OK it collects the IDs of the selected rows into
' _selectedKlanten and closes with DialogResult.OK. When the data source is bound, only the Code,
' Contactpersoon and Taal columns stay visible with captions, and Taal cells show a description
' from the language list loaded in the constructor. Option Compare Text makes string comparisons,
' including the FieldName Select Case, case-insensitive.
Option Compare Text

Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class SelectKlanten

    Private _klantId As Long
    Private _talen As List(Of Taal)
    Private ReadOnly _bijlage As Bijlage

    ''' <summary>
    ''' Filled only by btnOk_Click, so it stays empty after Cancel; callers read it once the dialog
    ''' returns.
    ''' </summary>
    Public Property _selectedKlanten As List(Of Integer)

    Public Sub New(exceptIdValue As Long, bijlage As Bijlage)
        _bijlage = bijlage
        ExceptID = exceptIdValue

        InitializeComponent()

        _klantId = exceptIdValue
        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        btnOk.Text = My.Resources.UIStrings.Ok
        Me.Text = $"Copy bijlage {bijlage.Naam} to other owners"

        _selectedKlanten = New List(Of Integer)

        GridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
        GridView1.OptionsSelection.MultiSelect = True
        ' Loaded before the form shows, because CustomColumnDisplayText reads it for every Taal
        ' cell.
        _talen = TaalLijstController.InstanceGet().FetchAll()
    End Sub


    Private Sub SelectAccommodatie_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            GridControl1.DataSource = EigenaarLijstController.InstanceGet().FetchAll()
        Catch ex As Exception
            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetLadenVanDeAccommodatiesX0, ex.Message), "Laden mislukt", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
        ' GetSelectedRows returns row handles; GetRow turns each into its bound KlantViewModel so
        ' its ID can be taken.
        For Each i In GridView1.GetSelectedRows()
            _selectedKlanten.Add(CType(GridView1.GetRow(i), KlantViewModel).ID)
        Next

        Me.Close()
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControl1.DataSourceChanged

        For Each column As GridColumn In GridView1.Columns
            Select Case column.FieldName
                Case "Code"
                    column.Caption = My.Resources.UIStrings.Code
                Case "Contactpersoon"
                    column.Caption = My.Resources.UIStrings.Naam
                Case "Taal"
                    column.Caption = My.Resources.UIStrings.Taal
                Case Else
                    ' Every other field of the bound model is hidden.
                    column.Visible = False

            End Select

        Next
        GridView1.BestFitColumns(True)
    End Sub

    Public Property ExceptID As Long

    Private Sub GridView1_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        Dim akm = e
        If akm.Column.FieldName = "Taal" Then
            ' Cell value is converted to Integer and matched on Taal ID.
            akm.DisplayText = _talen.Where(Function(t) t.ID = CInt(akm.Value)).FirstOrDefault.Omschrijving
        End If


    End Sub


End Class
