' Paints the accommodation planning board's time cells and handles its appointment forms, icons,
' keys and context-menu actions on a DevExpress scheduler. Each time cell is checked in turn: days
' before the main form's start date turn gray, blocked periods are filled with a configurable
' colour (partly filled for a timed block), cancellations get a red bar at the top, and
' non-arrival days can be hatched. When the scheduler asks to show its edit form, the user's
' permissions decide whether a new reservation, the existing reservation or its collective invoice
' is opened. The key handlers share the lastchars buffer, so a typed "OPENRES-" sequence ending in
' Enter does not also create an appointment. Menu handlers delete, re-caption or re-sort the board
' and store the choices in My.Settings. Option Compare Text makes the string "=" comparisons in
' the file case-insensitive, but not StartsWith.
Option Compare Text

Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Linq
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Utils
Imports Garrofen.Data
Imports Garrofen.Utils
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraScheduler.Drawing
Imports Garrofen.Shared
Imports Garrofen.Data.Models

Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of Vakantie), ViewUpdateArgs)

    ''' <summary>
    ''' Chooses how each scheduler time cell is painted. Branches that paint the cell themselves set
    ''' e.Handled so the default drawing is skipped, and exit early so later branches cannot paint
    ''' over them.
    ''' </summary>
    Private Sub SchedulerControl1_CustomDrawTimeCell(sender As Object, e As DevExpress.XtraScheduler.CustomDrawObjectEventArgs) Handles SchedulerControl1.CustomDrawTimeCell

        Dim resourceViewInfo As DevExpress.XtraScheduler.Drawing.SelectableIntervalViewInfo =
            TryCast(e.ObjectInfo, DevExpress.XtraScheduler.Drawing.SelectableIntervalViewInfo)
        Dim row As Accommodatie = TryCast(CType(resourceViewInfo.Resource, IPersistentObject).GetRow(SchedulerStorage1), Accommodatie)

        Dim blokkering As AccommodatieBlokkering

        If (row Is Nothing) Then Exit Sub

        ' Only unselected cells get block, cancellation-overlay and arrival-day painting; selected
        ' cells fall through to the cancellation check at the end.
        If Not ((resourceViewInfo Is Nothing) OrElse resourceViewInfo.Selected) Then

            ' Blokkeringen
            If CDate(CType(Me.ParentForm, frmMain).cmbToonReserveringenVanaf.EditValue) > resourceViewInfo.Interval.Start Then
                ' Cells that start before the "show reservations from" date on the main form are
                ' filled solid gray, and nothing else is drawn on them.
                e.Cache.FillRectangle(Brushes.Gray, e.Bounds)
                e.Handled = True
                Exit Sub
            End If

            Dim tc As DevExpress.XtraScheduler.Drawing.TimeCell = TryCast(e.ObjectInfo, DevExpress.XtraScheduler.Drawing.TimeCell)

            If (tc Is Nothing) Then Exit Sub

            ' Lees kleuren in
            Dim colorxml As ColorsXml = GetColors()

            ' The block colour is reread for every cell. If there is no colour XML or no
            ' Blokkering entry, it falls back to dark gray (70,70,70); if the HTML colour fails to
            ' parse, varBlockColor keeps its previous value.
            If (colorxml IsNot Nothing) Then
                Try
                    If (colorxml.Blokkering Is Nothing) Then
                        varBlockColor = Color.FromArgb(70, 70, 70)
                    Else
                        varBlockColor = ColorTranslator.FromHtml(colorxml.Blokkering.Color)
                    End If
                Catch

                End Try
            Else
                varBlockColor = Color.FromArgb(70, 70, 70)
            End If

            ' A block matches when it covers the cell's whole interval and its accommodation
            ' matches the cell's parent line text "Accommodatie-<id>". The match count is kept so
            ' the rectangle is only trimmed when exactly one block applies.
            blokkering = row.AccommodatieBlokkering.FirstOrDefault(Function(x) x.Vanaf <= resourceViewInfo.Interval.Start AndAlso x.TotEnMet >= resourceViewInfo.Interval.End AndAlso resourceViewInfo.ParentCell.ParentLine.ToString = "Accommodatie-" & x.Accommodatie)
            Dim count As Integer = row.AccommodatieBlokkering.Where(Function(x) x.Vanaf <= resourceViewInfo.Interval.Start AndAlso x.TotEnMet >= resourceViewInfo.Interval.End AndAlso resourceViewInfo.ParentCell.ParentLine.ToString = "Accommodatie-" & x.Accommodatie).Count

            Dim rec As New Rectangle(e.Bounds.Location, e.Bounds.Size)

            ' Wijk af van de tijd indien start en einde tijden in een blokkering zitten.
            If (count = 1 AndAlso blokkering IsNot Nothing AndAlso blokkering.MetTijd = True) Then

                ' For a timed block that starts and ends on this cell's day, the hours are mapped
                ' onto the cell width. For example, with Vanaf 06:00, TotEnMet 18:00 and a width
                ' of 96, frac = 4 and frac2 = 1.333, so newx = X+24 and the width is 72-24 = 48,
                ' which covers 06:00 to 18:00.
                If blokkering.Vanaf.Date = resourceViewInfo.Interval.Start AndAlso blokkering.TotEnMet.Date = resourceViewInfo.Interval.Start Then
                    Dim frac As Double = 24 / blokkering.Vanaf.Hour
                    Dim frac2 As Double = 24 / blokkering.TotEnMet.Hour

                    Dim newx As Integer = CInt(rec.X + rec.Width / frac)
                    Dim newdx As Integer = newx - rec.X

                    rec = New Rectangle(newx, rec.Y, CInt(rec.Width / frac2) - newdx, rec.Height)
                    GoTo teken
                End If

                ' When only the start falls on this day, the rectangle is shifted right by the
                ' start hour's share of the width (12:00 gives frac 2, so it starts halfway). When
                ' only the end falls on it, the width is cut to the end hour's share.
                If blokkering.Vanaf.Date = resourceViewInfo.Interval.Start Then
                    Dim frac As Double = 24 / blokkering.Vanaf.Hour
                    rec = New Rectangle(CInt(rec.X + rec.Width / frac), rec.Y, rec.Width, rec.Height)
                ElseIf blokkering.TotEnMet.Date = resourceViewInfo.Interval.Start Then
                    Dim frac As Double = 24 / blokkering.TotEnMet.Hour
                    rec = New Rectangle(rec.X, rec.Y, CInt(rec.Width / frac), rec.Height)
                End If
            End If


' All block paths reach here with rec either the full cell or the trimmed time slice.
teken:

            ' Applies when cancellations are shown on the board and a cancellation with this
            ' block's accommodation has Vertrekdatum on or before the cell start and Aankomstdatum
            ' after the cell end. The default cell is drawn, the block fill goes over it, and a
            ' red bar is added.
            If My.Settings.AnnuleringenInPlanbordTonen AndAlso
               _cancellations.Any(Function(x) resourceViewInfo.Interval.Start >= x.Vertrekdatum.Date AndAlso resourceViewInfo.Interval.End < x.Aankomstdatum.Date AndAlso x.AccommodatieId.Contains(blokkering.Accommodatie)) AndAlso blokkering IsNot Nothing Then
                e.DrawDefault()
                Using brushGray As New SolidBrush(varBlockColor.GetValueOrDefault(Color.FromArgb(70, 70, 70)))
                    e.Cache.FillRectangle(brushGray, rec)
                End Using

                ' Teken een rood vakje bovenaan indien het een annulering betreft, teken eea even dik, tenzij gecombineerd
                Dim cancelRec As New Rectangle(e.Bounds.Location, New Size(e.Bounds.Size.Width, 10))
                ' Starts with a 10-pixel bar across the cell top. A departure on this day moves it
                ' to the right half, widened by 10 pixels. An arrival ending on this day then
                ' halves its width, so when both hold the two adjustments combine.
                If _cancellations.Any(Function(x) x.Vertrekdatum.Date = resourceViewInfo.Interval.Start AndAlso x.AccommodatieId.Contains(blokkering.Accommodatie)) Then
                    cancelRec = New Rectangle(cancelRec.X + CInt(cancelRec.Width / 2), cancelRec.Y, CInt(cancelRec.Width / 2) + 10, 10)
                End If
                If _cancellations.Any(Function(x) x.Aankomstdatum.Date = resourceViewInfo.Interval.End.Date AndAlso x.AccommodatieId.Contains(blokkering.Accommodatie)) Then
                    cancelRec = New Rectangle(cancelRec.X, cancelRec.Y, CInt(cancelRec.Width / 2), 10)
                End If
                Using brushRed As New SolidBrush(Color.Red)
                    e.Cache.FillRectangle(brushRed, cancelRec)
                End Using
                e.Handled = True
                Exit Sub
            ElseIf blokkering IsNot Nothing Then
                ' A block without a matching cancellation only gets the block fill on top of the
                ' default drawing.
                e.DrawDefault()
                Using brushGray As New SolidBrush(varBlockColor.GetValueOrDefault(Color.FromArgb(70, 70, 70)))
                    e.Cache.FillRectangle(brushGray, rec)
                End Using
                e.Handled = True
                Exit Sub
            ElseIf btnAankomstdagen.Checked AndAlso row.AankomstDagen IsNot Nothing Then
                ' With the arrival-days button checked, days missing from the accommodation's
                ' AankomstDagen list are hatched with a darker shade of the cell's own back
                ' colour.
                Dim hide As Boolean? = Not row.AankomstDagen?.Contains(resourceViewInfo.Interval.Start)

                If hide = True Then
                    Dim borderColor As Color = ControlPaint.DarkDark(tc.Appearance.BackColor)
                    Using br As HatchBrush = New HatchBrush(HatchStyle.LightUpwardDiagonal, borderColor, tc.Appearance.BackColor)
                        e.Cache.FillRectangle(br, e.Bounds)
                    End Using
                    e.Handled = True
                End If
            End If

        End If

        If resourceViewInfo Is Nothing Then Exit Sub

        ' Teken een rood vakje bovenaan indien het een annulering betreft, teken eea even dik, tenzij gecombineerd
        If My.Settings.AnnuleringenInPlanbordTonen Then
            ' Also reached for selected cells. The outer test already requires a departure of this
            ' resource on this day, so the inner repeat always holds and the bar always begins in
            ' the right half; an arrival ending today then halves it.
            If _cancellations.Any(Function(x) x.Vertrekdatum.Date = resourceViewInfo.Interval.Start AndAlso x.AccommodatieId = resourceViewInfo.Resource.ID) Then
                e.DrawDefault()
                Dim cancelRec As New Rectangle(e.Bounds.Location, New Size(e.Bounds.Size.Width, 10))
                If _cancellations.Any(Function(x) x.Vertrekdatum.Date = resourceViewInfo.Interval.Start AndAlso x.AccommodatieId = resourceViewInfo.Resource.ID) Then
                    cancelRec = New Rectangle(cancelRec.X + CInt(cancelRec.Width / 2), cancelRec.Y, CInt(cancelRec.Width / 2) + 10, 10)
                End If
                If _cancellations.Any(Function(x) x.Aankomstdatum.Date = resourceViewInfo.Interval.End.Date AndAlso x.AccommodatieId = resourceViewInfo.Resource.ID) Then
                    cancelRec = New Rectangle(cancelRec.X, cancelRec.Y, CInt(cancelRec.Width / 2), 10)
                End If
                Using brushRed As New SolidBrush(Color.Red)
                    e.Cache.FillRectangle(brushRed, cancelRec)
                End Using
                e.Handled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Replaces the scheduler's built-in appointment form. Setting Handled first means the default
    ''' form never appears, even when a permission check below exits.
    ''' </summary>
    Private Sub SchedulerControl1_EditAppointmentFormShowing(sender As Object, e As AppointmentFormEventArgs) Handles SchedulerControl1.EditAppointmentFormShowing

        ' Standaard handler uitzetten zodat wij kunnen injecteren.
        e.Handled = True

        If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen") Then
            Exit Sub
        End If

        Try


            ' An appointment without a bound data row is a newly selected range, so a new
            ' reservation is started. Any one of the four NewEdit permissions is enough to
            ' continue.
            If (SchedulerStorage1.GetObjectRow(e.Appointment) Is Nothing) Then

                ' Controleer of wijzigen geoorloofd is.
                If (
                    Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") AndAlso
                    Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Option") AndAlso
                    Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Confirmation") AndAlso
                    Not GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit_Invoice")
                    ) Then

                    Exit Sub
                End If

                Dim accommodatie = DirectCast(SchedulerStorage1.GetObjectRow(SchedulerControl1.SelectedResource), Accommodatie)

                ' A block that fully covers the requested range only asks for confirmation, with
                ' its reason in the message; answering Yes still creates the reservation.
                Dim blokkering = accommodatie.AccommodatieBlokkering.FirstOrDefault(Function(x) x.Vanaf <= e.Appointment.Start AndAlso x.TotEnMet >= e.Appointment.End)

                If blokkering IsNot Nothing Then
                    If DevExpress.XtraEditors.XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.DezeDatumValtInEenGeblokkeerdePeriodeX0Wee, blokkering.Reden), "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

                Dim _item As New frmReservering
                ' For accommodations that are not objects, the end date is moved back one day
                ' before being passed to the reservation form.
                _item.Create(e.Appointment.ResourceId, e.Appointment.Start, If(accommodatie.IsObject, e.Appointment.End, e.Appointment.End.AddDays(-1)), accommodatie.IsObject, Nothing)

                ' Create may dispose the form, for example when it cannot proceed, so it is only
                ' shown while still alive, owned by the first open form.
                If Not _item.IsDisposed Then
                    _item.Show(My.Application.OpenForms(0))
                End If

            Else

                If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations") Then
                    Exit Sub
                End If

                Dim item As ReserveringLijstItem = CType(SchedulerStorage1.GetObjectRow(e.Appointment), ReserveringLijstItem)

                ' Reservations billed on a collective invoice open the invoice form, with the
                ' invoice ID fetched fresh from the controller; all others open the reservation
                ' form.
                If item.Status = ReserveringStatus.Verzamelfactuur Then
                    Dim beh As New frmVerzamelfactuur
                    Dim verzamelfactuurID As Int32 = ReserveringLijstController.FetchByID(item.ID).VerzamelFactuurID
                    beh.Read(verzamelfactuurID, item.ID)
                    beh.Show(My.Application.OpenForms(0))
                Else
                    With New frmReservering
                        .Read(item.ID, Nothing)
                        .Show(My.Application.OpenForms(0))
                    End With
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing for an empty colour. For any other colour, the palette only recolours the
    ''' SVG colour named "Black" to white; the given colour is not used.
    ''' </summary>
    Private Function GetAppointmentImageSvgPalette(color As Color) As SvgPalette

        If color.IsEmpty Then
            Return Nothing
        End If

        Dim palette As New SvgPalette()
        palette.Colors.Add(New SvgColor("Black", Color.White))
        palette.Opacity = 1
        Return palette

    End Function

    ''' <summary>
    ''' Builds the icon list for each appointment. Items marked HideOnPrint get no icons at all, and
    ''' the checked-in icon is added even when the icons button is off.
    ''' </summary>
    Private Sub SchedulerControl1_InitAppointmentImages(sender As Object, e As AppointmentImagesEventArgs) Handles SchedulerControl1.InitAppointmentImages
        Try

            Dim item As ReserveringLijstItem = CType(SchedulerStorage1.Appointments.GetObjectRow(e.Appointment), ReserveringLijstItem)

            If item Is Nothing Then Exit Sub

            If item.HideOnPrint Then Exit Sub

            Dim imageSize As New Size(DrawingUtils.PixelsToScreen(16), DrawingUtils.PixelsToScreen(16))

            Dim vi As AppointmentViewInfo = CType(e.ViewInfo, AppointmentViewInfo)

            If item.Ingechecked Then
                e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = _image})
            End If

            If Not btnIconenTonen.Checked Then
                Exit Sub
            End If

            Dim aii As New AppointmentImageInfo()

            ' Flag values 0 to 8 map to one coloured flag each; -1 and any value above 8 add no
            ' flag.
            If (item.Vlag > -1) Then

                Select Case item.Vlag

                    Case 0
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_blue})
                    Case 1
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_green})
                    Case 2
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_yellow})
                    Case 3
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_red})
                    Case 4
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_checkered})
                    Case 5
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = _lMyResourcesflag_orange})
                    Case 6
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_purple})
                    Case 7
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_pink})
                    Case 8
                        e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = lMyResourcesflag_aqua})
                End Select

            End If

            ' Company customers get an extra icon after the flag.
            If (item.KlantType = KlantType.Bedrijf) Then
                e.ImageInfoList.Add(New AppointmentImageInfo With {.Image = _image1})
            End If


            ' The blank AppointmentImageInfo created earlier is added last whenever the icons
            ' button is on.
            e.ImageInfoList.Add(aii)


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Collects typed characters into lastchars so a keyed "OPENRES-..." sequence can be
    ''' recognised. Typing "O" (or "o", under Option Compare Text) restarts the buffer.
    ''' </summary>
    Private Sub SchedulerControl1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SchedulerControl1.KeyPress

        Try

            If CStr(e.KeyChar) = "O" Then lastchars = ""

            If (e.KeyChar = Convert.ToChar(Keys.Enter)) Then
                ' Enter that ends an OPENRES- sequence clears the buffer and is marked handled.
                ' Any error in the handler also clears it.
                If If(lastchars?.StartsWith("OPENRES-"), False) Then
                    lastchars = ""
                    e.Handled = True
                    Exit Sub
                End If
            End If

            lastchars += e.KeyChar

        Catch ex As Exception
            lastchars = ""
        End Try


    End Sub

    ''' <summary>
    ''' Wired to KeyDown, which fires before KeyPress. So when Enter arrives, lastchars still holds
    ''' the OPENRES- prefix, and this check can stop Enter from also creating an appointment.
    ''' </summary>
    Private Sub SchedulerControl1_KeyUp(sender As Object, e As KeyEventArgs) Handles SchedulerControl1.KeyDown

        Try

            If (e.KeyCode = Keys.Return AndAlso Not lastchars.StartsWith("OPENRES-")) Then
                SchedulerControl1.CreateAppointment(False, False)
            End If

            ' Arrow keys move the selected cell, so a refresh repaints the custom cell drawing for
            ' the new selection.
            If e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right Then
                SchedulerControl1.Refresh()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Deletes only the first selected appointment, after a Yes/No confirmation. It returns True
    ''' once the delete succeeds, even if writing the audit record fails, because that failure has
    ''' its own catch and only shows a message.
    ''' </summary>
    Private Function DeleteSelectedAppointment() As Boolean

        If (SchedulerControl1.SelectedAppointments.Count = 0) Then
            Return False
        End If

        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeReserveringWiltVerwijder, My.Resources.UIStrings.BevestigVerwijderen, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
            Return False
        End If


        Try
            Dim app As Appointment = SchedulerControl1.SelectedAppointments(0)
            Dim item As ReserveringLijstItem = CType(SchedulerStorage1.GetObjectRow(app), ReserveringLijstItem)

            ' The reservation is loaded through the controller before Delete, so the delete acts
            ' on the record just read.
            Using controller As New ReserveringBeheerController
                controller.Read(item.ID)
                controller.Delete()
            End Using

            Try
                ' The audit stores the list item serialised to JSON as the old value, with its ID.
                AuditBeheerController.AddAuditRecord(CrudActie.Delete, BusinessType.Reservering, "", StringUtils.ToJsonString(item), item.ID, "Verwijderd door gebruiker", 0, Nothing)
            Catch exc As Exception
                DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Fout bij het opslaan van de auditing.", "Klant al gewijzigd", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            Return True

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutVerwijderenVanDeReservering, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End Try

    End Function

    Private Sub DeleteItemClick(sender As Object, e As System.EventArgs)

        DeleteSelectedAppointment()

    End Sub

    ''' <summary>
    ''' The new caption format goes into the shared ReserveringLijstItem.BeschrijvingFormat, so
    ''' every item uses it, and is also saved so it persists; the board is then refreshed to show
    ''' it.
    ''' </summary>
    Private Sub SetCaption(sender As Object, e As System.EventArgs)

        Using beh As New frmWijzigCaption()
            If beh.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ReserveringLijstItem.BeschrijvingFormat = beh.ReserveringCaption

                My.Settings.ReserveringCaption = beh.ReserveringCaption

                My.Settings.Save()

                RefreshDataSchedulerControl()
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Toggles name sorting, saves the setting, and applies the new sort before the storage
    ''' reloads.
    ''' </summary>
    Private Sub SortItemClick(sender As Object, e As System.EventArgs)
        If My.Settings.SortByName Then
            My.Settings.SortByName = False
        Else
            My.Settings.SortByName = True
        End If
        My.Settings.Save()
        Call ApplySorting()

        ' The cache is cleared so rows are rebuilt under the new order.
        cache.Clear()
        ' Force refresh of all rows
        oldFirstVisibleId = -1
        oldLastVisibleId = -1
        Me.SchedulerStorage1.RefreshData()

    End Sub

End Class
