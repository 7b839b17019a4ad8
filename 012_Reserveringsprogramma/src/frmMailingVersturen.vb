' Shows reservations marked for mailing in a multi-select grid and lets the user send a letter
' layout to them through a popup menu. The constructor rebuilds that menu from the stored layout
' letters, and each menu item keeps its letter in Tag. Clicking an item collects every filtered
' grid row as a ReserveringenGroupedView, loads the chosen layout and opens MailingPreview
' modally. The two check boxes for last and duplicate exclude each other, and CheckEdit1 switches
' the free text from TextEdit1 on or off.
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Xpo
Imports Garrofen.Shared

Public Class frmMailingVersturen


    Private _datasource As New GarrofenServerModeSource(QueryType.Reserveringen)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Removes the items the designer placed in the menu, counting down so the links not yet
        ' visited keep their indexes while entries go away.
        For i = (PopupMenu1.ItemLinks.Count - 1) To 0 Step -1
            PopupMenu1.Manager.Items.Remove(PopupMenu1.ItemLinks(i).Item)
        Next
        Dim bmb = LayoutBriefLijstController.InstanceGet().FetchAll()
        For Each newItem In bmb
            ' Letters of the OpenstaandeFacturen type never get a menu item.
            If newItem.Type = LayoutType.OpenstaandeFacturen Then Continue For
            Dim aj As New DevExpress.XtraBars.BarButtonItem(PopupMenu1.Manager, newItem.Naam)
            ' The Tag carries the letter so briefItemClick can read its ID back.
            aj.Tag = newItem
            With aj
                AddHandler aj.ItemClick, AddressOf briefItemClick
            End With
            PopupMenu1.AddItem(aj)
        Next


        UsrSearchReserveringen1.gridReserveringen.DataSource = _datasource
        ' Add any initialization after the InitializeComponent() call.
        UsrSearchReserveringen1.gridViewReserveringen.OptionsSelection.MultiSelect = True
        UsrSearchReserveringen1.gridViewReserveringen.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect

        ' Limits the grid to reservations whose Mailen field is true.
        UsrSearchReserveringen1.gridViewReserveringen.ActiveFilterString = "[Mailen] = true"

    End Sub


    Private Sub briefItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim bmb As New List(Of ReserveringenGroupedView)
        ' Selecting all rows means the mailing covers every row that passes the filter, not just
        ' the rows the user picked.
        UsrSearchReserveringen1.gridViewReserveringen.SelectAll()
        Dim selectedRowHandles As Integer() = UsrSearchReserveringen1.gridViewReserveringen.GetSelectedRows
        For Each rowhandle In selectedRowHandles
            ' In server mode a row may not be fetched yet. EnsureRowLoaded then hands the row to
            ' the callback once it is loaded, and the callback adds it to the list.
            If TypeOf UsrSearchReserveringen1.gridViewReserveringen.GetRow(rowhandle) Is DevExpress.Data.NotLoadedObject Then
                UsrSearchReserveringen1.gridViewReserveringen.EnsureRowLoaded(rowhandle, Sub(r)
                                                                                             ' Rows that come from the async source are wrapped
                                                                                             ' in a read-only proxy, so the real view object is
                                                                                             ' taken from OriginalRow.
                                                                                             If TypeOf r Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                                                                                                 bmb.Add(CType(CType(r, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow, ReserveringenGroupedView))
                                                                                             Else
                                                                                                 bmb.Add(CType(r, ReserveringenGroupedView))
                                                                                             End If
                                                                                         End Sub)
            ElseIf TypeOf UsrSearchReserveringen1.gridViewReserveringen.GetRow(rowhandle) Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                bmb.Add(CType(CType(UsrSearchReserveringen1.gridViewReserveringen.GetRow(rowhandle), DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow, ReserveringenGroupedView))
            Else
                bmb.Add(CType(UsrSearchReserveringen1.gridViewReserveringen.GetRow(rowhandle), ReserveringenGroupedView))
            End If
        Next

        Using aq As New LayoutBriefBeheerController
            aq.Read(CType(e.Item.Tag, LayoutBrief).ID)
            ' When CheckEdit1 is checked, an empty string is passed instead of the text in
            ' TextEdit1.
            Using ar As New MailingPreview(bmb, aq.GetObservableObject(), chkLaatste.Checked, chkDubbel.Checked, If(CheckEdit1.Checked, "", TextEdit1.Text))
                ar.ShowDialog(Me)
            End Using
        End Using
    End Sub


    Private Sub HideText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs)
        ' Blanks the text shown for the editor value this handler is attached to.
        e.DisplayText = ""
    End Sub

    Private Sub chkLaatste_CheckedChanged(sender As Object, e As EventArgs) Handles chkLaatste.CheckedChanged
        ' Checking the last option clears the duplicate option.
        If chkLaatste.Checked Then chkDubbel.Checked = False
    End Sub

    Private Sub chkDubbel_CheckedChanged(sender As Object, e As EventArgs) Handles chkDubbel.CheckedChanged
        ' Checking the duplicate option clears the last option.
        If chkDubbel.Checked Then chkLaatste.Checked = False
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        ' TextEdit1 is disabled while CheckEdit1 is checked, because its text is ignored in that
        ' case.
        If CheckEdit1.Checked Then
            TextEdit1.Enabled = False
        Else
            TextEdit1.Enabled = True
        End If
    End Sub
End Class
