' Edits parks in a form: a combo lists the parks held by a ParkBeheerController, and picking one
' makes it the controller's active park and refills every editor from it through UpdateView. Edits
' flow back through EditValueChanged handlers that call the controller's Update methods, but only
' while _inviewUpdate is False, so the form's own filling never writes back. Per-language texts
' share one panel of text boxes that is moved onto whichever language tab is selected, with the
' tab's Tag holding the language id. Kenmerk editors are built at run time with their Kenmerk in
' the Tag, and images are scaled and re-encoded as JPEG before they are stored. btnOk is the only
' place that calls the controller's Update.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid

Public Class frmParkInfo
    ''' <summary>
    ''' Holds the park list and the active park; every handler reads from or writes into it, so it
    ''' must be created before Shown runs.
    ''' </summary>
    Private _controller As ParkBeheerController
    ''' <summary>
    ''' Guard flag: while True, the change handlers ignore events raised by the form filling its own
    ''' editors. It starts True so nothing is written back before the first UpdateView finishes.
    ''' </summary>
    Private _inviewUpdate As Boolean
    ''' <summary>
    ''' All reservation groups, loaded once in Shown; token validation and the default group
    ''' selection in UpdateView both depend on it being filled first.
    ''' </summary>
    Private _groepen As List(Of ReserveringGroep)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _inviewUpdate = True
        ' The panel is docked to fill whichever tab page it is later moved onto, and made
        ' transparent so that page's background shows through.
        PanelOnlineOmschrijving.Dock = DockStyle.Fill
        PanelOnlineOmschrijving.BackColor = Color.Transparent
        _controller = New ParkBeheerController()
    End Sub

    Private Sub frmParkInfo_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try
            ' The steps here must run in order: the groups have to be loaded before SelectedIndex
            ' is set, because that selection raises cmbParken_SelectedIndexChanged, whose
            ' UpdateView reads _groepen.
            _controller.Read()

            Dim Controller = New ReserveringGroepBeheerController(False)
            Controller.Refresh()
            _groepen = Controller.GetObservableObject()

            For Each r In _groepen
                ' Each token shows the group name and carries the group ID as its value, so
                ' TokenEdit2.EditValue becomes a comma-separated list of IDs.
                TokenEdit2.Properties.Tokens.Add(New TokenEditToken(r.Naam, r.ID))
            Next

            For Each p In _controller.Parken
                cmbParken.Properties.Items.Add(p)
            Next
            ' Selecting the first park raises the SelectedIndexChanged handler, which activates
            ' that park and fills the whole form.
            cmbParken.SelectedIndex = 0

            'admin mag alles
            If GebruikerBeheerController.ActieToegestaanV2("_Settings_Park") = False Then
                'overige users mat alles alleen lezen
                ControlHelper.MakeAllReadyOnly(Me)
                ' MakeAllReadyOnly also disables the close button, so it is re-enabled to let a
                ' read-only user leave the form.
                btnClose.Enabled = True
            End If

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub TokenEdit2_ValidateToken(sender As Object, e As TokenEditValidateTokenEventArgs) Handles TokenEdit2.ValidateToken
        ' Blank values pass; any other value must convert with CInt and match the ID of a loaded
        ' group.
        If String.IsNullOrWhiteSpace(CStr(e.Value)) Then
            e.IsValid = True
        Else
            e.IsValid = _groepen.Any(Function(l) l.ID = CInt(e.Value))
        End If


    End Sub

    Private Sub TokenEdit2_GotFocus(sender As Object, e As EventArgs) Handles TokenEdit2.GotFocus
        ' The popup is queued with BeginInvoke so it opens after the focus change has been fully
        ' handled, making the group list appear whenever the editor is entered.
        Dim d As System.Action = Sub()
                                     TokenEdit2.ShowPopup()
                                 End Sub
        Me.BeginInvoke(d)

    End Sub

    Private Sub UpdateView()
        Try
            ' Set first so that every editor assignment below is ignored by the change handlers;
            ' the Finally clears it even when filling fails.
            _inviewUpdate = True
            FillKenmerkenTab()
            GenerateLandenTabs(TaalLijstController.InstanceGet().FetchAll())
            ' The language texts come from the park the controller just made active, for the tab
            ' that GenerateLandenTabs left selected.
            SetOnlineOmschrijvingActiveTab(_controller.ActivePark)
            With _controller.ActivePark
                RatingControl1.Rating = .ResortRating.GetValueOrDefault
                TextEdit2.EditValue = .ResortRating.GetValueOrDefault
                TextEdit1.Text = .Name
                txtSortOrderRecommended.EditValue = .RecommendedSortOrder

                Try


                    ' A park without stored groups shows every group selected, e.g. groups 3, 5
                    ' and 9 give EditValue "3,5,9".
                    If String.IsNullOrWhiteSpace(.Groups) Then


                        TokenEdit2.EditValue = String.Join(",", _groepen.Select(Function(g) g.ID))

                    Else
                        TokenEdit2.EditValue = .Groups
                    End If


                Catch ex As Exception
                    ' Any failure while applying the stored value falls back to the same
                    ' all-groups selection.
                    TokenEdit2.EditValue = String.Join(",", _groepen.Select(Function(g) CInt(g.ID)))

                End Try

                ' Afbeelding holds the encoded logo bytes; a missing or empty array clears the
                ' picture box.
                If Not .Afbeelding Is Nothing AndAlso .Afbeelding.Length > 0 Then
                    Using str = New MemoryStream(.Afbeelding)
                        picLogo.Image = Bitmap.FromStream(str)
                    End Using
                Else
                    picLogo.Image = Nothing
                End If

                ' Only the editors built by FillKenmerkenTab carry a Kenmerk in their Tag, so
                ' labels are skipped.
                For Each c As Control In tabKenmerken.Controls
                    If c.Tag IsNot Nothing Then
                        Dim k As Kenmerk = CType(c.Tag, Kenmerk)
                        Dim found = False
                        ' The park's own value for this Kenmerk wins; the first ParkKenmerk with a
                        ' matching KenmerkID is used, converted with the Kenmerk's Soort.
                        For Each pk As ParkKenmerk In .ParkKenmerk
                            If k.ID = pk.KenmerkID Then
                                DirectCast(c, BaseEdit).EditValue = pk.TypedWaarde(k.Soort)
                                found = True
                                Exit For
                            End If
                        Next

                        Dim be = TryCast(c, BaseEdit)
                        ' With no stored value for the park, the editor shows the Kenmerk's typed
                        ' default instead.
                        If Not found AndAlso be IsNot Nothing Then
                            DirectCast(c, BaseEdit).EditValue = k.TypedDefaultWaarde
                        End If

                    End If
                Next

                ' The grid is bound straight to the park's image collection, so adds and removes
                ' made through the controller show up after a refresh.
                GridControl1.DataSource = .ParkAfbeelding
                GridControl1.RefreshDataSource()
            End With

        Finally
            _inviewUpdate = False
        End Try
    End Sub

    Private Sub tabLandOnline_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabLandOnline.SelectedPageChanging
        ' A single set of text boxes serves every language: before the new page is shown, the
        ' shared panel is moved onto it and docked to fill it.
        e.Page.Controls.Add(PanelOnlineOmschrijving)
        PanelOnlineOmschrijving.Dock = DockStyle.Fill
    End Sub

    Private Sub tabLandOnline_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabLandOnline.SelectedPageChanged
        ' After the switch, the boxes are reloaded from the selected park's ParkLand entry for the
        ' new page's language.
        SetOnlineOmschrijvingActiveTab(DirectCast(cmbParken.SelectedItem, Park))
    End Sub

    ''' <summary>
    ''' Shows the per-language texts of a park for the selected language tab; a Nothing park leaves
    ''' the boxes unchanged.
    ''' </summary>
    Private Sub SetOnlineOmschrijvingActiveTab(observable As Park)

        If observable IsNot Nothing Then
            ' No selected page, or one without a language id in its Tag, empties all six boxes.
            If tabLandOnline.SelectedTabPage Is Nothing OrElse tabLandOnline.SelectedTabPage.Tag Is Nothing Then
                txtResortDescription.Text = ""
                txtResortlocation.Text = ""
                txtResortname.Text = ""
                txtResortShort.Text = ""
                txtResortUsp.Text = ""
                txtBoekingsinfo.Text = ""
            Else
                Dim taalId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
                ' The first ParkLand whose TaalId matches the tab's id fills all six boxes and
                ' ends the method; if none matches, the boxes are emptied below. A tab switch
                ' outside UpdateView leaves _inviewUpdate False, so these assignments also raise
                ' the text handlers, which pass the loaded values to the controller under the new
                ' language id.
                For Each pl As ParkLand In observable.ParkLand
                    If taalId = pl.TaalId Then
                        txtResortDescription.Text = pl.Omschrijving
                        txtResortlocation.Text = pl.ResortLocation
                        txtResortname.Text = pl.ResortName
                        txtResortShort.Text = pl.KorteOmschrijving
                        txtResortUsp.Text = pl.OnlineOmschrijving
                        txtBoekingsinfo.Text = pl.BoekingsInfo
                        Exit Sub
                    End If
                Next
                txtResortDescription.Text = ""
                txtResortlocation.Text = ""
                txtResortname.Text = ""
                txtResortShort.Text = ""
                txtResortUsp.Text = ""
                txtBoekingsinfo.Text = ""
            End If
        End If
    End Sub

    Private Sub GenerateLandenTabs(landen As List(Of Taal))

        ' Rebuilds one tab per language on every UpdateView, in the order the list gives.
        tabLandOnline.TabPages.Clear()
        For Each taal In landen
            Dim tp As New DevExpress.XtraTab.XtraTabPage With {
                    .Text = taal.Omschrijving
                }
            tabLandOnline.TabPages.Add(tp)
            ' The language ID in the Tag is what SetOnlineOmschrijvingActiveTab and the text
            ' handlers convert with CInt to route texts to the right language.
            tp.Tag = taal.ID
        Next
        ' The shared panel is placed on whichever page is selected after the rebuild.
        tabLandOnline.SelectedTabPage.Controls.Add(PanelOnlineOmschrijving)
    End Sub

    Private Sub FillKenmerkenTab()
        ' Layout and tab updates are suspended while many controls are added, and resumed in the
        ' Finally block even if building fails.
        SuspendLayout()
        tabKenmerken.SuspendLayout()
        XtraTabControl1.SuspendLayout()
        XtraTabControl1.BeginUpdate()

        Try
            Dim top As Integer
            ' Two passes lay out the tab: labels first, to find the widest label, then editors in
            ' one column to its right. Their vertical steps are matched so rows line up: labels
            ' start at 20, add 10 per group, 20 for the header and 20 per row, so a first group's
            ' first row label sits at 50; editors start at 18, add 30 per group and 20 per row, so
            ' that row's editor sits at 48 (all in PixelsToScreen units).
            top = DrawingUtils.PixelsToScreen(20)
            Dim l As LabelControl
            Dim ed As BaseEdit
            Dim maxlabelwidth As Integer

            Dim groepen As New Dictionary(Of String, List(Of Kenmerk))
            Dim lk = KenmerkenLijstController.InstanceGet().FetchAll(False, True)
            lk.Sort(Function(k1, k2)
                        ' A Sortering of 0 is treated as Integer.MaxValue, written back into the
                        ' Kenmerk, so unsorted items come after every numbered one, with Naam
                        ' breaking ties.
                        If k1.Sortering = 0 Then k1.Sortering = Integer.MaxValue
                        If k2.Sortering = 0 Then k2.Sortering = Integer.MaxValue
                        Dim i As Integer
                        i = k1.Sortering.CompareTo(k2.Sortering)
                        If i = 0 Then
                            i = k1.Naam.CompareTo(k2.Naam)
                        End If
                        Return i
                    End Function)

            For Each k As Kenmerk In lk
                ' Kenmerken are bucketed by Groep, with Nothing grouped under the empty name; each
                ' bucket keeps the sorted order.
                Dim groep As String = If(k.Groep, "")
                If Not groepen.ContainsKey(groep) Then
                    groepen.Add(groep, New List(Of Kenmerk))
                End If
                groepen(groep).Add(k)
            Next

            For Each kvp In groepen
                top += DrawingUtils.PixelsToScreen(10)
                l = New LabelControl()
                tabKenmerken.Controls.Add(l)
                l.AutoSizeMode = LabelAutoSizeMode.Vertical
                l.Left = DrawingUtils.PixelsToScreen(20)
                l.Top = top
                l.Text = kvp.Key
                l.Font = New Font(l.Font, FontStyle.Bold)
                ' maxlabelwidth collects the best width of every header and row label, which fixes
                ' where the editor column starts.
                maxlabelwidth = Math.Max(maxlabelwidth, l.CalcBestSize.Width)
                top += DrawingUtils.PixelsToScreen(20)

                For Each k As Kenmerk In kvp.Value
                    l = New LabelControl()
                    tabKenmerken.Controls.Add(l)
                    With l
                        .AutoSizeMode = LabelAutoSizeMode.Vertical
                        .Left = DrawingUtils.PixelsToScreen(20)
                        .Top = top
                        ' A Kenmerk with Soort 0 gets an empty label, since its editor shows the
                        ' name itself in the second pass.
                        If Not k.Soort = 0 Then
                            .Text = k.Naam
                        End If

                        maxlabelwidth = Math.Max(maxlabelwidth, l.CalcBestSize.Width)
                    End With
                    top += DrawingUtils.PixelsToScreen(20)
                Next
            Next

            'edits plaatsen
            top = DrawingUtils.PixelsToScreen(18)

            ' Walks the same dictionary as the label pass, so groups and rows come in the same
            ' order and each editor lands beside its label.
            For Each kvp In groepen
                top += DrawingUtils.PixelsToScreen(30)
                For Each k As Kenmerk In kvp.Value
                    ed = UIHelper.GetEditorForKenmerkSoort(k.Soort)
                    ' The Kenmerk in the Tag is how UpdateView and DefaultValueChanged find which
                    ' Kenmerk an editor belongs to.
                    ed.Tag = k
                    If k.Soort = 0 Then
                        ed.Text = k.Naam
                        ' For Soort 0 the editor's own text is the Kenmerk name, and its width is
                        ' sized to fit that text.
                        ed.Width = ed.CalcBestSize.Width
                    End If

                    tabKenmerken.Controls.Add(ed)
                    AddHandler ed.EditValueChanged, AddressOf DefaultValueChanged
                    ed.Left = maxlabelwidth + DrawingUtils.PixelsToScreen(30)
                    ed.Top = top
                    top += DrawingUtils.PixelsToScreen(20)


                Next
            Next


        Finally
            tabKenmerken.ResumeLayout()
            XtraTabControl1.ResumeLayout()
            XtraTabControl1.EndUpdate()
            ResumeLayout()
        End Try

    End Sub


    ''' <summary>
    ''' Shared handler for every generated Kenmerk editor: outside UpdateView it passes the editor's
    ''' value, as a string, to the controller under the Kenmerk's ID.
    ''' </summary>
    Private Sub DefaultValueChanged(sender As Object, e As EventArgs)
        If Not _inviewUpdate Then
            Dim ed As BaseEdit = CType(sender, BaseEdit)
            Dim k As Kenmerk = CType(ed.Tag, Kenmerk)
            _controller.UpdateKenmerk(k.ID, CStr(ed.EditValue))
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The controller's Update runs before the form closes; btnClose closes without calling it.
        _controller.Update()
        Me.Close()
    End Sub

    Private Sub cmbParken_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbParken.SelectedIndexChanged
        ' Makes the chosen park active in the controller before UpdateView reads ActivePark.
        _controller.SetActivePark(DirectCast(cmbParken.SelectedItem, Park))
        UpdateView()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' The combo is refilled from the controller's list and the last entry selected, so the new
        ' park is shown only if AddPark puts it at the end.
        _controller.AddPark()
        cmbParken.Properties.Items.Clear()
        For Each p In _controller.Parken
            cmbParken.Properties.Items.Add(p)
        Next
        cmbParken.SelectedIndex = _controller.Parken.Count - 1
        UpdateView()
    End Sub

    Private Sub btnKiesLogo_Click(sender As Object, e As EventArgs) Handles btnKiesLogo.Click

        Using sd As New OpenFileDialog
            ' The first filter entry, images only, is selected by FilterIndex 1.
            sd.Filter = $"{My.Resources.UIStrings.Afbeeldingen} (*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|{My.Resources.UIStrings.AlleBestanden} (*.*)|*.*"
            sd.FilterIndex = 1

            If sd.ShowDialog(Me) = DialogResult.OK Then

                Try
                    ' Only the width is capped at 600, so the check below can only trip on height:
                    ' an 800x1200 image scales to 600x900 and is refused, while 1200x800 becomes
                    ' 600x400 and is kept.
                    Dim b = getScaledImage(New Bitmap(sd.FileName), 600)
                    If b.Width > 600 OrElse b.Height > 600 Then
                        XtraMessageBox.Show(Me, My.Resources.UIStrings.AfbeeldingIsGroterDan600, My.Resources.UIStrings.AfbeeldingTeGroot, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        picLogo.Image = b
                        ' The picture box shows the scaled bitmap, and the same bitmap is handed
                        ' to the controller as the park's logo.
                        _controller.updateLogo(b)
                    End If
                Catch ex As Exception
                    XtraMessageBox.Show(Me, My.Resources.UIStrings.KonAfbeeldingNietPlaatsen)
                End Try

            End If
        End Using
    End Sub

    Private Sub btnLeegmaken_Click(sender As Object, e As EventArgs) Handles btnLeegmaken.Click
        picLogo.Image = Nothing
    End Sub

    Private Sub btnToevoegen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnToevoegen.ItemClick

        ' Several files can be picked at once; they all share one description, asked for after the
        ' picker closes.
        Dim ofd As New OpenFileDialog() With {.Title = "Selecteer afbeeldingen", .Multiselect = True, .FileName = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)}

        If ofd.ShowDialog <> DialogResult.OK Then Exit Sub
        Dim desc As String
        frmInputMemo.ShowInputBox("Geef beschrijving in", "geef de beschrijving in van deze foto's", desc)

        ' New images are numbered after the highest existing OrderNumber, or from 1 for an empty
        ' collection, so they append after the park's current images.
        Dim maxordernumber = 0

        If _controller.ActivePark.ParkAfbeelding.Any() Then

            maxordernumber = _controller.ActivePark.ParkAfbeelding.Max(Function(a) a.OrderNumber)

        End If

        Dim sortedfilenames = ofd.FileNames.ToList

        ' Natural ordering via StrCmpLogicalW keeps numbered files in numeric order, e.g. foto2
        ' before foto10, so the order numbers follow it.
        sortedfilenames.Sort(New ComparerNaturalSort())
        Dim sb As New StringBuilder

        For Each f In sortedfilenames
            ' Files whose name without extension is over 255 characters are skipped and reported
            ' in the collected message instead of added.
            If Path.GetFileNameWithoutExtension(f).Length > 255 Then
                sb.AppendLine($"Afbeelding {f} kon niet worden toegevoegd, de bestandsnaam is te groot (max 255 tekens)")
            Else
                Try
                    Dim afbeelding = _controller.ActivePark.ParkAfbeelding.AddNew()
                    maxordernumber += 1
                    ' Each file is scaled to at most 2048 pixels wide and stored as JPEG at
                    ' quality 90, whatever its source format.
                    Dim bmp = getScaledImage(New Bitmap(f), 2048)

                    Using ms = New MemoryStream

                        Dim jgpEncoder As System.Drawing.Imaging.ImageCodecInfo =
                            System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders.
                            First(Function(c) c.FormatID = System.Drawing.Imaging.ImageFormat.Jpeg.Guid)

                        ' Create an Encoder object based on the GUID 
                        ' for the Quality parameter category. 
                        Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality

                        ' Create an EncoderParameters object. 
                        ' An EncoderParameters object has an array of EncoderParameter 
                        ' objects. In this case, there is only one 
                        ' EncoderParameter object in the array. 
                        Dim myEncoderParameters As New System.Drawing.Imaging.EncoderParameters(1)

                        Dim myEncoderParameter As New System.Drawing.Imaging.EncoderParameter(myEncoder, 90&)
                        myEncoderParameters.Param(0) = myEncoderParameter
                        bmp.Save(ms, jgpEncoder, myEncoderParameters)
                        afbeelding.Afbeelding = ms.ToArray()
                        afbeelding.Naam = Path.GetFileNameWithoutExtension(f)
                        afbeelding.Beschrijving = desc
                        afbeelding.OrderNumber = maxordernumber

                    End Using

                    LayoutView1.SetRowCellValue(-2147483647, colAfbeelding, CType(GridControl1.FocusedView.GetRow(LayoutView1.FocusedRowHandle), ParkAfbeelding).Afbeelding)
                Catch ex As Exception
                    ' Any failure is recorded per file and the loop goes on, so one bad file does
                    ' not stop the others; all failures are shown together after the loop.
                    sb.AppendLine($"Afbeelding {f} kon niet worden toegevoegd, probeer de afbeelding kleiner te maken")
                End Try
            End If

        Next
        If sb.Length > 0 Then
            XtraMessageBox.Show(Me, sb.ToString, "niet gelukt", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Rebinding and refreshing makes the grid show the newly added images.
        GridControl1.DataSource = _controller.ActivePark.ParkAfbeelding
        GridControl1.RefreshDataSource()
        GridControl1.Refresh()

    End Sub

    Private Class ComparerNaturalSort
        Implements IComparer(Of String)

        ''' <summary>
        ''' Delegates to the Windows shell's logical string comparison, which compares runs of
        ''' digits by numeric value instead of character by character.
        ''' </summary>
        Public Function Compare(ByVal fi1 As String, ByVal fi2 As String) As Integer Implements IComparer(Of String).Compare
            Return StrCmpLogicalW(fi1, fi2)
        End Function

        Public Declare Unicode Function StrCmpLogicalW Lib "shlwapi.dll" (ByVal s1 As String, ByVal s2 As String) As Integer
    End Class
    ''' <summary>
    ''' Runs when a grid picture cell changes: clearing the picture removes the focused image from
    ''' the park, any other image is rescaled and re-encoded.
    ''' </summary>
    Private Sub RepositoryItemPictureEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemPictureEdit1.EditValueChanged
        Dim img = DirectCast(sender, PictureEdit).Image
        If img Is Nothing Then
            _controller.RemoveAfbeelding(CType(LayoutView1.GetRow(LayoutView1.FocusedRowHandle), ParkAfbeelding))
        Else

            ' Same treatment as added files: capped at 2048 pixels wide and saved as JPEG at
            ' quality 90.
            Dim bmp = getScaledImage(img, 2048)

            Using ms = New MemoryStream

                Dim jgpEncoder As System.Drawing.Imaging.ImageCodecInfo =
                    System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders.
                    First(Function(c) c.FormatID = System.Drawing.Imaging.ImageFormat.Jpeg.Guid)

                ' Create an Encoder object based on the GUID 
                ' for the Quality parameter category. 
                Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality

                ' Create an EncoderParameters object. 
                ' An EncoderParameters object has an array of EncoderParameter 
                ' objects. In this case, there is only one 
                ' EncoderParameter object in the array. 
                Dim myEncoderParameters As New System.Drawing.Imaging.EncoderParameters(1)

                Dim myEncoderParameter As New System.Drawing.Imaging.EncoderParameter(myEncoder, 90&)
                myEncoderParameters.Param(0) = myEncoderParameter
                bmp.Save(ms, jgpEncoder, myEncoderParameters)


                ' The encoded bytes are written to the focused row's ParkAfbeelding, then pushed
                ' into the grid cell so the view shows the stored version.
                CType(GridControl1.FocusedView.GetRow(LayoutView1.FocusedRowHandle), ParkAfbeelding).Afbeelding = ms.ToArray()
                LayoutView1.SetRowCellValue(LayoutView1.FocusedRowHandle, colAfbeelding, CType(GridControl1.FocusedView.GetRow(LayoutView1.FocusedRowHandle), ParkAfbeelding).Afbeelding)


            End Using

        End If
    End Sub


    ''' <summary>
    ''' Straightens the image from its EXIF orientation and scales it proportionally to a maximum
    ''' width. The source image is rotated in place and loses that property, so running it again
    ''' does not turn it twice.
    ''' </summary>
    Public Shared Function getScaledImage(bitmap As Image, scaleSize As Integer) As Bitmap
        'Transponeren aan de hand van exif informatie
        Dim iProp = Array.IndexOf(bitmap.PropertyIdList, &H112)
        If iProp > -1 Then
            ' The first byte of the property picks the matching rotate or flip; any value outside
            ' 2 to 8 leaves the image as it is.
            Select Case bitmap.GetPropertyItem(&H112).Value(0)
                Case &H2 : bitmap.RotateFlip(RotateFlipType.RotateNoneFlipX)
                Case &H3 : bitmap.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case &H4 : bitmap.RotateFlip(RotateFlipType.Rotate180FlipX)
                Case &H5 : bitmap.RotateFlip(RotateFlipType.Rotate90FlipX)
                Case &H6 : bitmap.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case &H7 : bitmap.RotateFlip(RotateFlipType.Rotate270FlipX)
                Case &H8 : bitmap.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
            bitmap.RemovePropertyItem(&H112)
        End If

        Dim scaledNewWidth = Math.Min(scaleSize, bitmap.Width)


        ' Images no wider than scaleSize are returned as a same-size copy; height is never capped.
        If scaledNewWidth = bitmap.Width Then
            Return New Bitmap(bitmap, bitmap.Size)
        Else

            ' Example: 3000x2000 with scaleSize 2048 gives factor 3000/2048 ≈ 1.465, so the height
            ' becomes CInt(2000/1.465) = 1365.
            Dim scaleFactor As Double = bitmap.Width / scaledNewWidth
            'Bereken de hoogte met de factor van de breedte
            Dim scaledNewHeight As Integer = CInt(bitmap.Height / scaleFactor)
            Dim newBitmap As New Bitmap(scaledNewWidth, scaledNewHeight)

            Graphics.FromImage(newBitmap).DrawImage(bitmap, 0, 0, newBitmap.Width + 1, newBitmap.Height + 1)

            Return newBitmap
        End If

    End Function

    Private Sub btnWijzigen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Using imedit As New PictureEdit
            imedit.LoadImage()
            If imedit.Image Is Nothing Then Exit Sub

            LayoutView1.SetRowCellValue(LayoutView1.FocusedRowHandle, colAfbeelding, getScaledImage(imedit.Image, 2048))

        End Using
    End Sub

    Private Sub btnVerwijderen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVerwijderen.ItemClick
        ' Removes every selected row, not only the focused one, through the controller.
        For Each r As Integer In LayoutView1.GetSelectedRows()
            _controller.RemoveAfbeelding(CType(LayoutView1.GetRow(r), ParkAfbeelding))
        Next

    End Sub


    ''' <summary>
    ''' Outside UpdateView, the token value, a comma-separated list of group IDs, is passed to the
    ''' controller as the park's groups.
    ''' </summary>
    Private Sub TokenEdit2_SelectedItemsChanged(sender As Object, e As EventArgs) Handles TokenEdit2.EditValueChanged
        If Not _inviewUpdate Then
            _controller.UpdateGroups(CStr(TokenEdit2.EditValue))
        End If
    End Sub

    Private Sub RatingControl1_EditValueChanged(sender As Object, e As EventArgs) Handles RatingControl1.EditValueChanged
        If Not _inviewUpdate Then
            ' Copies the value to TextEdit2 so both rating editors agree; that assignment also
            ' runs TextEdit2_EditValueChanged, which passes the value to the controller as well.
            TextEdit2.EditValue = CDec(RatingControl1.EditValue)
            _controller.UpdateRating(CDec(RatingControl1.EditValue))
        End If
    End Sub

    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit1.EditValueChanged
        If Not _inviewUpdate Then
            _controller.UpdateName(TextEdit1.Text)
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub


    Private Sub txtResortname_EditValueChanged(sender As Object, e As EventArgs) Handles txtResortname.EditValueChanged
        If Not _inviewUpdate Then
            ' The selected tab's Tag gives the language the edited text belongs to; the same
            ' routing is used by every per-language text handler below.
            Dim taalId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
            _controller.UpdateResortName(taalId, CStr(txtResortname.Text))
        End If
    End Sub

    Private Sub txtResortlocation_EditValueChanged(sender As Object, e As EventArgs) Handles txtResortlocation.EditValueChanged
        If Not _inviewUpdate Then
            Dim taalId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
            _controller.UpdateResortLocation(taalId, CStr(txtResortlocation.Text))
        End If
    End Sub

    Private Sub txtResortUsp_EditValueChanged(sender As Object, e As EventArgs) Handles txtResortUsp.EditValueChanged
        If Not _inviewUpdate Then
            Dim taalId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
            _controller.UpdateResortUsp(taalId, txtResortUsp.Text)
        End If

    End Sub

    Private Sub txtResortShort_EditValueChanged(sender As Object, e As EventArgs) Handles txtResortShort.EditValueChanged
        If Not _inviewUpdate Then
            Dim taalId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
            _controller.UpdateResortShort(taalId, txtResortShort.Text)
        End If

    End Sub

    Private Sub txtResortDescription_EditValueChanged(sender As Object, e As EventArgs) Handles txtResortDescription.EditValueChanged
        If Not _inviewUpdate Then
            Dim taalId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
            _controller.UpdateResortDescription(taalId, txtResortDescription.Text)
        End If

    End Sub

    Private Sub TextEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit2.EditValueChanged
        If Not _inviewUpdate Then
            ' Mirror of RatingControl1_EditValueChanged: keeps the star control in step with the
            ' typed rating.
            RatingControl1.EditValue = CDec(TextEdit2.EditValue)
            _controller.UpdateRating(CDec(TextEdit2.EditValue))
        End If
    End Sub

    Private Sub txtBoekingsinfo_EditValueChanged(sender As Object, e As EventArgs) Handles txtBoekingsinfo.EditValueChanged
        If Not _inviewUpdate Then
            Dim taalId As Integer = CInt(tabLandOnline.SelectedTabPage.Tag)
            _controller.UpdateResortBookingInfo(taalId, txtBoekingsinfo.Text)

        End If
    End Sub

    Private Sub txtSortOrderRecommended_EditValueChanged(sender As Object, e As EventArgs) Handles txtSortOrderRecommended.EditValueChanged
        If Not _inviewUpdate Then
            ' The recommended sort order is passed to the controller as a whole number.
            _controller.WijzigSortOrderRecommended(CInt(txtSortOrderRecommended.EditValue))
        End If
    End Sub
End Class
