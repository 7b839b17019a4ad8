' Custom painting and click handling for the price grid of the price management control.
' CustomDrawCell turns each price cell's Boekingstabel into small markers for arrival and
' departure days, minimum and maximum stay, and disabled or closed days; for rateplan rows it
' reads the parent price row's value, adjusted by the rateplan controller. Single clicks go
' through SelectCell, which keeps _selectedPrices as points of (row handle, absolute column index)
' and uses firstSelection as the Shift anchor. The grid is then invalidated so the draw handler
' paints the edit marker on selected cells. Double clicks on the description column open or
' reactivate the matching price, accommodation or rateplan form, and Option Compare Text makes the
' = comparisons with field names case-insensitive.
Option Compare Text

Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraCharts
Imports System.Drawing.Drawing2D
Imports Garrofen.Utils
Imports Garrofen.Data.Models
Imports Garrofen.Business
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Api.OData.Models
Imports Garrofen.Business.Interfaces
Imports DevExpress.XtraGrid.Columns


Partial Public Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Paints each data cell itself: default background first, then overlay icons and numbers, and
    ''' finally e.Handled so the grid does not paint the cell again. Cell values are read late-bound
    ''' with CallByName, using the column's FieldName as a property name on the row.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Negative handles are not data rows; returning without setting Handled leaves them to the
        ' grid's own drawing.
        If e.RowHandle < 0 Then
            Return
        End If

        Dim row As PrijzenTreeItem = DirectCast(DirectCast(sender, DevExpress.XtraGrid.Views.Base.ColumnView).GetRow(e.RowHandle), PrijzenTreeItem)

        ' Compact mode: a price cell shows only its price rounded to whole units, e.g. 49.6
        ' becomes "50", and none of the markers below.
        If btnIsExtraSmall.Checked Then
            Dim itemValue = TryCast(CallByName(row, e.Column.FieldName), Boekingstabel)
            If Not itemValue Is Nothing Then
                e.DefaultDraw()
                ' The fill wipes the text drawn by the default draw but keeps the cell's
                ' background colour, so only the rounded price remains.
                e.Cache.FillRectangle(e.Cache.GetSolidBrush(e.Appearance.BackColor), e.Bounds)
                e.Cache.DrawString(itemValue.PrijsWaarde.ToString("0"), e.Appearance.Font, e.Cache.GetSolidBrush(e.Appearance.ForeColor), e.Bounds, e.Appearance.GetStringFormat)
                e.Handled = True
                Return
            End If
        End If

        ' Icon sizes of 10 and 15 pixels, passed through DrawingUtils.PixelsToScreen so they
        ' follow the screen scaling.
        Dim smallImageSize = DrawingUtils.PixelsToScreen(10)
        Dim largeImageSize = DrawingUtils.PixelsToScreen(15)

        e.DefaultDraw()


        'Toon rode kruis bij gesloten rateplan kolom
        If row.ItemType = PrijsTreeItemType.Rateplan AndAlso e.Column.FieldName.StartsWith(valueColumn) Then
            ' A closed rateplan gets a large cross at the top right, inset by 2 pixels, and the
            ' return skips every other marker for that cell.
            Dim rateplan = DirectCast(CallByName(row, e.Column.FieldName), RateplanAvailability)
            If Not rateplan Is Nothing AndAlso rateplan.Closed Then
                e.Cache.DrawImage(_largeDeleteImage, New Drawing.Rectangle(e.Bounds.X + (e.Bounds.Width - largeImageSize - DrawingUtils.PixelsToScreen(2)), e.Bounds.Y, largeImageSize, largeImageSize))
                Return
            End If
        End If

        ' Stays Nothing for price rows; for rateplan rows it holds the rateplan id taken from the
        ' row's Tag.
        Dim rateplanId As Integer?

        If row.ItemType = PrijsTreeItemType.Prijs OrElse row.ItemType = PrijsTreeItemType.Rateplan Then

            If e.Column.FieldName.StartsWith(valueColumn) Then
                ' Rateplan rows hold no Boekingstabel of their own. The value comes from the
                ' parent price row, and row points to that parent for the rest of this branch,
                ' including the IsDifferent lookup.
                If row.ItemType = PrijsTreeItemType.Rateplan Then
                    rateplanId = row.Tag
                    row = row.Parent
                End If

                Dim itemValue = TryCast(CallByName(row, e.Column.FieldName), Boekingstabel)
                If rateplanId.HasValue Then
                    ' The parent's restrictions pass through the rateplan controller, which
                    ' returns them as they apply to this rateplan.
                    itemValue = RateplanLijstController.InstanceGet.AdjustBoekingsTabelRestrictionsAccoringToRateplan(rateplanId, itemValue)
                End If

                If Not itemValue Is Nothing AndAlso Not e.Cell Is Nothing Then
                    ' Markers are skipped on a cell that is selected in the focused view, so the
                    ' selection highlight is not covered.
                    If Not DirectCast(sender, DevExpress.XtraGrid.Views.Base.ColumnView).IsFocusedView OrElse (DirectCast(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).State And DevExpress.Utils.Drawing.ObjectState.Selected) <> DevExpress.Utils.Drawing.ObjectState.Selected Then
                        ' Bottom-left corner: right arrow when arrival is allowed that day,
                        ' otherwise a small cross.
                        If itemValue.IsAankomstDag Then
                            e.Cache.DrawImage(_smallnavigate_rightImage, New Drawing.Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height - smallImageSize, smallImageSize, smallImageSize))
                        Else
                            e.Cache.DrawImage(_smallDeleteImage, New Drawing.Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height - smallImageSize, smallImageSize, smallImageSize))
                        End If

                        ' Top-left corner: left arrow when departure is allowed. IsVertrekDag is
                        ' nullable and falls back to IsAankomstDag, and the ElseIf is its
                        ' negation, so exactly one of the two icons is drawn.
                        If itemValue.IsVertrekDag.GetValueOrDefault(itemValue.IsAankomstDag) Then
                            e.Cache.DrawImage(_smallnavigate_leftImage, New Drawing.Rectangle(e.Bounds.X, e.Bounds.Y, smallImageSize, smallImageSize))
                        ElseIf Not itemValue.IsVertrekDag.GetValueOrDefault(itemValue.IsAankomstDag) Then
                            e.Cache.DrawImage(_smallDeleteImage, New Drawing.Rectangle(e.Bounds.X, e.Bounds.Y, smallImageSize, smallImageSize))
                        End If

                        ' The effective maximum stay is MaxStayOverride, else MaxStay, else 0.
                        ' When set but below the minimum nights, no stay fits: maximum 2 and
                        ' minimum 3 draws "2 < 3" at the bottom right and a red X above it.
                        If itemValue.MaxStayOverride.GetValueOrDefault(itemValue.MaxStay.GetValueOrDefault) > 0 AndAlso itemValue.MaxStayOverride.GetValueOrDefault(itemValue.MaxStay.GetValueOrDefault) < itemValue.MinimumAantalNachten Then
                            Using font = New Drawing.Font(e.Appearance.Font.FontFamily, 6)
                                ' A mostly opaque white strip, two icons wide, keeps the small
                                ' text readable over the cell.
                                e.Cache.FillRectangle(New SolidBrush(Color.FromArgb(220, Color.White)), e.Bounds.X + e.Bounds.Width - (smallImageSize * 2), e.Bounds.Y, smallImageSize * 2, e.Bounds.Height)
                                e.Cache.DrawString($"{itemValue.MaxStayOverride.GetValueOrDefault(itemValue.MaxStay.GetValueOrDefault)} < {itemValue.MinimumAantalNachten}", font, Drawing.Brushes.DarkBlue, e.Bounds.X + e.Bounds.Width - (smallImageSize * 2), e.Bounds.Y + e.Bounds.Height - smallImageSize + 1)
                            End Using

                            Using font = New Drawing.Font(e.Appearance.Font.FontFamily, 7, FontStyle.Bold)
                                e.Cache.DrawString("X", font, Drawing.Brushes.Red, e.Bounds.X + e.Bounds.Width - (smallImageSize * 1.5), e.Bounds.Y)
                            End Using
                        Else
                            ' A comparison with a Nothing override counts as False, so the plain
                            ' MaxStay is shown instead; the override is drawn bold to tell the two
                            ' apart.
                            If itemValue.MaxStayOverride > 0 Then
                                Using font = New Drawing.Font(e.Appearance.Font.FontFamily, 6, FontStyle.Bold)
                                    e.Cache.DrawString(itemValue.MaxStayOverride.ToString, font, Drawing.Brushes.DarkRed, e.Bounds.X + e.Bounds.Width - smallImageSize, e.Bounds.Y)
                                End Using
                            ElseIf itemValue.MaxStay > 0 Then
                                Using font = New Drawing.Font(e.Appearance.Font.FontFamily, 6)
                                    e.Cache.DrawString(itemValue.MaxStay.ToString, font, Drawing.Brushes.DarkRed, e.Bounds.X + e.Bounds.Width - smallImageSize, e.Bounds.Y)
                                End Using
                            End If

                            ' A minimum of 1 night is not shown, only stricter minimums.
                            If itemValue.MinimumAantalNachten > 1 Then
                                Using font = New Drawing.Font(e.Appearance.Font.FontFamily, 6)
                                    e.Cache.DrawString(itemValue.MinimumAantalNachten.ToString, font, Drawing.Brushes.DarkBlue, e.Bounds.X + e.Bounds.Width - smallImageSize, e.Bounds.Y + e.Bounds.Height - smallImageSize + 1)
                                End Using
                            End If
                        End If

                        ' A disabled day gets the large cross at the top right, drawn over any
                        ' maximum stay number.
                        If itemValue.Uitgeschakeld Then
                            e.Cache.DrawImage(_largeDeleteImage, New Drawing.Rectangle(e.Bounds.X + (e.Bounds.Width - largeImageSize - DrawingUtils.PixelsToScreen(2)), e.Bounds.Y, largeImageSize, largeImageSize))
                        End If
                    End If
                End If

                ' Each value column has a companion Boolean property with an IsDifferent suffix.
                ' When it is set, a warning icon is drawn at the top left, 2 pixels outward, even
                ' on selected cells.
                If DirectCast(CallByName(row, e.Column.FieldName & "IsDifferent"), Boolean) Then
                    e.Cache.DrawImage(_smallsign_warningImage, New Drawing.Rectangle(e.Bounds.X - DrawingUtils.PixelsToScreen(2), e.Bounds.Y - DrawingUtils.PixelsToScreen(2), smallImageSize, smallImageSize))
                End If

                ' The edit icon marks cells in _selectedPrices, but only on the focused row of the
                ' focused view; it lands bottom-left, over the arrival marker.
                If DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).IsFocusedView AndAlso DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView).FocusedRowHandle = e.RowHandle AndAlso _selectedPrices.Contains(New Point(e.RowHandle, e.Column.AbsoluteIndex)) Then
                    e.Cache.DrawImage(_smallEditImage, New Drawing.Rectangle(e.Bounds.X, e.Bounds.Y + e.Bounds.Height - smallImageSize, smallImageSize, smallImageSize))
                End If
            End If

        End If

        ' The description cell of a row with a missing group price gets a large warning icon 18
        ' pixels from its right edge.
        If e.Column.FieldName = "Omschrijving" AndAlso row.GroupPriceMissing Then
            e.Cache.DrawImage(_largesign_warningImage, New Drawing.Rectangle(e.Bounds.X + (e.Bounds.Width - DrawingUtils.PixelsToScreen(18)), e.Bounds.Y, largeImageSize, largeImageSize))
        End If

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Updates _selectedPrices for a click on cell (x, y), where x is the row handle and y the
    ''' absolute column index. Ctrl and Shift only act within the row of the first stored point.
    ''' </summary>
    Private Sub SelectCell(boekingTabel As Boekingstabel, view As DevExpress.XtraGrid.Views.Grid.GridView, x As Integer, y As Integer)
        ' A click without Shift on a cell that holds no price clears the whole selection.
        If Not My.Computer.Keyboard.ShiftKeyDown AndAlso boekingTabel Is Nothing Then
            _selectedPrices.Clear()
            GridView1.Invalidate()

            Return
        End If

        If My.Computer.Keyboard.CtrlKeyDown Then

            ' Ctrl toggles the clicked cell in or out of the selection within the already selected
            ' row; a Ctrl-click on another row changes nothing.
            If _selectedPrices.Count = 0 OrElse _selectedPrices(0).X = x Then
                Dim existingPrices = _selectedPrices.FirstOrDefault(Function(price) (price = New Point(x, y)))

                ' IndexOf of the matched point decides between removing it and adding the clicked
                ' cell.
                If _selectedPrices.IndexOf(existingPrices) >= 0 Then
                    _selectedPrices.Remove(existingPrices)
                Else
                    _selectedPrices.Add(New Point(x, y))
                End If

                Return
            End If

        ElseIf My.Computer.Keyboard.ShiftKeyDown Then
            ' Shift extends from the anchor column firstSelection to the clicked column y in the
            ' same row. Anchor 3 and a Shift-click on 6 first drops selected columns right of 6,
            ' then adds columns 3 to 6 that hold a Boekingstabel; a click left of the anchor only
            ' drops columns.
            If _selectedPrices.Count = 0 OrElse (_selectedPrices.Count > 0 AndAlso _selectedPrices(0).X = x) Then
                For i = _selectedPrices.Count - 1 To 0 Step -1
                    If _selectedPrices(i).Y > y Then
                        _selectedPrices.RemoveAt(i)
                    End If
                Next

                For i = firstSelection To y
                    Dim prijs = TryCast(view.GetRowCellValue(x, view.Columns(i)), Boekingstabel)

                    ' Points are stored with the column's AbsoluteIndex, the same Y that single
                    ' clicks use, and duplicates are not added.
                    If Not prijs Is Nothing AndAlso Not _selectedPrices.Contains(New Point(x, view.Columns(i).AbsoluteIndex)) Then
                        _selectedPrices.Add(New Point(x, view.Columns(i).AbsoluteIndex))
                    End If
                Next

                Return
            End If

        Else
            ' A plain click sets the Shift anchor. Clicking an already selected cell keeps the
            ' current selection; any other cell replaces it.
            firstSelection = y

            If Not _selectedPrices.Contains(New Point(x, y)) Then
                _selectedPrices.Clear()
                _selectedPrices.Add(New Point(x, y))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Single clicks on price cells drive the selection; double clicks on the description column
    ''' open the detail form for the row.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        Dim view = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim row As PrijzenTreeItem = DirectCast(view.GetRow(e.RowHandle), PrijzenTreeItem)

        ' Only clicks on a cell whose value is a Boekingstabel touch the selection. On such a cell
        ' outside a price row's value columns, the selection is cleared.
        If e.Clicks = 1 AndAlso TypeOf CallByName(row, e.Column.FieldName) Is Boekingstabel Then
            If row.ItemType = PrijsTreeItemType.Prijs AndAlso e.Column.FieldName.StartsWith(valueColumn) Then
                Dim itemValue = DirectCast(CallByName(row, e.Column.FieldName), Boekingstabel)
                SelectCell(itemValue, view, e.RowHandle, e.Column.AbsoluteIndex)
            Else
                _selectedPrices.Clear()
            End If

            ' Redraw so CustomDrawCell paints the new edit markers.
            GridView1.Invalidate()
        End If

        If e.Clicks = 2 Then
            If row.ItemType = PrijsTreeItemType.Prijs AndAlso e.Column.FieldName = "Omschrijving" Then
                ' An open price form with the same Id is brought forward and restored if minimized
                ' instead of opening a second one, and Return ends the handler there.
                For Each f In My.Application.OpenForms

                    Dim openForm = TryCast(f, frmPrijs)

                    If Not openForm Is Nothing AndAlso openForm.Id = row.Tag Then
                        openForm.BringToFront()
                        openForm.Activate()

                        If openForm.WindowState = FormWindowState.Minimized Then
                            openForm.WindowState = FormWindowState.Normal
                        End If

                        Return
                    End If

                Next

                ' Otherwise a new form loads the row's Tag as its Id and is shown modeless, owned
                ' by the parent form and centered on it.
                Dim toon = New frmPrijs
                toon.Read(row.Tag)
                toon.StartPosition = FormStartPosition.CenterParent
                toon.Show(ParentForm)
            End If

            ' Accommodation rows follow the same reuse-or-open pattern with frmAccommodatie.
            If row.ItemType = PrijsTreeItemType.AccommodatieItem AndAlso e.Column.FieldName = "Omschrijving" Then
                For Each f In My.Application.OpenForms

                    Dim openForm = TryCast(f, frmAccommodatie)

                    If Not openForm Is Nothing AndAlso openForm.Id = row.Tag Then
                        openForm.BringToFront()
                        openForm.Activate()

                        If openForm.WindowState = FormWindowState.Minimized Then
                            openForm.WindowState = FormWindowState.Normal
                        End If

                        Return
                    End If

                Next

                Dim toon = New frmAccommodatie(False)
                toon.Read(row.Tag)
                toon.StartPosition = FormStartPosition.CenterParent
                toon.Show(ParentForm)
            End If

            ' Rateplan rows do the same with frmRateplan, matching open forms on the rateplan id
            ' in Tag.
            If row.ItemType = PrijsTreeItemType.Rateplan AndAlso e.Column.FieldName = "Omschrijving" Then
                For Each f In My.Application.OpenForms

                    Dim openForm = TryCast(f, frmRateplan)

                    If Not openForm Is Nothing AndAlso openForm.Id = row.Tag Then
                        openForm.BringToFront()
                        openForm.Activate()

                        If openForm.WindowState = FormWindowState.Minimized Then
                            openForm.WindowState = FormWindowState.Normal
                        End If

                        Return
                    End If

                Next

                Dim toon = New frmRateplan
                toon.Read(row.Tag)
                toon.StartPosition = FormStartPosition.CenterParent
                toon.Show(ParentForm)
            End If
        End If

    End Sub


End Class
