' Shows a list of property differences between two reservations in a grid and lets the user open
' either reservation read-only. The constructor binds the differences and sets the visibility of
' the label and buttons from the flag. The grid view's DataSourceChanged handler then captions the
' before, after and property-name columns and hides all others. The two show buttons each open the
' stored left or right reservation. Option Compare Text makes the field-name matching
' case-insensitive.
Option Compare Text

Imports DevExpress.XtraEditors.Repository
Imports KellermanSoftware.CompareNetObjects
Imports Garrofen.Data.Models

Public Class frmAuditViewer

    Private ReadOnly _right As Reservering
    Private ReadOnly _left As Reservering

    Public Sub New()


    End Sub

    Public Sub New(ByVal changes As List(Of Difference), ByVal reedsGewijzigd As Boolean, ByVal left As Reservering, ByVal right As Reservering)
        _left = left
        _right = right

        InitializeComponent()

        ' Column captions and editors are set in GridViewAudit_DataSourceChanged, not here.
        GridControlAudit.DataSource = changes

        ' Only the False case changes anything, so on True the designer's visibility stays. The
        ' grid then fills the space the hidden controls used.
        If reedsGewijzigd = False Then
            LabelControl1.Visible = reedsGewijzigd
            btnCancel.Visible = reedsGewijzigd
            GridControlAudit.Dock = DockStyle.Fill
        End If

        Me.LabelControl1.Text = My.Resources.UIStrings.ReserveringReedsGewijzigd
        Me.ShowLeftButton.Text = My.Resources.UIStrings.Bekijklinks
        Me.ShowRightButton.Text = My.Resources.UIStrings.Bekijkrechts
        Me.btnOk.Text = My.Resources.UIStrings.Ok
        Me.btnCancel.Text = My.Resources.UIStrings.Annuleren
        Me.Text = "Wijzigingen (DatumTijdLaatstGewijzigd is in UTC)"
        ' OK stays hidden in both cases.
        btnOk.Visible = False
    End Sub

    Private Sub GridViewAudit_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAudit.DataSourceChanged
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridViewAudit.Columns
            Select Case column.FieldName
                Case "PropertyName"
                    column.Caption = My.Resources.UIStrings.Eigenschap
                Case "Object1Value"
                    column.Caption = My.Resources.UIStrings.WaardeVoor
                    ' A rich-text editor is used for the before and after values.
                    column.ColumnEdit = New RepositoryItemRichTextEdit()
                Case "Object2Value"
                    column.Caption = My.Resources.UIStrings.WaardeNa
                    column.ColumnEdit = New RepositoryItemRichTextEdit()
                Case Else
                    ' Any other field of a difference is not shown.
                    column.Visible = False
            End Select
        Next
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles ShowLeftButton.Click
        ' Each click opens a new modeless form, so several copies can be open at once.
        Dim form = New frmReservering()
        form.SetReadOnly()
        form.SetReservering(_left)
        form.Show()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles ShowRightButton.Click
        Dim form = New frmReservering()
        form.SetReadOnly()
        form.SetReservering(_right)
        form.Show()
    End Sub
End Class
