Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports System.Linq
Imports System.Drawing.Imaging
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Drawing
Imports Garrofen.Business
Imports Garrofen.Data.Models
Imports Garrofen.Interfaces
Imports Garrofen.Models.Settings
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Base.ReserveringsInfo
Imports Garrofen.ReserveringsProgramma.Converters
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.UIItems
Imports Garrofen.Utils
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class usrArrangementEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Arrangement, ViewUpdateArgs)

    ''' <summary>
    ''' Binds the prices to the price grid first, and sets up the scheduler only when there are
    ''' prices. Any exception from assigning the grid's data source is swallowed, and ResumeLayout
    ''' runs either way.
    ''' </summary>
    Public Sub FillPrijzen()
        Try
            GridControlPrijzen.SuspendLayout()

            GridControlPrijzen.DataSource = varController.Prijzen
        Catch ex As Exception

        Finally
            GridControlPrijzen.ResumeLayout()
        End Try

        ' With an empty price list the scheduler keeps whatever resources and appointments it had
        ' before.
        If varController.Prijzen.Count <> 0 Then
            SchedulerControl2.SuspendLayout()
            Try
                SchedulerStorage1.Resources.Mappings.Id = "ID"
                SchedulerStorage1.Resources.Mappings.Caption = "Naam"
                ' Only non-hourly prices become scheduler rows, keyed by ID and captioned with
                ' Naam. Booking rows are placed on a row through their PrijsID, spanning Datum to
                ' EindDatum, with PrijsMetMinStay as their text.
                SchedulerStorage1.Resources.DataSource = varController.Prijzen.Where(Function(p) Not p.IsUurPrijs)


                'wat minder fraai, maar helaas kan i het ook niet voorkomen
                SchedulerStorage1.Appointments.Mappings.Start = "Datum"
                SchedulerStorage1.Appointments.Mappings.End = "EindDatum"
                SchedulerStorage1.Appointments.Mappings.Subject = "PrijsMetMinStay"
                SchedulerStorage1.Appointments.Mappings.ResourceId = "PrijsID"
                SchedulerStorage1.Appointments.DataSource = varController.BoekingTabel

                SchedulerControl2.TimelineView.AppointmentDisplayOptions.AppointmentAutoHeight = True

                SchedulerControl2.TimelineView.AppointmentDisplayOptions.ContinueArrowDisplayType =
                    DevExpress.XtraScheduler.AppointmentContinueArrowDisplayType.Auto
                'zorgt ervoor dat appointments dichte tot gevolg heeft dat ze langer worden
                ' van een schaal kunnen verdwijnen
                SchedulerControl2.TimelineView.AppointmentDisplayOptions.AppointmentAutoHeight = True
                ' Scales are addressed by position in the TimelineView's scale collection. Indices
                ' 0, 2 and 4 are shown and 1 and 3 are hidden, so reordering that collection
                ' changes which scales appear.
                SchedulerControl2.TimelineView.Scales(4).Enabled = True
                SchedulerControl2.TimelineView.Scales(4).Visible = True
                SchedulerControl2.TimelineView.Scales(3).Enabled = False
                SchedulerControl2.TimelineView.Scales(3).Visible = False
                SchedulerControl2.TimelineView.Scales(2).Enabled = True
                SchedulerControl2.TimelineView.Scales(2).Visible = True
                SchedulerControl2.TimelineView.Scales(1).Enabled = False
                SchedulerControl2.TimelineView.Scales(1).Visible = False
                SchedulerControl2.TimelineView.Scales(0).Enabled = True
                SchedulerControl2.TimelineView.Scales(0).Visible = True
                SchedulerControl2.OptionsView.EnableAnimation = False


                SchedulerControl2.TimelineView.LayoutChanged()
                ' Scale 4 is narrowed to 40 pixels, passed through DrawingUtils.PixelsToScreen,
                ' after the layout has been recomputed with the new scale set.
                SchedulerControl2.TimelineView.Scales(4).Width = DrawingUtils.PixelsToScreen(40)
                SchedulerControl2.ActiveView.LayoutChanged()
                SchedulerControl2.OptionsView.EnableAnimation = False
            Finally
                ' Resuming layout in Finally keeps the scheduler from staying suspended when a
                ' mapping or scale index throws.
                SchedulerControl2.ResumeLayout()
            End Try
        End If

    End Sub
    'end fillprijzen
    Private Sub RecountResources()
        SchedulerControl2.BeginUpdate()
        ' Reserves 80 pixels and gives each resource row 50 pixels. A height of 480 gives (480 -
        ' 80) / 50 = 8 rows. A height of 100 gives 0.4, which CInt rounds to 0, so Math.Max keeps
        ' at least one row.
        Dim visibleRowCount As Integer = CInt((SchedulerControl2.Height - 80) / 50)
        SchedulerControl2.TimelineView.ResourcesPerPage = Math.Max(visibleRowCount, 1)
        SchedulerControl2.EndUpdate()
    End Sub

    Private Sub SchedulerControl2_InitAppointmentImages(sender As Object, e As AppointmentImagesEventArgs) _
    Handles SchedulerControl2.InitAppointmentImages
        ' Maps the drawn appointment back to its BoekingTabel source row, so the icons follow that
        ' row's flags.
        Dim boeking As Boekingstabel = SchedulerStorage1.Appointments.GetObjectRow(e.Appointment)
        Dim a As New AppointmentImageInfo()

        ' A disabled booking gets the delete icon and a manually adjusted one the edit icon; a
        ' booking with both flags shows both icons.
        If boeking.Uitgeschakeld = True Then
            Dim img As New AppointmentImageInfo() With {.Image = _deleteImage}
            e.ImageInfoList.Add(img)
        End If
        If boeking.HandmatigAangepast Then
            Dim img As New AppointmentImageInfo() With {.Image = _editImage}
            e.ImageInfoList.Add(img)
        End If
    End Sub

    Private Sub SchedulerControl2_AppointmentViewInfoCustomizing(sender As Object,
        e As AppointmentViewInfoCustomizingEventArgs) _
    Handles SchedulerControl2.AppointmentViewInfoCustomizing
        ' A disabled booking's light coral background wins over the orange used for manual
        ' adjustment. The strike-through and red-text rules are applied independently of the
        ' colour.
        Dim boeking As Boekingstabel = SchedulerStorage1.GetObjectRow(e.ViewInfo.Appointment)
        If boeking.Uitgeschakeld = True Then
            e.ViewInfo.Appearance.BackColor = Color.LightCoral
        ElseIf boeking.HandmatigAangepast Then
            e.ViewInfo.Appearance.BackColor = Color.FromArgb(255, 196, 88)
        End If

        ' An unavailable booking is drawn bold and struck through; otherwise the style delta is
        ' reset to regular.
        If boeking.Beschikbaar = False Then
            e.ViewInfo.Appearance.FontStyleDelta = FontStyle.Bold Or FontStyle.Strikeout
        Else
            e.ViewInfo.Appearance.FontStyleDelta = FontStyle.Regular
        End If

        ' Dark red text marks bookings that are not on an arrival day.
        If Not boeking.IsAankomstDag Then
            e.ViewInfo.Appearance.ForeColor = Color.DarkRed
        End If
    End Sub

    Private Sub SchedulerControl1_SizeChanged(sender As Object, e As EventArgs) Handles SchedulerControl2.SizeChanged
        ' BeginInvoke needs a created window handle, and it defers the recount until the resize
        ' has been processed, so the new height is used.
        If SchedulerControl2.IsHandleCreated Then
            SchedulerControl2.BeginInvoke(New MethodInvoker(Sub()
                                                                RecountResources()
                                                            End Sub))
        End If
    End Sub

    Private Sub chkAankomstdagen_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) _
    Handles chkAankomstdagen.ItemCheck
        ' Skipped while the view itself is setting the checks, so loading an arrangement doesn't
        ' write its days straight back.
        If varInViewUpdate = False Then
            ' d starts with no days set, and each checked item's DagenVanDeWeek value is OR-ed in,
            ' so the controller gets the whole current set as one flag value. With nothing checked
            ' it gets an empty set.
            Dim d As DagenVanDeWeek
            For Each itm As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkAankomstdagen.CheckedItems
                d = d Or CType(itm.Value, DagenVanDeWeek)
            Next
            varController.WijzigAankomstDagen(d)
        End If
    End Sub


    ''' <summary>
    ''' Shows the online description of the language whose Taal equals the selected tab's Tag. It
    ''' falls back to an empty value when no tab or tag is selected or no ArrangementLand matches.
    ''' </summary>
    Private Sub SetOnlineOmschrijvingActiveTab(observable As Arrangement)
        If observable Is Nothing Then Exit Sub

        ' Raised so the write into OnlineOmschrijving isn't pushed back to the controller as a
        ' user edit.
        varInViewUpdate = True
        Try
            If tabLandOnline.SelectedTabPage Is Nothing OrElse tabLandOnline.SelectedTabPage.Tag Is Nothing Then
                OnlineOmschrijving.EditValue = ""
            Else
                ' Tab tags must hold the integer language code; any other tag makes this
                ' conversion throw.
                Dim selectedTag As Integer = CType(tabLandOnline.SelectedTabPage.Tag, Integer)
                Using enumer = observable.ArrangementLand.GetEnumerator
                    Do While enumer.MoveNext
                        Dim itm As ArrangementLand = enumer.Current
                        If selectedTag = itm.Taal Then
                            OnlineOmschrijving.EditValue = itm.OnlineOmschrijving
                            ' Leaving from inside the Using still disposes the enumerator and runs
                            ' the Finally that clears the flag.
                            Exit Sub
                        End If
                    Loop
                End Using
                OnlineOmschrijving.EditValue = String.Empty
            End If
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    Private Sub SetOmschrijvingActiveTab(observable As Arrangement)
        If observable Is Nothing Then Exit Sub
        ' Refreshes the online description first. That call clears varInViewUpdate in its Finally,
        ' so the flag is raised again on the next line.
        SetOnlineOmschrijvingActiveTab(observable)
        varInViewUpdate = True
        Try
            If tabOmschrijvingen.SelectedTabPage Is Nothing OrElse tabOmschrijvingen.SelectedTabPage.Tag Is Nothing Then
                txtOmschrijving.Text = ""
            Else
                Dim selectedTag As Integer = CType(tabOmschrijvingen.SelectedTabPage.Tag, Integer)
                Using enumer = observable.ArrangementLand.GetEnumerator
                    Do While enumer.MoveNext
                        Dim itm As ArrangementLand = enumer.Current
                        If selectedTag = itm.Taal Then
                            txtOmschrijving.Text = itm.Omschrijving
                            ' As above, Exit Sub still runs the Finally, so the flag is reset on a
                            ' match.
                            Exit Sub
                        End If
                    Loop
                End Using
                txtOmschrijving.Text = String.Empty
            End If
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    Private Sub tabOmschrijvingen_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) _
    Handles tabOmschrijvingen.SelectedPageChanged
        ' Tab events can fire while the designer builds the control, before a controller has been
        ' assigned.
        If varController Is Nothing Then Exit Sub
        SetOmschrijvingActiveTab(varController.GetObservableObject)
    End Sub

    Private Sub tabOmschrijvingen_SelectedPageChanging(sender As Object,
        e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabOmschrijvingen.SelectedPageChanging
        If varController Is Nothing Then Exit Sub
        ' One shared OmschrijvingenPanel serves every language tab: it is moved onto the page
        ' being selected, and adding it to the new page removes it from the old one.
        e.Page.Controls.Add(OmschrijvingenPanel)
    End Sub

    Private Sub tabLandOnline_SelectedPageChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) _
    Handles tabLandOnline.SelectedPageChanged
        If varController Is Nothing Then Exit Sub
        ' Changing the online-language tab refreshes both descriptions, because
        ' SetOmschrijvingActiveTab also calls the online variant.
        SetOmschrijvingActiveTab(varController.Arrangement)
    End Sub

    Private Sub txtOmschrijving_ValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving.TextChanged
        ' Ignores text that the view wrote itself; only user typing is stored for the selected
        ' tab's language.
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigOmschrijving(CType(tabOmschrijvingen.SelectedTabPage.Tag, Integer), txtOmschrijving.Text)
    End Sub

    Private Sub tabLandOnline_SelectedPageChanging(sender As Object,
        e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles tabLandOnline.SelectedPageChanging
        If varController Is Nothing Then Exit Sub
        ' Same single-panel approach as the description tabs, here with PanelOnlineOmschrijving.
        e.Page.Controls.Add(PanelOnlineOmschrijving)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            ' Raised first so that change handlers fired while child controls are torn down don't
            ' call into the controller.
            varInViewUpdate = True
            ' The GetErrorIcon event is shared, so it would keep a reference to this control alive
            ' if it were not unhooked.
            RemoveHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon
            If disposing AndAlso (components IsNot Nothing) Then
                ' The scheduler storage and control are disposed and cleared before the designer's
                ' components container.
                SchedulerStorage1?.Dispose()
                SchedulerStorage1 = Nothing
                SchedulerControl2?.Dispose()
                SchedulerControl2 = Nothing
                components.Dispose()
            End If
            ' Exit Sub inside the Try still runs the Finally, so the base Dispose is always
            ' called, with or without a controller.
            If varController Is Nothing Then Exit Sub
            varController.RemoveObserver(Me)
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Backed by varDisableNotifyAccommodatie, which holds the value the observer contract reads
    ''' and writes.
    ''' </summary>
    Public Property DisableNotify() As Boolean Implements IObserver(Of Arrangement, ViewUpdateArgs).DisableNotify
        Get
            Return varDisableNotifyAccommodatie
        End Get
        Set
            varDisableNotifyAccommodatie = Value
        End Set
    End Property

    ''' <summary>
    ''' Straightens the image by its EXIF orientation tag (274) by rotating the passed image in
    ''' place, removes that tag, then shrinks it to at most scaleSize pixels wide while keeping the
    ''' aspect ratio. Images that are already narrow enough are copied at their own size and never
    ''' enlarged.
    ''' </summary>
    Public Shared Function getScaledImage(bitmap As Image, scaleSize As Integer) As Bitmap
        ''check for orientation as everything is disaligned after resize operation
        ''in the following line of code we check the image orientation. The
        ''if statement would be true in case the orientation metatag is found
        ''the number that follows inside the GetPropertyItem function is the key
        ''that points at the orientation metadata, therefore the function 
        ''would only return/access that specific data
        If Array.IndexOf(bitmap.PropertyIdList, 274) > -1 Then
            ''in the two line of code below that return an integer key that point a specific
            ''orientation, for example a picture has been taken with the rear camera in
            ''normal mode, the key returned will point at the position "1" inside the array. 
            ''If you would have taken the shot 90 degrees turned toward the right then the
            ''key returned would have been "6"
            Dim orientation As Integer = CInt(bitmap.GetPropertyItem(274).Value(0))
            ''the switch statament checks for the key and rotate the image according to it
            ''elimnating any issue of tilted orientation of the resized images if the picture
            ''came from a front or rear mode of your camera
            Select Case orientation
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
                ' Orientation 1 and any unknown value leave the pixels unchanged, but the tag is
                ' still removed below.
                Case Else
                    Exit Select

            End Select

            ''this is done to avoid the orientation of the resized
            ''image to be written in its property field either if 
            ''its needed or not, sometimes when orientetion key
            ''equals to one leave it as written deliver some error
            bitmap.RemovePropertyItem(274)
        End If

        ' For a 4000x3000 photo and scaleSize 2048, the width becomes 2048, the ratio 4000 / 2048
        ' = 1.953125, and the height 3000 / 1.953125 = 1536.
        Dim thumbWidth As Integer = Math.Min(scaleSize, bitmap.Width)

        If thumbWidth = bitmap.Width Then
            ' Returns a new Bitmap rather than the input, so callers always own and may dispose
            ' the result separately.
            Return New Bitmap(bitmap, bitmap.Size)
        End If

        Dim ratio As Double = CDbl(bitmap.Width) / CDbl(thumbWidth)
        Dim thumbHeight As Integer = CInt(bitmap.Height / ratio)
        Dim newBitmap As New Bitmap(thumbWidth, thumbHeight)
        Dim g As Graphics = Graphics.FromImage(newBitmap)
        ' The source is drawn one pixel wider and taller than the target, so it reaches past the
        ' target's right and bottom edges.
        g.DrawImage(bitmap, 0, 0, newBitmap.Width + 1, newBitmap.Height + 1)
        Return newBitmap
    End Function


    ''' <summary>
    ''' Opens a file picker through a throwaway PictureEdit. If nothing is chosen, it returns before
    ''' a row is added. Otherwise it adds a row, scales the image to at most 2048 pixels wide and
    ''' stores it as JPEG bytes at quality 90.
    ''' </summary>
    Private Sub btnAfbeeldingToevoegen_ItemClick(sender As Object,
        e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAfbeeldingToevoegen.ItemClick
        Using tgtImage As New DevExpress.XtraEditors.PictureEdit
            tgtImage.LoadImage()
            If tgtImage.Image Is Nothing Then Exit Sub
            AccommodatieAfbeeldingBindingSource.AddNew()
            Dim bmp As Bitmap = getScaledImage(tgtImage.Image, 2048)
            Using ms As New MemoryStream()
                Dim myImageCodecInfo As ImageCodecInfo
                Dim jgpEncoder As Encoder
                Dim myEncoderParameters As EncoderParameters
                Dim myEncoderParameter1 As EncoderParameter
                ' Get an ImageCodecInfo object that represents the JPEG codec.
                myImageCodecInfo = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)

                ' Create an Encoder object based on the GUID
                ' for the Quality parameter category.
                jgpEncoder = Encoder.Quality

                ' Create an EncoderParameters object.
                ' An EncoderParameters object has an array of EncoderParameter
                ' objects. In this case, there is only one
                ' EncoderParameter object in the array.
                myEncoderParameters = New EncoderParameters(1)

                ' Save the bitmap as a JPEG file with quality level 90.
                myEncoderParameter1 = New EncoderParameter(jgpEncoder, 90L)
                myEncoderParameters.Param(0) = myEncoderParameter1
                bmp.Save(ms, myImageCodecInfo, myEncoderParameters)
                ' The bytes go to the row focused after AddNew, so this depends on the new row
                ' receiving focus.
                DirectCast(GridControl1.FocusedView.GetRow(LayoutView1.FocusedRowHandle),
                           ArrangementAfbeelding).Afbeelding =
                    ms.ToArray()
            End Using
            ' Sets the same byte array through the view's cell setter, after assigning it directly
            ' on the row object.
            LayoutView1.SetRowCellValue(-2147483647, colAfbeelding,
                                        DirectCast(GridControl1.FocusedView.GetRow(LayoutView1.FocusedRowHandle),
                                                   ArrangementAfbeelding).Afbeelding)
        End Using
    End Sub


    Private Sub btnAfbeeldingVerwijderen_ItemClick(sender As Object,
        e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAfbeeldingVerwijderen.ItemClick
        ' Each selected row's ArrangementAfbeelding is removed through the controller; the grid is
        ' not refreshed here.
        For Each rowHandle In LayoutView1.GetSelectedRows
            varController.RemoveAfbeelding(DirectCast(LayoutView1.GetRow(rowHandle), ArrangementAfbeelding))
        Next
    End Sub

    Private Sub btnAfbeeldingWijzigen_ItemClick(sender As Object,
        e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAfbeeldingWijzigen.ItemClick
        Using tgtImage As New DevExpress.XtraEditors.PictureEdit
            tgtImage.LoadImage()
            If tgtImage.Image Is Nothing Then Exit Sub
            ' Unlike adding, replacing stores the loaded EditValue as it is, without scaling or
            ' JPEG re-encoding.
            LayoutView1.SetRowCellValue(LayoutView1.FocusedRowHandle, colAfbeelding, tgtImage.EditValue)
        End Using
    End Sub

    Private Sub GridViewExtraKosten_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) _
        Handles GridViewExtraKosten.CustomUnboundColumnData
        ' The unbound columns come from the arrangement's ArrangementExtraKosten link whose
        ' ExtraKosten equals this row's id. The variable named image holds that link.
        Dim extra = CType(e.Row, ExtraKosten)
        Dim image =
                (From mItem In varController.Arrangement.ArrangementExtraKosten Where mItem.ExtraKosten = extra.id
                    Select mItem).FirstOrDefault()
        ' Checked exactly when such a link exists. The discount flag comes from the link or
        ' defaults to False, and Price is left unset when there is no link.
        If e.Column.FieldName = "CheckMarkSelection" Then
            If image IsNot Nothing Then
                e.Value = True
            Else
                e.Value = False
            End If
        ElseIf e.Column.FieldName = "CheckMarkSelectionIsDiscount" Then
            If image IsNot Nothing Then
                e.Value = image.isPercentageDiscount

            Else
                e.Value = False
            End If
        ElseIf e.Column.FieldName = "Price" Then
            If image IsNot Nothing Then
                e.Value = image.Prijs
            End If
        End If
    End Sub

    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) _
    Handles GridViewAccommodaties.CustomUnboundColumnData
        Dim accom = CType(e.Row, Accommodatie)
        ' The cast to Accommodatie runs before this check, so rows are still cast while no
        ' arrangement is loaded.
        If (varController.Arrangement Is Nothing) = True Then Exit Sub
        Dim image =
                (From mItem In varController.Arrangement.ArrangementAccommodaties Where mItem.Accommodatie = accom.id
                    Select mItem).FirstOrDefault()
        ' An accommodation shows as checked when the arrangement has an ArrangementAccommodaties
        ' entry for its id.
        If e.Column.FieldName = "CheckMarkSelection" Then
            If image IsNot Nothing Then
                e.Value = True
            Else
                e.Value = False
            End If
        End If
    End Sub

    Private Sub GridViewExtraKosten_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridViewExtraKosten.RowUpdated

        ' After a row is committed the active editor is closed, so the next unbound-column read
        ' doesn't compete with an open edit.
        GridViewExtraKosten.CloseEditor()
    End Sub

    Private Sub GridViewExtraKosten_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) _
        Handles GridViewExtraKosten.CellValueChanging
        ' Values are sent to the controller while the cell is still being edited. Negative row
        ' handles are skipped because they are not data rows.
        If e.RowHandle >= 0 Then
            Dim extraKosten As ExtraKosten =
                    CType(GridViewExtraKosten.GetRow(e.RowHandle), ExtraKosten)
            Select Case e.Column.FieldName
                Case "CheckMarkSelection"
                    varController.WijzigExtraKosten(CType(extraKosten, ExtraKosten), CBool(e.Value))
                Case "CheckMarkSelectionIsDiscount"
                    varController.WijzigExtraKostenIsDiscount(extraKosten, CBool(e.Value))

                Case "Price"
                    ' The value is accepted only when its text, with commas and dots removed,
                    ' parses as a decimal; otherwise the edit is ignored. Text without any
                    ' separator is converted as it stands, and text with one takes the other
                    ' branch.
                    Dim tmpPrijsDec As String = CStr(e.Value).Replace(",", "").Replace(".", "")
                    Dim tmppr As Decimal

                    If Decimal.TryParse(tmpPrijsDec, tmppr) Then

                        varController.WijzigExtraKostenPrijs(extraKosten,
                                                             If(tmpPrijsDec <> CStr(e.Value),
                                                                    CDec(e.Value) / 100,
                                                                    CDec(CStr(e.Value))))

                    End If
            End Select
        End If
    End Sub

    Private Sub btnKostenAanvinken_Click(sender As Object, e As EventArgs) Handles btnKostenAanvinken.Click

        Dim kosten As ExtraKosten
        ' Links every selected extra cost, then RefreshData makes the unbound checkmark columns be
        ' requested again.
        For Each rowHandle In GridViewExtraKosten.GetSelectedRows
            kosten = DirectCast(GridViewExtraKosten.GetRow(rowHandle), ExtraKosten)
            varController.WijzigExtraKosten(kosten, True)
        Next
        GridViewExtraKosten.RefreshData()
    End Sub

    Private Sub btnKostenUitvinken_Click(sender As Object, e As EventArgs) Handles btnKostenUitvinken.Click

        Dim kosten As ExtraKosten
        ' Unlinks every selected extra cost, then refreshes so the checkmarks are cleared.
        For Each rowHandle In GridViewExtraKosten.GetSelectedRows
            kosten = DirectCast(GridViewExtraKosten.GetRow(rowHandle), ExtraKosten)
            varController.WijzigExtraKosten(kosten, False)
        Next
        GridViewExtraKosten.RefreshData()
    End Sub

    Private Sub GridView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) _
    Handles GridViewAccommodaties.CellValueChanging
        ' Ticking an accommodation's checkmark links or unlinks it at once, before the edit is
        ' committed.
        If e.Column.FieldName = "CheckMarkSelection" Then
            Dim accom As Accommodatie = CType(GridViewAccommodaties.GetRow(e.RowHandle), Accommodatie)
            varController.WijzigAccommodatie(accom, CBool(e.Value))
        End If

    End Sub

    Private Sub btnAanvinken_Click(sender As Object, e As EventArgs) Handles btnAanvinken.Click

        Dim accom As Accommodatie
        ' Links every selected accommodation, then refreshes so the unbound checkmarks show it.
        For Each rowHandle In GridViewAccommodaties.GetSelectedRows
            accom = DirectCast(GridViewAccommodaties.GetRow(rowHandle), Accommodatie)
            varController.WijzigAccommodatie(accom, True)
        Next
        GridViewAccommodaties.RefreshData()
    End Sub

    Private Sub btnUitvinken_Click(sender As Object, e As EventArgs) Handles btnUitvinken.Click

        Dim accom As Accommodatie
        ' Unlinks every selected accommodation, then refreshes so their checkmarks clear.
        For Each rowHandle In GridViewAccommodaties.GetSelectedRows
            accom = DirectCast(GridViewAccommodaties.GetRow(rowHandle), Accommodatie)
            varController.WijzigAccommodatie(accom, False)
        Next
        GridViewAccommodaties.RefreshData()
    End Sub

End Class
