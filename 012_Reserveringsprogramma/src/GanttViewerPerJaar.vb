' A year calendar control that draws one row per Maanden value and 31 day columns, lets the user
' drag across day cells to make date ranges, and paints the stored ranges as coloured bars.
' Painting also updates state: OnPaint sizes the cells, DrawMonthsAndGrid fills the
' date-to-rectangle cache and turns the mouse rectangles into selection dates, and
' DrawInsertedRanges uses that cache to place the ranges. The mouse handlers only store pixel
' rectangles and invalidate. MouseUp then reads the dates that the last paint resolved, checks for
' overlap, and either selects an existing range, rejects the drag, or adds a new range after
' BeforeDateRangeAdded. Events let the host cancel additions, tag ranges, recolour cells and
' ranges, and change captions.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports System.Drawing
Public Class GanttViewerPerJaar

    Public Event AfterDateRangeSelected As EventHandler(Of DateRangeEventArgs)
    Public Event BeforeDateRangeAdded As EventHandler(Of DateRangeEventArgs)
    ''' <summary>
    ''' Raised once per tagged range day while painting, with the range's Tag as sender instead of
    ''' the control; the caption a handler sets becomes the bar text.
    ''' </summary>
    Public Event BeforeDisplayText As EventHandler(Of DisplayTextEventArgs)
    Public Event DateRangeDoubleClick As EventHandler(Of DateRangeEventArgs)
    Public Event DateRangeDeleted As EventHandler(Of DateRangeEventArgs)
    ''' <summary>
    ''' Raised only for cells that are outside the current drag selection; a handler that leaves
    ''' CellColor at White gets the default white fill.
    ''' </summary>
    Public Event CustomDrawCell As EventHandler(Of CustomDrawCellArgs)
    Public Event CustomDrawRange As EventHandler(Of CustomDrawRangeArgs)

    ''' <summary>
    ''' Returns the args so the caller can read back the colour that handlers may have changed,
    ''' starting from the colour passed in.
    ''' </summary>
    Protected Overridable Function OnCustomDrawCell(ByVal currentDate As DateTime, ByVal color As Color) As CustomDrawCellArgs
        Dim args As CustomDrawCellArgs = New CustomDrawCellArgs(currentDate, color)
        RaiseEvent CustomDrawCell(Me, args)
        Return args
    End Function

    ''' <summary>
    ''' The colour passed in is the palette colour for the range's tag group; the returned Color is
    ''' used to fill every rectangle and triangle of that group.
    ''' </summary>
    Protected Overridable Function OnCustomDrawRange(ByVal range As DateRange, ByVal color As Color) As CustomDrawRangeArgs
        Dim args As CustomDrawRangeArgs = New CustomDrawRangeArgs(range, color)
        RaiseEvent CustomDrawRange(Me, args)
        Return args
    End Function

    ''' <summary>
    ''' The caller reads Cancel and Tag from the returned args, so a handler can veto the new range
    ''' or attach the Tag that decides its colour group.
    ''' </summary>
    Protected Friend Function OnBeforeDateRangeAdded(ByVal range As DateRange) As DateRangeEventArgs
        Dim e As DateRangeEventArgs = New DateRangeEventArgs(range)
        RaiseEvent BeforeDateRangeAdded(Me, e)
        Return e
    End Function


    Protected Friend Sub OnDateRangeDoubleClick(ByVal range As DateRange, ByVal index As Integer)
        Dim e As DateRangeEventArgs = New DateRangeEventArgs(range, index)
        RaiseEvent DateRangeDoubleClick(Me, e)
    End Sub

    ''' <summary>
    ''' The index is the range's position in varRanges before it was removed.
    ''' </summary>
    Protected Friend Sub OnDateRangeDeleted(ByVal range As DateRange, ByVal index As Integer)
        Dim e As DateRangeEventArgs = New DateRangeEventArgs(range, index)
        RaiseEvent DateRangeDeleted(Me, e)
    End Sub

    Protected Overridable Sub OnAfterDateRangeSelected(ByVal range As DateRange, ByVal index As Integer)
        Dim e As DateRangeEventArgs = New DateRangeEventArgs(range, index)
        RaiseEvent AfterDateRangeSelected(Me, e)
    End Sub

    ''' <summary>
    ''' Copies the back colour of the scheduler skin's all-day area from the default look and feel,
    ''' so the gaps between cells match the active skin.
    ''' </summary>
    Private Sub SkinChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim skin As Skin = SchedulerSkins.GetSkin(CType(UserLookAndFeel.Default, ISkinProvider))
        Dim element As SkinElement = skin(SchedulerSkins.SkinAllDayArea)
        Dim backColor As Color = element.Color.BackColor
        Me.BackColor = backColor
    End Sub

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        AddHandler UserLookAndFeel.Default.StyleChanged, New EventHandler(AddressOf Me.SkinChanged)
        ' Applied once right away so the first paint already uses the current skin colour.
        SkinChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Used for the header cell under the pointer, the month label in the pointer's row, and every
    ''' cell in the drag selection.
    ''' </summary>
    Private varMouseOverBrush As SolidBrush = New SolidBrush(Color.FromArgb(220, 232, 244))

    ''' <summary>
    ''' Cell rectangle of each date in the current Year at the current size. It is filled only
    ''' during a paint that starts with it empty, and it is cleared when Year is set or the control
    ''' is resized. DrawInsertedRanges skips days that are not in it.
    ''' </summary>
    Private varDateRects As Dictionary(Of DateTime, Rectangle) = New Dictionary(Of DateTime, Rectangle)
    ''' <summary>
    ''' One-pixel rectangles at the mouse-down point and the current pointer; DrawMonthsAndGrid
    ''' turns them into dates by testing which cell they intersect.
    ''' </summary>
    Private varSelectedStartRect As Rectangle? = Nothing
    Private varSelectedEndRect As Rectangle? = Nothing

    Private varSelectionStartDate As DateTime? = Nothing
    Private varSelectionEndDate As DateTime? = Nothing
    ''' <summary>
    ''' A date inside the range the user clicked; any range that contains it is drawn with the
    ''' selection brush and stored as SelectedRange.
    ''' </summary>
    Private varSelectedDate As DateTime? = Nothing
    ''' <summary>
    ''' Side of one square cell in pixels, recomputed at the start of each OnPaint.
    ''' </summary>
    Private varWidthRect As Integer
    Private varRanges As DateRangeCollection = New DateRangeCollection
    Private varSelectedRange As DateRange
    Private varYear As Integer = DateTime.Now.Year
    Private varOvergang As Overgang = Overgang.EindeVanDeDag
    Private varDrawText As Boolean
    Private varIsReadOnly As Boolean

    Public Property Year As Integer
        Get
            Return varYear
        End Get
        Set(ByVal value As Integer)
            varYear = value
            ' Clearing the cache makes the next paint rebuild the rectangles for the new year's
            ' dates; the setter itself does not repaint.
            varDateRects.Clear()
        End Set
    End Property

    Public Property Overgang As Overgang
        Get
            Return varOvergang
        End Get
        Set(ByVal value As Overgang)
            varOvergang = value
        End Set
    End Property

    Public Property DrawText As Boolean
        Get
            Return varDrawText
        End Get
        Set(ByVal value As Boolean)
            varDrawText = value
        End Set
    End Property

    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(ByVal value As Boolean)
            If varIsReadOnly <> value Then varIsReadOnly = value
        End Set
    End Property

    Public ReadOnly Property Ranges As DateRangeCollection
        Get
            Try
                Return varRanges
            Finally
                ' The repaint is queued while the getter returns, and the paint message is handled
                ' later, so changes the caller makes to the returned collection on the UI thread
                ' show in that paint.
                Invalidate()
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Assigned only while painting; it keeps the last range that contained varSelectedDate.
    ''' </summary>
    Public ReadOnly Property SelectedRange As DateRange
        Get
            Return varSelectedRange
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ' Every mouse move invalidates the control, so double buffering keeps the repaints from
        ' flickering.
        DoubleBuffered = True

        ContextMenuStrip = YearContextMenu
    End Sub

    ''' <summary>
    ''' Draws the 31 day-number header cells from x to the right. The column under the pointer is
    ''' highlighted by testing against a full-height strip one pixel wide. The -6 and -5 offsets
    ''' roughly centre the number: with a cell width of 20 and posX 60, the text starts at (64, 5).
    ''' </summary>
    Private Sub DrawDayNumbers(ByVal graphics As Graphics, ByVal x As Integer, ByVal y As Integer)
        Dim posX As Integer = x
        Dim mousePoint = Me.PointToClient(MousePosition)
        Dim mouseRect As Rectangle = New Rectangle(mousePoint.X, 0, 1, Me.Height)

        For i = 1 To 31
            Dim rect As Rectangle = New Rectangle(posX, y, varWidthRect, varWidthRect)

            If rect.IntersectsWith(mouseRect) Then
                graphics.FillRectangle(varMouseOverBrush, rect)
            Else
                graphics.FillRectangle(Brushes.LightGray, rect)
            End If
            graphics.DrawRectangle(Pens.LightGray, rect)

            graphics.DrawString(i.ToString, GantViewerHelper.Font, GantViewerHelper.TextBrush, CInt(posX + (varWidthRect / 2) - 6), CInt(y + (varWidthRect / 2) - 5))

            posX += varWidthRect
        Next
    End Sub


    ''' <summary>
    ''' Each row starts with a 60-pixel month label and then has 31 day slots. Day numbers that
    ''' DateHelper.DateExists rejects get no cell, but posX still advances, so the columns stay
    ''' aligned with the header. Cells are sorted into white, custom and hover lists and filled in
    ''' batches after the loop. Outlines come last so borders lie on top of the fills.
    ''' </summary>
    Private Sub DrawMonthsAndGrid(ByVal graphics As Graphics, ByVal x As Integer, ByVal y As Integer)


        Dim posX As Integer = x
        Dim posY As Integer = y

        Dim curDate As DateTime?
        Dim currentDatesToDraw As New List(Of Rectangle)
        Dim currentDatesToDrawWithWhiteBackground As New List(Of Rectangle)
        Dim currentDatesToDrawWithCustomBackground As New Dictionary(Of Rectangle, Color)
        Dim currentDatesToDrawWithMouseOverBrush As New List(Of Rectangle)
        ' The cache is built only when empty, so cell positions are assumed stable until Year or
        ' Resize clears them.
        Dim firsTimeBoxIsdrawn As Boolean = varDateRects.Count = 0

        ' A full-width strip one pixel high at the pointer's Y, so the month label of the row
        ' under the pointer is highlighted.
        Dim mouseRect As Rectangle = New Rectangle(0, Me.PointToClient(MousePosition).Y, Me.Width, 1)
        ' Stays True unless some cell is hit by the pointer rectangle. If no cell is hit, the end
        ' date is cleared after the loop.
        Dim isEndDateBeforeStartDate As Boolean = True

        For Each val As Maanden In [Enum].GetValues(GetType(Maanden))

            Dim maandRect As Rectangle = New Rectangle(posX, posY, 60, varWidthRect)
            If maandRect.IntersectsWith(mouseRect) Then
                graphics.FillRectangle(varMouseOverBrush, maandRect)
            Else
                graphics.FillRectangle(Brushes.LightGray, maandRect)
            End If

            graphics.DrawRectangle(Pens.LightGray, posX, posY, 60, varWidthRect)

            ' Labels are drawn at a fixed x of 3, whatever x is passed in.
            graphics.DrawString(MonthName(val), GantViewerHelper.Font, GantViewerHelper.TextBrush, 3.0F, CSng(posY + (varWidthRect / 2) - 7))
            posX += 60


            For d As Integer = 1 To 31
                If DateHelper.DateExists(d, val, Year) Then

                    curDate = New DateTime(Year, CInt(val), d)
                    Dim rect As New Rectangle(posX, posY, varWidthRect, varWidthRect)

                    If firsTimeBoxIsdrawn Then
                        varDateRects.Add(curDate.Value, rect)
                    End If

                    ' A Nothing rectangle is replaced by one at (-15,-15), which no cell
                    ' intersects. The end test comes first, so a click without a drag sets only
                    ' the end date. MouseUp then copies it to the start date, which gives a
                    ' one-day range.
                    If rect.IntersectsWith(If(varSelectedEndRect, New Rectangle(-15, -15, 1, 1))) Then
                        varSelectionEndDate = curDate.Value
                        currentDatesToDrawWithMouseOverBrush.Add(rect)
                        isEndDateBeforeStartDate = False

                    ElseIf rect.IntersectsWith(If(varSelectedStartRect, New Rectangle(-15, -15, 1, 1))) Then
                        varSelectionStartDate = curDate.Value
                        currentDatesToDrawWithMouseOverBrush.Add(rect)

                    ElseIf curDate > varSelectionStartDate AndAlso curDate < varSelectionEndDate Then
                        currentDatesToDrawWithMouseOverBrush.Add(rect)
                    ElseIf curDate > varSelectionEndDate AndAlso curDate < varSelectionStartDate Then
                        currentDatesToDrawWithMouseOverBrush.Add(rect)
                    Else
                        Dim cdArgs As CustomDrawCellArgs = OnCustomDrawCell(curDate.Value, Color.White)

                        If cdArgs.CellColor <> Color.White Then

                            currentDatesToDrawWithCustomBackground.Add(rect, cdArgs.CellColor)
                        Else
                            currentDatesToDrawWithWhiteBackground.Add(rect)
                        End If

                    End If

                    currentDatesToDraw.Add(rect)
                End If
                posX += varWidthRect

            Next

            posX = x
            posY += varWidthRect

        Next

        ' The pointer is over no date cell, so there is no end date; MouseUp then treats the
        ' release as a click outside the grid.
        If isEndDateBeforeStartDate Then
            varSelectionEndDate = Nothing
        End If

        graphics.Flush()

        If currentDatesToDrawWithWhiteBackground.Count > 0 Then
            Using sb = New SolidBrush(Color.White)
                graphics.FillRectangles(sb, currentDatesToDrawWithWhiteBackground.ToArray)
            End Using
        End If

        For Each kvp In currentDatesToDrawWithCustomBackground
            Using sb = New SolidBrush(kvp.Value)
                graphics.FillRectangle(sb, kvp.Key)
            End Using
        Next

        If currentDatesToDrawWithMouseOverBrush.Count > 0 Then
            graphics.FillRectangles(varMouseOverBrush, currentDatesToDrawWithMouseOverBrush.ToArray)
        End If

        graphics.DrawRectangles(GantViewerHelper.Pen, currentDatesToDraw.ToArray)
    End Sub

    ''' <summary>
    ''' Each range day that has a cached cell gets a bar rectangle shaped by its position. A single
    ''' day is inset on all sides. A start day or the 1st is inset on the left and reaches the next
    ''' cell. An end day or the month's last day shifts left one pixel. Middle days widen by two
    ''' pixels to overlap their neighbours. The rectangles are grouped by the hash of the range's
    ''' Tag, and ranges without a Tag get no fill. Each group is then filled with a palette colour
    ''' that handlers may change.
    ''' </summary>
    Private Sub DrawInsertedRanges(ByVal graphics As Graphics)
        Dim dict As New Dictionary(Of String, List(Of Rectangle))
        Dim arrowDict As New Dictionary(Of String, Point())
        Dim textDict As New Dictionary(Of String, Rectangle)
        Dim endDatesToDraw As New List(Of Rectangle)
        Dim arrowsToDraw As New List(Of Point())

        Dim baseRect As Rectangle
        Dim overgangsRect As Rectangle
        Dim addedFromOtherRange As Boolean


        For Each rng In varRanges

            For Each day In rng.GetAllDays


                ' Days outside the cached year have no cell and are skipped.
                If varDateRects.ContainsKey(day) Then
                    baseRect = varDateRects(day)
                    addedFromOtherRange = False
                    'This rect needs to be filled
                    If day = rng.StartDate AndAlso day = rng.EndDate Then
                        overgangsRect = New Rectangle(baseRect.X + 1, baseRect.Y + 1, baseRect.Width - 2, baseRect.Height - 2)

                        If rng.Contains(If(varSelectedDate, Date.MinValue)) Then
                            endDatesToDraw.Add(overgangsRect)
                        End If

                    ElseIf day = rng.StartDate OrElse day.Day = 1 Then
                        overgangsRect = New Rectangle(baseRect.X + 1, baseRect.Y + 1, baseRect.Width - 1, baseRect.Height - 2)

                        ' With Overgang Midden the start day becomes a lower-right triangle. Its
                        ' rectangle moves one cell right and is left out of the fill group, but it
                        ' still feeds the caption area. With the upper-left end triangle, two
                        ' ranges can share a boundary day half each.
                        If Overgang = Overgang.Midden AndAlso day = rng.StartDate Then

                            If Not (rng.Tag Is Nothing) Then
                                arrowDict.Add(rng.Tag.GetHashCode.ToString & "s", {New Point(overgangsRect.Left, overgangsRect.Bottom), New Point(overgangsRect.Right, overgangsRect.Bottom), New Point(overgangsRect.Right, overgangsRect.Top)})

                                If rng.Contains(If(varSelectedDate, Date.MinValue)) Then
                                    arrowsToDraw.Add({New Point(overgangsRect.Left, overgangsRect.Bottom), New Point(overgangsRect.Right, overgangsRect.Bottom), New Point(overgangsRect.Right, overgangsRect.Top)})

                                End If
                                overgangsRect.X += overgangsRect.Width
                                addedFromOtherRange = True
                            End If

                        ElseIf rng.Contains(If(varSelectedDate, Date.MinValue)) Then
                            endDatesToDraw.Add(overgangsRect)
                        End If

                    ElseIf day = rng.EndDate OrElse Date.DaysInMonth(day.Year, day.Month) = day.Day Then
                        overgangsRect = New Rectangle(baseRect.X - 1, baseRect.Y + 1, baseRect.Width, baseRect.Height - 2)

                        If Overgang = Overgang.Midden AndAlso day = rng.EndDate Then

                            If Not (rng.Tag Is Nothing) Then
                                arrowDict.Add(rng.Tag.GetHashCode.ToString & "e", {New Point(overgangsRect.Left, overgangsRect.Top), New Point(overgangsRect.Right, overgangsRect.Top), New Point(overgangsRect.Left, overgangsRect.Bottom)})
                                If rng.Contains(If(varSelectedDate, Date.MinValue)) Then
                                    arrowsToDraw.Add({New Point(overgangsRect.Left, overgangsRect.Top), New Point(overgangsRect.Right, overgangsRect.Top), New Point(overgangsRect.Left, overgangsRect.Bottom)})
                                End If
                                addedFromOtherRange = True
                            End If

                        ElseIf rng.Contains(If(varSelectedDate, Date.MinValue)) Then
                            endDatesToDraw.Add(overgangsRect)
                        End If
                    Else
                        overgangsRect = New Rectangle(baseRect.X - 1, baseRect.Y + 1, baseRect.Width + 2, baseRect.Height - 2)

                        If rng.Contains(If(varSelectedDate, Date.MinValue)) Then
                            endDatesToDraw.Add(overgangsRect)
                        End If
                    End If

                    If Not (rng.Tag Is Nothing) Then
                        ' Ranges whose Tag has the same hash string share one group and therefore
                        ' one colour.
                        If Not dict.ContainsKey(rng.Tag.GetHashCode.ToString) Then dict.Add(rng.Tag.GetHashCode.ToString, New List(Of Rectangle))
                        If addedFromOtherRange = False Then
                            dict.Item(rng.Tag.GetHashCode.ToString).Add(overgangsRect)
                        End If

                        Dim arg = New DisplayTextEventArgs(rng.Tag.ToString)
                        RaiseEvent BeforeDisplayText(rng.Tag, arg)
                        ' The key joins the two-digit month with the caption, so each month row
                        ' gets one text area per caption, the union of its day rectangles. A range
                        ' from 28 January to 3 February gives two keys, 01|caption and 02|caption.
                        Dim key As String = String.Format("{0:MM}|{1}", day, arg.Caption)

                        If DrawText Then
                            If Not textDict.ContainsKey(key) Then textDict.Add(key, overgangsRect)
                            textDict.Item(key) = Rectangle.Union(overgangsRect, textDict.Item(key))
                        End If
                    End If

                    ' When nothing is selected, Date.MinValue is tested instead, and no range is
                    ' expected to contain it.
                    If rng.Contains(If(varSelectedDate, Date.MinValue)) Then
                        varSelectedRange = rng
                    End If

                End If
            Next
        Next

        Dim indexBrush As Integer = 0
        Dim customBrush As SolidBrush
        ' Groups are visited in the order of their first appearance. The palette index moves on
        ' per group and wraps after 12. Only the first range found with a matching tag hash is
        ' offered to CustomDrawRange.
        For Each kvp In dict
            customBrush = New SolidBrush(GantViewerHelper.AvailableColors(indexBrush))
            For Each rng In varRanges
                If rng.Tag IsNot Nothing AndAlso kvp.Key = rng.Tag.GetHashCode.ToString Then
                    customBrush = New SolidBrush(OnCustomDrawRange(rng, customBrush.Color).Color)
                    Exit For
                End If
            Next
            If (kvp.Value.Count > 0) Then
                graphics.FillRectangles(customBrush, kvp.Value.ToArray)
            End If
            If arrowDict.ContainsKey(kvp.Key & "s") Then graphics.FillPolygon(customBrush, arrowDict.Item(kvp.Key & "s"))
            If arrowDict.ContainsKey(kvp.Key & "e") Then graphics.FillPolygon(customBrush, arrowDict.Item(kvp.Key & "e"))

            indexBrush += 1
            If indexBrush = 12 Then indexBrush = 0

        Next
        If Not customBrush Is Nothing Then
            customBrush.Dispose()
        End If

        ' The selection overlay is drawn after all group fills so the selected range shows on top
        ' of its normal colour.
        If endDatesToDraw.Count > 0 Then
            graphics.FillRectangles(GantViewerHelper.SelectBrush, endDatesToDraw.ToArray)

            For Each ar In arrowsToDraw
                graphics.FillPolygon(GantViewerHelper.SelectBrush, ar)
            Next

        End If

        If DrawText Then
            Using sf As StringFormat = New StringFormat
                sf.FormatFlags = StringFormatFlags.NoWrap
                sf.Trimming = StringTrimming.EllipsisCharacter
                sf.Alignment = StringAlignment.Near
                sf.LineAlignment = StringAlignment.Center

                For Each kvp In textDict
                    ' Removes the month prefix up to the bar, leaving only the caption.
                    graphics.DrawString(kvp.Key.Substring(kvp.Key.IndexOf("|") + 1), GantViewerHelper.Font, Brushes.Black, kvp.Value, sf)
                Next
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The cell size spreads Width minus 35 over 31 columns, with a minimum of 14, minus 1. If the
    ''' result is above 14, it is also capped by Height minus 30 spread over 12 rows. For a 655 by
    ''' 400 control: 620/31 = 20, minus 1 = 19; 370/12 ≈ 30.8, minus 1 rounds to 30; the minimum of
    ''' the two is 19.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        e.Graphics.CompositingQuality = CompositingQuality.HighQuality
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.PixelOffsetMode = PixelOffsetMode.Default

        varWidthRect = CInt(Math.Max(14, (Width - 35) / 31) - 1)

        If varWidthRect > 14 Then

            varWidthRect = Math.Min(varWidthRect, CInt(Math.Max(14, (Height - 30) / 12) - 1))
        End If

        PaintYearviewer(e)

    End Sub

    Private Sub PaintYearviewer(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        DoubleBuffered = True

        DrawDayNumbers(g, 60, 0)

        ' The grid must be painted before the ranges because it fills varDateRects and resolves
        ' the selection dates that DrawInsertedRanges and MouseUp use.
        DrawMonthsAndGrid(g, 0, varWidthRect + 0)

        DrawInsertedRanges(g)

        If varSelectionEndDate IsNot Nothing Then
            ' Shows the full weekday name of the date under the pointer in the top-left corner,
            ' above the month labels.
            e.Graphics.DrawString(varSelectionEndDate.Value.ToString("dddd"), GantViewerHelper.Font, GantViewerHelper.TextBrush, 3, CInt((varWidthRect / 2) - 5))
        End If

    End Sub

    ''' <summary>
    ''' Removes the first range that contains varSelectedDate and raises DateRangeDeleted with its
    ''' former index. It returns at once after removing, so the loop never goes on over the changed
    ''' collection.
    ''' </summary>
    Private Sub DeleteSelectedRange()
        If varSelectedDate Is Nothing Then Return
        Dim i As Integer = 0
        For Each rng In varRanges
            If rng.Contains(varSelectedDate.Value) Then
                varRanges.Remove(rng)
                OnDateRangeDeleted(rng, i)
                Invalidate()
                Return
            End If
            i += 1
        Next
    End Sub

    Private Sub YearViewer_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteSelectedRange()
    End Sub

    ''' <summary>
    ''' Lets MouseUp act only when the press began on this control.
    ''' </summary>
    Private varMouseDownThisControl As Boolean

    Private Sub YearViewer_MouseDown(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles Me.MouseDown

        If Not (IsReadOnly) Then
            ' Only the pixel point is stored here; the next paint turns it into
            ' varSelectionStartDate.
            varSelectedStartRect = New Rectangle(e.Location.X, e.Location.Y, 1, 1)
            Invalidate()
            varMouseDownThisControl = True
        End If
    End Sub

    Private Sub YearViewer_MouseUp(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If varMouseDownThisControl = False Then Exit Sub
        varMouseDownThisControl = False

        If IsReadOnly Then Exit Sub

        If (e.Button <> Windows.Forms.MouseButtons.Left AndAlso e.Button <> Windows.Forms.MouseButtons.Right) Then Exit Sub

        ' The release was not over a date cell, so the range highlight is cleared.
        If varSelectionEndDate Is Nothing Then
            varSelectedDate = Nothing
            Invalidate()

            Exit Sub
        End If

        If varSelectionStartDate Is Nothing Then

            varSelectionStartDate = varSelectionEndDate
        End If

        Dim selectedRange = New DateRange(varSelectionStartDate.Value, varSelectionEndDate.Value)

        ' The first range that overlaps the drag decides the outcome, and no new range is added.
        ' If it contains the start date, it is a click on that range. A left click on the range
        ' that is already selected unselects it. Any other click selects it and raises
        ' AfterDateRangeSelected. If the drag only runs into a range, it is rejected with a
        ' message.
        For Each rng In varRanges
            If rng.IntersectsWith(selectedRange) Then
                If rng.Contains(varSelectionStartDate.Value) Then
                    If Overgang = Overgang.Midden Then
                        ' With Overgang Midden, a new range may begin on the last day of an
                        ' existing range, which is drawn as a half cell.
                        If varSelectionStartDate = rng.EndDate Then

                            Continue For
                        End If
                    End If

                    If rng.Contains(If(varSelectedDate, Date.MinValue)) AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                        varSelectedDate = Nothing
                    Else
                        If Me.ContextMenuStrip Is Nothing OrElse Me.ContextMenuStrip.GetItemAt(e.Location) Is Nothing Then
                            'Bug in onderliggend control, er wordt een mouseup gegeven bij iedere klik op de contextmenu, hierdoor wordt de selectie foutief uitgevoerd bij het verwijderen van een selectie.
                            varSelectedDate = varSelectionStartDate
                            OnAfterDateRangeSelected(rng, varRanges.IndexOf(rng))
                        End If
                    End If
                Else
                    If Overgang = Overgang.Midden Then
                        ' With Overgang Midden, a new range may end on the first day of an
                        ' existing range.
                        If varSelectionEndDate = rng.StartDate Then

                            Continue For
                        End If
                    End If


                    XtraMessageBox.Show(Me, "Selecties mogen niet overlappen, selecteer een andere datum of verwijder eerst de oude selectie")

                End If

                ClearSelections()

                Exit Sub
            End If
        Next

        ' Only the left button creates a range; a right-button release that overlaps nothing just
        ' clears the drag.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim newRange = selectedRange

            Dim args = OnBeforeDateRangeAdded(newRange)

            If Not (args.Cancel) Then
                ' A range with no Tag is kept but gets no fill in DrawInsertedRanges.
                newRange.Tag = args.Tag
                varRanges.Add(newRange)
            End If
        End If

        ClearSelections()
    End Sub

    ''' <summary>
    ''' Resets only the drag state; varSelectedDate stays, and it decides whether the delete menu
    ''' item is enabled.
    ''' </summary>
    Private Sub ClearSelections()
        varSelectedStartRect = Nothing
        varSelectionStartDate = Nothing
        varSelectionEndDate = Nothing
        varSelectedEndRect = Nothing
        mnuDelete.Enabled = varSelectedDate IsNot Nothing

        Invalidate()
    End Sub

    ''' <summary>
    ''' Handles both MouseMove and MouseHover and reads the cursor position directly, because
    ''' MouseHover gives plain EventArgs. The end rectangle follows the pointer even with no button
    ''' down, so the hovered cell is highlighted and its weekday shown.
    ''' </summary>
    Private Sub YearViewer_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseMove, Me.MouseHover

        If Not (IsReadOnly) Then

            Dim mousePoint = Me.PointToClient(MousePosition)

            varSelectedEndRect = New Rectangle(mousePoint.X, mousePoint.Y, 1, 1)
            Invalidate()
        End If
    End Sub


    ''' <summary>
    ''' Builds the range from the last dates a paint resolved, as MouseUp does, and raises
    ''' DateRangeDoubleClick for the first stored range it overlaps, with that range's index.
    ''' </summary>
    Private Sub YearViewer_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDoubleClick

        If Not (IsReadOnly) Then

            If (varSelectionEndDate Is Nothing) Then Exit Sub

            If varSelectionStartDate Is Nothing Then

                varSelectionStartDate = varSelectionEndDate
            End If

            Dim selectedRange = New DateRange(varSelectionStartDate.Value, varSelectionEndDate.Value)


            Dim i As Integer = 0
            For Each rng In varRanges
                If rng.IntersectsWith(selectedRange) Then

                    OnDateRangeDoubleClick(rng, i)

                    Exit Sub
                End If
                i += 1
            Next
        End If
    End Sub

    Private Sub YearViewer_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Cell positions depend on the control's size, so the cache is rebuilt on the next paint.
        varDateRects.Clear()
    End Sub

    Private Sub YearViewer_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LostFocus
        ' Ends any drag that is in progress when focus leaves.
        ClearSelections()
        Invalidate()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteSelectedRange()
        ClearSelections()
        ' Also clears the selected date, so no range stays highlighted after deletion.
        varSelectedDate = Nothing
        Invalidate()
    End Sub
End Class
