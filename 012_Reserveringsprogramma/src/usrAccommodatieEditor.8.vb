' Partial class of the accommodation editor user control. It observes an Accommodatie and the
' language list, and shows per-country texts through tab pages whose Tag holds a land id. One
' editor panel per tab control is reparented into whichever page is about to be shown, then
' refilled from the matching AccommodatieLand entry. The change handlers send each user edit to
' _controller. While code fills the fields, varInViewUpdate is True, so those handlers return
' early instead of echoing the values back. Dispose unregisters both observers and releases
' controllers, images and scheduler components.
Imports System.IO
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraPivotGrid.ViewInfo
Imports DevExpress.XtraPivotGrid
Imports DevExpress.Data.PivotGrid
Imports System.Drawing.Imaging
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Controls
Imports Garrofen.Data

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)

    ''' <summary>
    ''' Fills the online-description sub-control from the AccommodatieLand entry whose Land equals
    ''' the selected tabLandOnline page's Tag. It blanks every field when there is no tagged page or
    ''' no entry matches. The flag's previous value is restored in Finally rather than set to False.
    ''' Nested calls from SetOmschrijvingActiveTab therefore leave the caller's suppression intact.
    ''' </summary>
    Private Sub SetOnlineOmschrijvingActiveTab(observable As Accommodatie)
        If observable Is Nothing Then Return
        Dim inViewUpdate As Boolean = varInViewUpdate
        varInViewUpdate = True
        Try
            ' A missing page or an untagged page blanks the fields. The Return still passes
            ' through Finally, so the flag is restored.
            If tabLandOnline.SelectedTabPage Is Nothing OrElse tabLandOnline.SelectedTabPage.Tag Is Nothing Then
                OnlineOmschrijving.txtOmschrijving.EditValue = String.Empty
                OnlineOmschrijving.txtOmschrijvingKort.EditValue = ""
                OnlineOmschrijving.txtOmschrijving1.EditValue = ""
                OnlineOmschrijving.txtOmschrijving2.EditValue = ""
                OnlineOmschrijving.txtOmschrijving3.EditValue = ""
                OnlineOmschrijving.txtTitel1.EditValue = ""
                OnlineOmschrijving.txtTitel2.EditValue = ""
                OnlineOmschrijving.txtTitel3.EditValue = ""
                OnlineOmschrijving.txtUsp.EditValue = ""
                OnlineOmschrijving.txtPrijsinformatie.EditValue = ""
                Return
            End If
            ' The tab's Tag is the land id that entries are matched on; CInt throws if the Tag
            ' cannot be converted.
            Dim landId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)

            ' The first entry with a matching Land wins. Returning inside the loop skips the
            ' blanking block below.
            For Each omschr In observable.AccommodatieLand
                If landId = omschr.Land Then
                    OnlineOmschrijving.txtOmschrijving.EditValue = omschr.OnlineOmschrijving
                    OnlineOmschrijving.txtOmschrijvingKort.EditValue = omschr.KorteOmschrijving
                    OnlineOmschrijving.txtOmschrijving1.EditValue = omschr.Omschrijving1
                    OnlineOmschrijving.txtOmschrijving2.EditValue = omschr.Omschrijving2
                    OnlineOmschrijving.txtOmschrijving3.EditValue = omschr.Omschrijving3
                    OnlineOmschrijving.txtTitel1.EditValue = omschr.Titel1
                    OnlineOmschrijving.txtTitel2.EditValue = omschr.Titel2
                    OnlineOmschrijving.txtTitel3.EditValue = omschr.Titel3
                    OnlineOmschrijving.txtUsp.EditValue = omschr.USP
                    OnlineOmschrijving.txtPrijsinformatie.EditValue = omschr.PrijsOmschrijving

                    Return
                End If
            Next
            ' Reached only when no entry exists for this country. The fields are blanked so the
            ' previously shown country's texts do not stay visible and get saved under the new id.
            OnlineOmschrijving.txtOmschrijving.EditValue = String.Empty
            OnlineOmschrijving.txtOmschrijving.EditValue = ""
            OnlineOmschrijving.txtOmschrijvingKort.EditValue = ""
            OnlineOmschrijving.txtOmschrijving1.EditValue = ""
            OnlineOmschrijving.txtOmschrijving2.EditValue = ""
            OnlineOmschrijving.txtOmschrijving3.EditValue = ""
            OnlineOmschrijving.txtTitel1.EditValue = ""
            OnlineOmschrijving.txtTitel2.EditValue = ""
            OnlineOmschrijving.txtTitel3.EditValue = ""
            OnlineOmschrijving.txtUsp.EditValue = ""
            OnlineOmschrijving.txtPrijsinformatie.EditValue = ""
        Finally
            varInViewUpdate = inViewUpdate
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes all per-country views for the current tab selections: the online texts and SEO
    ''' fields first, then the plain description. Each called method saves and restores
    ''' varInViewUpdate itself, so the order of these calls does not depend on the flag.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(observable As Accommodatie)
        If observable Is Nothing Then Return
        SetOnlineOmschrijvingActiveTab(observable)
        SetSeoActiveTab(observable)
        Dim inViewUpdate As Boolean = varInViewUpdate
        varInViewUpdate = True
        Try
            ' With no tagged page there is no country to read, so the description box is cleared.
            If tabOmschrijvingen.SelectedTabPage Is Nothing OrElse tabOmschrijvingen.SelectedTabPage.Tag Is Nothing Then
                txtOmschrijving.Text = ""
                Return
            End If
            Dim landId As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)

            ' Same lookup as the online texts, but against tabOmschrijvingen's Tag. Only the
            ' Omschrijving property is shown here.
            For Each omschr In observable.AccommodatieLand
                If landId = omschr.Land Then
                    txtOmschrijving.Text = omschr.Omschrijving
                    Return
                End If
            Next
            txtOmschrijving.Text = String.Empty
        Finally
            varInViewUpdate = inViewUpdate
        End Try
    End Sub


    ''' <summary>
    ''' Every change handler below follows this pattern. It ignores events raised while the view is
    ''' filled by code, and otherwise forwards the new value to the controller.
    ''' </summary>
    Private Sub txtNaam_ValueChanged(sender As System.Object, e As EventArgs) Handles txtNaam.TextChanged
        If varInViewUpdate Then Return
        _controller.WijzigNaam(txtNaam.Text)
    End Sub

    ''' <summary>
    ''' The description is stored per country, keyed by the Tag of the tab page currently showing
    ''' the shared panel.
    ''' </summary>
    Private Sub txtOmschrijving_ValueChanged(sender As System.Object, e As EventArgs) Handles txtOmschrijving.TextChanged
        If varInViewUpdate Then Return
        _controller.WijzigOmschrijving(CInt(tabOmschrijvingen.SelectedTabPage.Tag), txtOmschrijving.Text)
    End Sub

    ''' <summary>
    ''' SEO and social fields are keyed by the selected tabSeoLanden page, not by the description
    ''' tabs.
    ''' </summary>
    Private Sub txtSeoTitle_EditValueChanged(sender As Object, e As EventArgs) Handles txtSeoTitle.EditValueChanged
        If varInViewUpdate Then Return
        _controller.WijzigSeoTitle(CInt(tabSeoLanden.SelectedTabPage.Tag), txtSeoTitle.Text)
    End Sub

    Private Sub txtMetaDescription_EditValueChanged(sender As Object, e As EventArgs) Handles txtMetaDescription.EditValueChanged
        If varInViewUpdate Then Return
        _controller.WijzigMetaDescription(CInt(tabSeoLanden.SelectedTabPage.Tag), txtMetaDescription.Text)
    End Sub

    Private Sub txtMetaKeywords_EditValueChanged(sender As Object, e As EventArgs) Handles txtMetaKeywords.EditValueChanged
        If varInViewUpdate Then Return
        _controller.WijzigMetaKeywords(CInt(tabSeoLanden.SelectedTabPage.Tag), txtMetaKeywords.Text)
    End Sub

    Private Sub txtSocialTitle_EditValueChanged(sender As Object, e As EventArgs) Handles txtSocialTitle.EditValueChanged
        If varInViewUpdate Then Return
        _controller.WijzigSocialTitle(CInt(tabSeoLanden.SelectedTabPage.Tag), txtSocialTitle.Text)
    End Sub

    Private Sub txtSocialDescription_EditValueChanged(sender As Object, e As EventArgs) Handles txtSocialDescription.EditValueChanged
        If varInViewUpdate Then Return
        _controller.WijzigSocialDescription(CInt(tabSeoLanden.SelectedTabPage.Tag), txtSocialDescription.Text)
    End Sub

    ''' <summary>
    ''' Opens the price dialog modally and disposes it through Using. Prices are then reloaded and
    ''' the grid refilled whatever the dialog result, so saves made inside the dialog show up. Any
    ''' exception, including one from the reload, is shown as a message box instead of propagating.
    ''' </summary>
    Public Sub NieuweKortingPeriode(vanaf As System.Nullable(Of DateTime), totEnMet As System.Nullable(Of DateTime))
        Try
            Using f As New frmPrijs
                f.Create(False)
                f.StartPosition = FormStartPosition.CenterParent
                f.ShowDialog(Me)
            End Using
            _controller.PrijzenLezen()
            FillPrijzen()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Besides the view-update flag, the memo is forwarded only when the control reports Modified.
    ''' What is stored is the Rtf markup, not the plain text.
    ''' </summary>
    Private Sub txtMemo_ValueChanged(sender As System.Object, e As EventArgs) Handles txtMemo.TextChanged
        If varInViewUpdate Then Return
        If txtMemo.Modified Then
            _controller.WijzigMemo(txtMemo.Rtf)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the country tabs from a fresh FetchAll on the TaalLijstController singleton; the
    ''' observable argument is not used.
    ''' </summary>
    Public Sub UpdateViewLanden(observable As List(Of Taal), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of Taal), ViewUpdateArgs).UpdateView
        GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)
    End Sub

    ''' <summary>
    ''' After the page switch the moved panel's fields still show the old country, so they are
    ''' reloaded from the controller's current accommodation.
    ''' </summary>
    Private Sub tabOmschrijvingen_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If _controller Is Nothing Then Return
        SetOmschrijvingActiveTab(_controller.Accommomodatie)
    End Sub

    ''' <summary>
    ''' Runs before the new page is shown. Adding the single shared panel to the incoming page moves
    ''' it out of its previous page, because a WinForms control has only one parent. One editor
    ''' instance serves every country tab.
    ''' </summary>
    Private Sub tabOmschrijvingen_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabOmschrijvingen.SelectedPageChanging
        If _controller Is Nothing Then Return
        e.Page.Controls.Add(OmschrijvingenPanel)
    End Sub

    ''' <summary>
    ''' Changing the online tab refreshes all three per-country views through
    ''' SetOmschrijvingActiveTab, not only the online fields.
    ''' </summary>
    Private Sub tabLandOnline_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabLandOnline.SelectedPageChanged
        If _controller Is Nothing Then Return
        SetOmschrijvingActiveTab(_controller.Accommomodatie)
    End Sub

    ''' <summary>
    ''' Same reparenting trick as for the description tabs, using the online-description panel.
    ''' </summary>
    Private Sub tabLandOnline_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabLandOnline.SelectedPageChanging
        If _controller Is Nothing Then Return
        e.Page.Controls.Add(PanelOnlineOmschrijving)
    End Sub

    Private Sub tabSeoLanden_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabSeoLanden.SelectedPageChanged
        If _controller Is Nothing Then Return
        SetSeoActiveTab(_controller.Accommomodatie)
    End Sub

    ''' <summary>
    ''' The SEO editor panel moves with the selected SEO tab page in the same way.
    ''' </summary>
    Private Sub tabSeoLanden_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabSeoLanden.SelectedPageChanging
        If _controller Is Nothing Then Return
        e.Page.Controls.Add(PanelControl1)
    End Sub

    ''' <summary>
    ''' The flag is set first, so change events raised while controls are torn down do not reach the
    ''' controller. Exceptions while detaching the grid navigator handlers are swallowed, so the
    ''' rest of the cleanup still runs.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        varInViewUpdate = True
        Try
            RemoveHandler gridAccommodatieKosten.EmbeddedNavigator.ButtonClick, AddressOf Me.RowKostenDelete
            RemoveHandler GridControlEindafrekeningRegels.EmbeddedNavigator.ButtonClick, AddressOf Me.EindAfrekeningRegelDelete
            RemoveHandler GridControl2.EmbeddedNavigator.ButtonClick, AddressOf GridControl2_EmbeddedNavigator_ButtonClick
        Catch ex As Exception

        End Try
        ' GetErrorIcon is a shared (static) event. Without removing the handler, it would keep
        ' this control referenced after disposal.
        RemoveHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon
        ' The two cached images are released only on an explicit dispose, and only when the
        ' designer components container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            _deleteImage.Dispose()
            _editImage.Dispose()
        End If
        ' The control is removed as observer before the controller is disposed. The controller
        ' then no longer calls back into this control while being torn down.
        If _controller IsNot Nothing Then
            _controller?.RemoveObserver(Me)
            _controller.Dispose()
            _controller = Nothing
        End If
        If _commissionAgreementsController IsNot Nothing Then
            _commissionAgreementsController.Dispose()
            _commissionAgreementsController = Nothing
        End If
        _agreementsCombo?.Dispose()
        ' Also unregisters from the language-list singleton, the second observed subject of this
        ' control.
        TaalLijstController.InstanceGet?.RemoveObserver(Me)
        SchedulerStorage1.Dispose()
        SchedulerStorage1 = Nothing
        SchedulerControl2.Dispose()
        SchedulerControl2 = Nothing
        MyBase.Dispose(disposing)
    End Sub


    ''' <summary>
    ''' Each observed subject has its own DisableNotify flag. Both interfaces declare a member with
    ''' that name, so the List(Of Taal) one is implemented by a separately named private property.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of Accommodatie, ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotifyAccommodatie
        End Get
        Set(value As Boolean)
            varDisableNotifyAccommodatie = value
        End Set
    End Property

    Private Property IObserver_DisableNotify As Boolean Implements IObserver(Of List(Of Taal), ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyLand
        End Get
        Set(value As Boolean)
            _DisableNotifyLand = value
        End Set
    End Property

    ''' <summary>
    ''' Applies the EXIF Orientation tag (274) to the image in place, then returns a copy no wider
    ''' than scaleSize with the aspect ratio kept. The passed image is changed too: it is rotated or
    ''' flipped, and loses the tag.
    ''' </summary>
    Public Shared Function getScaledImage(bitmap As Image, scaleSize As Integer) As Bitmap
        If Array.IndexOf(bitmap.PropertyIdList, 274) > -1 Then
            ' The orientation code is read from the first byte of the property value; codes
            ' outside 1 to 8 leave the image unchanged.
            Dim orientation As Integer = CInt(bitmap.GetPropertyItem(274).Value(0))
            Select Case orientation
                Case 1
                    ' No rotation required.
                Case 2
                    bitmap.RotateFlip(RotateFlipType.RotateNoneFlipX)
                Case 3
                    bitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case 4
                    bitmap.RotateFlip(RotateFlipType.Rotate180FlipX)
                Case 5
                    bitmap.RotateFlip(RotateFlipType.Rotate90FlipX)
                Case 6
                    bitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case 7
                    bitmap.RotateFlip(RotateFlipType.Rotate270FlipX)
                Case 8
                    bitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
            ' This EXIF data is now invalid and should be removed.
            bitmap.RemovePropertyItem(274)
        End If
        ' Images narrower than scaleSize are never enlarged, so the width is capped at the
        ' original width.
        Dim thumbsize As Integer = Math.Min(scaleSize, bitmap.Width)
        ' When no reduction is needed, a new bitmap of the same size is returned, so callers
        ' always get a separate Bitmap.
        If thumbsize = bitmap.Width Then
            Return New Bitmap(bitmap, bitmap.Size)
        End If


        Dim factor As Double = CDbl(bitmap.Width) / CDbl(thumbsize)
        ' The height is scaled by the same factor. Example: 4000x3000 with scaleSize 800 gives
        ' factor 5.0 and an 800x600 result.
        Dim thumbheight As Integer = CInt(bitmap.Height / factor)
        Dim bmp As Bitmap = New Bitmap(thumbsize, thumbheight)
        System.Drawing.Graphics.FromImage(bmp).DrawImage(bitmap, 0, 0, bmp.Width + 1, bmp.Height + 1)
        Return bmp
    End Function

    ''' <summary>
    ''' Once the edit form closes, the image list is replaced by a new list sorted on OrderNumber.
    ''' An order number changed in the form then takes effect in the tile view.
    ''' </summary>
    Private Sub TileView1_EditFormUpdated(sender As Object, e As EventArgs) Handles TileView1.EditFormHidden
        Dim acc As Accommodatie = _controller.Accommomodatie
        Dim afbeeldingen As IList(Of AccommodatieAfbeelding) = _controller.Accommomodatie.AccommodatieAfbeelding

        acc.AccommodatieAfbeelding = afbeeldingen.OrderBy(Function(a As AccommodatieAfbeelding) a.OrderNumber).ToList()
    End Sub

    ''' <summary>
    ''' A cleared picture removes the focused tile's image record through the controller. Otherwise
    ''' the new picture is encoded as PNG bytes and stored on the focused AccommodatieAfbeelding.
    ''' </summary>
    Private Sub RepositoryItemPictureEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemPictureEdit1.EditValueChanged
        Dim picEdit As DevExpress.XtraEditors.PictureEdit = DirectCast(sender, DevExpress.XtraEditors.PictureEdit)
        Dim imageFile As Image = picEdit.Image
        If imageFile Is Nothing Then
            _controller.RemoveAfbeelding(DirectCast(TileView1.GetRow(TileView1.FocusedRowHandle), AccommodatieAfbeelding))
            Return
        End If
        Dim srcImage As Image = imageFile
        Using ms As New MemoryStream()
            srcImage.Save(ms, ImageFormat.Png)
            ' The row object is fetched through GridControl1's focused view with TileView1's
            ' focused handle, and its Afbeelding bytes are replaced.
            DirectCast(GridControl1.FocusedView.GetRow(TileView1.FocusedRowHandle), AccommodatieAfbeelding).Afbeelding = ms.ToArray()
            ' The same bytes are also written through SetRowCellValue, so the tile view registers
            ' the cell change and redraws.
            TileView1.SetRowCellValue(TileView1.FocusedRowHandle, colAfbeelding, DirectCast(GridControl1.FocusedView.GetRow(TileView1.FocusedRowHandle), AccommodatieAfbeelding).Afbeelding)
        End Using
    End Sub

    ''' <summary>
    ''' The online-description sub-control raises one event per field. Each handler stores the
    ''' field's EditValue under the land id of the selected tabLandOnline page.
    ''' </summary>
    Private Sub OnlineOmschrijving_PriceInfoChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.PriceInfoChanged
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigPrijsinformatie(langId, CStr(OnlineOmschrijving.txtPrijsinformatie.EditValue))
    End Sub

    Private Sub OnlineOmschrijving_USPChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.USPChanged
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigUSP(langId, CStr(OnlineOmschrijving.txtUsp.EditValue))
    End Sub

    Private Sub OnlineOmschrijving_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.OmschrijvingChanged
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineOmschrijving(langId, CStr(OnlineOmschrijving.txtOmschrijving.EditValue))
    End Sub

    Private Sub OnlineOmschrijving1_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.Omschrijving1Changed
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineOmschrijving1(langId, CStr(OnlineOmschrijving.txtOmschrijving1.EditValue))
    End Sub

    Private Sub OnlineOmschrijving2_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.Omschrijving2Changed
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineOmschrijving2(langId, CStr(OnlineOmschrijving.txtOmschrijving2.EditValue))
    End Sub

    Private Sub OnlineOmschrijving3_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.Omschrijving3Changed
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineOmschrijving3(langId, CStr(OnlineOmschrijving.txtOmschrijving3.EditValue))
    End Sub

    Private Sub OnlineTitel1_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.Titel1Changed
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineTitel1(langId, CStr(OnlineOmschrijving.txtTitel1.EditValue))
    End Sub

    Private Sub OnlineTitel2_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.Titel2Changed
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineTitel2(langId, CStr(OnlineOmschrijving.txtTitel2.EditValue))
    End Sub

    Private Sub OnlineTitel3_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.Titel3Changed
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineTitel3(langId, CStr(OnlineOmschrijving.txtTitel3.EditValue))
    End Sub

    Private Sub OnlineOmschrijvingKort_EditValueChanged(sender As Object, e As EventArgs) Handles OnlineOmschrijving.OmschrijvingKortChanged
        If varInViewUpdate Then Return
        Dim langId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
        _controller.WijzigOnlineOmschrijvingKort(langId, CStr(OnlineOmschrijving.txtOmschrijvingKort.EditValue))
    End Sub

    Private Sub chkOnlineTonen_EditValueChanged(sender As Object, e As EventArgs) Handles chkOnlineTonen.EditValueChanged
        If varInViewUpdate Then Return
        ' Unchecking online visibility on the group master only triggers a warning. The change is
        ' still forwarded to the controller after the message is closed.
        If Not chkOnlineTonen.Checked AndAlso _controller.Accommomodatie.IsMaster Then
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Let op, deze accommodatie is de master van de groep. Maak een andere accommodatie de master anders is de gehele groep niet boekbaar.", "Let op!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        _controller.wijzigOnlineTonen(chkOnlineTonen.Checked)
    End Sub

    Private Sub txtMinAantalPersonen_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinAantalPersonen.EditValueChanged
        If varInViewUpdate Then Return
        ' The spin edit's EditValue is converted with CInt before being passed on. The
        ' maximum-persons handler at the end of the class does the same.
        _controller.wijzigMinAantalpersonen(CInt(txtMinAantalPersonen.EditValue))
    End Sub

    Private Sub cmbKleur_EditValueChanged(sender As Object, e As EventArgs) Handles cmbKleur.EditValueChanged
        If varInViewUpdate Then Return
        ' The colour combo's EditValue is treated as an integer colour value when passed to the
        ' controller.
        _controller.WijzigKleur(CInt(cmbKleur.EditValue))
    End Sub

    Private Sub txtAdres_EditValueChanged(sender As Object, e As EventArgs) Handles txtAdres.EditValueChanged
        If varInViewUpdate Then Return
        ' Address, postcode and city are sent as CStr of EditValue, so a cleared editor yields
        ' Nothing rather than an empty string.
        _controller.WijzigAdres(CStr(txtAdres.EditValue))
    End Sub

    Private Sub txtPostcode_EditValueChanged(sender As Object, e As EventArgs) Handles txtPostcode.EditValueChanged
        If varInViewUpdate Then Return
        _controller.WijzigPostcode(CStr(txtPostcode.EditValue))
    End Sub

    Private Sub txtPlaats_EditValueChanged(sender As Object, e As EventArgs) Handles txtPlaats.EditValueChanged
        If varInViewUpdate Then Return
        _controller.WijzigPlaats(CStr(txtPlaats.EditValue))
    End Sub


    ''' <summary>
    ''' The price-per-person checkbox state is forwarded as a Boolean on every change not made by
    ''' code.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrijsPerPersoon.CheckedChanged
        If varInViewUpdate Then Return
        _controller.WijzigPrijsPerPersoon(chkPrijsPerPersoon.Checked)
    End Sub

    Private Sub txtMaxAantalPersonen_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxAantalPersonen.EditValueChanged
        If varInViewUpdate Then Return
        _controller.wijzigMaxAantalpersonen(CInt(txtMaxAantalPersonen.EditValue))
    End Sub
End Class
