' Lets the user tick accommodations in a checked list and hands back their IDs. Each check change
' rebuilds a shared set of IDs that are linked to the ticked items, and the list's enabled-state
' handler reads that set to grey those items out. Confirming fills SelectedIds and sets the dialog
' result to OK, while cancelling just closes, so SelectedIds stays empty.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.Dto.Models
Imports Garrofen.Dto.Resources

Public Class frmAddAccommodations

    ''' <summary>
    ''' Filled only by the OK button; it stays empty if the dialog is cancelled or closed.
    ''' </summary>
    Public SelectedIds As New List(Of Integer)
    Private _disabledItems As List(Of Integer)

    Public Sub New(accommodaties As List(Of Accommodatie))
        InitializeComponent()
        chkReserveringRegels.DisplayMember = "Omschrijving"
        chkReserveringRegels.ValueMember = "ID"
        chkReserveringRegels.DataSource = accommodaties
        Me.Text = ResourceStrings.AddAccommodations
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        DialogResult = DialogResult.OK
        For Each item In chkReserveringRegels.CheckedItems
            SelectedIds.Add(CType(item, Accommodatie).ID)
        Next
        Me.Close()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.Close()
    End Sub

    Private Sub ChkReserveringRegels_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles chkReserveringRegels.ItemCheck
        _disabledItems = New List(Of Integer)
        For Each item In chkReserveringRegels.CheckedItems
            ' Linked IDs form a comma-separated string, and the tokens are not trimmed: "3,7"
            ' disables items 3 and 7, but " 7" matches nothing. Nothing means the item has no
            ' links.
            Dim LinkedAccommodations = CType(item, Accommodatie).LinkedAccommodations?.Split(","c)
            If LinkedAccommodations IsNot Nothing Then
                For Each linkedAccommodation In LinkedAccommodations
                    For i = 0 To chkReserveringRegels.ItemCount - 1
                        If CType(chkReserveringRegels.GetItem(i), Accommodatie).ID.ToString = linkedAccommodation Then
                            _disabledItems.Add(CType(chkReserveringRegels.GetItem(i), Accommodatie).ID)
                        End If
                    Next
                Next
            End If
        Next
        ' Repaints the list so GetItemEnabled is evaluated against the rebuilt set.
        chkReserveringRegels.Refresh()
    End Sub


    Private Sub chkReserveringRegels_GetItemEnabled(sender As Object, e As DevExpress.XtraEditors.Controls.GetItemEnabledEventArgs) Handles chkReserveringRegels.GetItemEnabled
        ' Before the first check the set is Nothing, so e.Enabled keeps its default.
        If _disabledItems IsNot Nothing Then
            If _disabledItems.Contains(CType(chkReserveringRegels.GetItem(e.Index), Accommodatie).ID) Then
                e.Enabled = False
            Else
                e.Enabled = True
            End If
        End If
    End Sub
End Class
