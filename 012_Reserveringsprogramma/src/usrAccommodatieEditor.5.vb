' Event handlers and grid callbacks for the accommodation editor that pass edits of accommodation
' and room features on to the shared controller and mark which sleep places belong to the room tab
' currently selected. Every handler first checks varInViewUpdate and IsReadOnly, so values filled
' in by code or shown in read-only mode never reach the controller. The room handlers and grid
' callbacks read the current AccommodationRoom from the selected page's Tag in tabcontrolrooms.
' GenerateLandenTabs builds one tab per language in three tab controls and moves the shared
' editing panels onto the selected pages.
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Controllers

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub AccommodatieKenmerkChanged(sender As Object, e As EventArgs)
        If varInViewUpdate = True Then Exit Sub
        If Me.IsReadOnly = True Then Exit Sub

        ' The sender is the editor that was bound to a Kenmerk through its Tag, and its value is
        ' passed to the controller as a string.
        Dim myEdit As DevExpress.XtraEditors.BaseEdit = sender
        Dim myKenmerk As Kenmerk = myEdit.Tag
        _controller.WijzigAccommodatieKenmerk(myKenmerk.ID, CStr(myEdit.EditValue))
    End Sub
    Private Sub RoomFeatureChanged(sender As Object, e As EventArgs)
        If varInViewUpdate = True Then Exit Sub
        If Me.IsReadOnly = True Then Exit Sub
        If tabcontrolrooms.SelectedTabPage Is Nothing Then Exit Sub
        If tabcontrolrooms.SelectedTabPage.Tag Is Nothing Then Exit Sub

        Dim myRoom As AccommodationRoom = tabcontrolrooms.SelectedTabPage.Tag
        Dim myEdit As DevExpress.XtraEditors.BaseEdit = sender
        Dim myKenmerk As Kenmerk = myEdit.Tag

        ' The feature is removed from the room on the selected tab, and the lookup view is then
        ' refreshed and expanded so the list shows the change.
        _controller.RemoveRoomFeature(myRoom, myKenmerk.ID)
        SearchLookUpEdit1View.RefreshData()
        SearchLookUpEdit1View.ExpandAllGroups()
    End Sub


    Private Sub GridViewBedtypes2_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles GridViewBedtypes2.RowStyle
        Try
            Dim SleepPlace As SleepPlace = GridViewBedtypes2.GetRow(e.RowHandle)
            If _controller Is Nothing OrElse _controller.Accommomodatie Is Nothing Then Exit Sub
            If SleepPlace Is Nothing Then Exit Sub

            If varInViewUpdate = True Then Exit Sub
            If Me.IsReadOnly = True Then Exit Sub
            If tabcontrolrooms.SelectedTabPage Is Nothing Then Exit Sub
            If tabcontrolrooms.SelectedTabPage.Tag Is Nothing Then Exit Sub
            Dim myRoom As AccommodationRoom = tabcontrolrooms.SelectedTabPage.Tag

            ' The result is a Boolean?, so a comparison that yields Nothing does not count as a
            ' match.
            Dim bPlaatsVoorRoom As Boolean? = (SleepPlace.AccommodationRoomID = myRoom.ID)
            If bPlaatsVoorRoom = True Then
                e.Appearance.FontStyleDelta = FontStyle.Bold
                e.Appearance.BackColor = Color.LightGray
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GridViewBedtypes2_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridViewBedtypes2.CustomUnboundColumnData
        Try
            ' This fills the unbound column with True for sleep places of the selected room and
            ' False for the others. When an early exit is taken, e.Value is left unset.
            Dim SleepPlace As SleepPlace = e.Row
            If _controller Is Nothing OrElse _controller.Accommomodatie Is Nothing Then Exit Sub
            If SleepPlace Is Nothing Then Exit Sub

            If varInViewUpdate = True Then Exit Sub
            If Me.IsReadOnly = True Then Exit Sub
            If tabcontrolrooms.SelectedTabPage Is Nothing Then Exit Sub
            If tabcontrolrooms.SelectedTabPage.Tag Is Nothing Then Exit Sub
            Dim myRoom As AccommodationRoom = tabcontrolrooms.SelectedTabPage.Tag

            Dim bPlaatsVoorRoom As Boolean? = (SleepPlace.AccommodationRoomID = myRoom.ID)
            If bPlaatsVoorRoom = True Then
                e.Value = True
            Else
                e.Value = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GenerateLandenTabs(landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()
        tabLandOnline.TabPages.Clear()
        tabSeoLanden.TabPages.Clear()

        For Each item As Taal In landen
            Dim newTab As New DevExpress.XtraTab.XtraTabPage With {.Text = item.Omschrijving}
            tabOmschrijvingen.TabPages.Add(newTab)
            ' Each page's Tag holds the language ID, so other code can find the language behind a
            ' page.
            newTab.Tag = item.ID

            Dim newTabOnline As New DevExpress.XtraTab.XtraTabPage With {.Text = item.Omschrijving}
            tabLandOnline.TabPages.Add(newTabOnline)
            newTabOnline.Tag = item.ID

            'seo
            Dim newTabSeo As New DevExpress.XtraTab.XtraTabPage With {.Text = item.Omschrijving}
            tabSeoLanden.TabPages.Add(newTabSeo)
            newTabSeo.Tag = item.ID
        Next
        ' The language list must not be empty. Otherwise SelectedTabPage is Nothing and moving the
        ' panels fails.
        OmschrijvingenPanel.Dock = DockStyle.Fill
        tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingenPanel)
        ' This stretches the text box to the panel's right edge with a 5-pixel margin. For
        ' example, a panel 600 wide with the box at Left 100 gives a width of 495.
        txtOmschrijving.Width = OmschrijvingenPanel.Width - txtOmschrijving.Left - 5

        tabLandOnline.SelectedTabPage.Controls.Add(PanelOnlineOmschrijving)

        PanelControl1.Dock = DockStyle.Fill
        tabSeoLanden.SelectedTabPage.Controls.Add(PanelControl1)
    End Sub
End Class
