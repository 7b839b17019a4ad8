' Dialog where the user checks reservation lines, either to split costs or to pick cost lines. The
' constructor sets the title and which lines are listed. Confirming fills SelectedIds and
' SelectedIndexes, which the caller reads after the dialog closes.
Imports Garrofen.Dto.Resources

Public Class frmReserveringSpitsen
    Private ReadOnly _reservering As Garrofen.Data.Models.Reservering

    Public SelectedIds As New List(Of Integer)
    Public SelectedIndexes As New List(Of Integer)

    Sub New(reservering As Garrofen.Data.Models.Reservering, Optional forSplit As Boolean = True)
        InitializeComponent()

        Me.chkReserveringRegels.DisplayMember = "Omschrijving"
        Me.chkReserveringRegels.ValueMember = "ID"


        Me.Text = ResourceStrings.SplitCosts
        Me.LabelControl1.Text = ResourceStrings.SplitCostsExplanation


        ' Outside split mode, the costs title and an empty label replace the texts set just above.
        If (Not forSplit) Then
            Me.Text = My.Resources.UIStrings.Kosten
            Me.LabelControl1.Text = ""

        End If

        If (forSplit) Then
            ' Split mode lists only saved lines (ID above zero) that have no parent and are of
            ' kind Handmatig or Artikel.
            Me.chkReserveringRegels.DataSource = reservering.ReserveringRegel.Where(Function(r) r.ID > 0 AndAlso (r.Parent Is Nothing) AndAlso ((r.RegelSoort = Garrofen.Data.Models.RegelSoort.Handmatig) OrElse (r.RegelSoort = Garrofen.Data.Models.RegelSoort.Artikel)))
        Else
            ' Otherwise every Handmatig line is listed, whatever its ID or parent.
            Me.chkReserveringRegels.DataSource = reservering.ReserveringRegel.Where(Function(r) (r.RegelSoort = Garrofen.Data.Models.RegelSoort.Handmatig))
        End If


        Me._reservering = reservering
    End Sub

    Private Sub frmReserveringSpitsen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.DialogResult = DialogResult.OK

        For Each selectedItem In Me.chkReserveringRegels.CheckedItems
            Me.SelectedIds.Add(DirectCast(selectedItem, Garrofen.Data.Models.ReserveringRegel).ID)
            ' Indexes count positions in the full ReserveringRegel collection, not the filtered
            ' list. For lines [Artikel, its child, Handmatig], checking Handmatig adds 2.
            Me.SelectedIndexes.Add(Me._reservering.ReserveringRegel.IndexOf(DirectCast(selectedItem, Garrofen.Data.Models.ReserveringRegel)))
        Next

        Me.Close()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' Closes without filling the selection lists.
        Me.Close()

    End Sub

    Private Sub btnSelecteerAlle_Click(sender As Object, e As EventArgs) Handles btnSelecteerAlle.Click
        chkReserveringRegels.CheckAll()
    End Sub
End Class
