' Keeps a grid of per-weekday editors in step with a row of weekday checkboxes and a column of
' category checkboxes, and writes chosen values onto Boekingstabel rows. The editors hold prices,
' price increases, single-stay values, minimum and maximum stay, and arrival, departure and
' closure flags. Two event handlers form a two-way sync: toggling a checkbox blanks the editors it
' no longer covers, and editing a value works out again which checkboxes are ticked. Both handlers
' share the _inEditValueChanging flag, so the assignments one makes do not re-enter the other.
' UpdateItem applies one set of values and corrections to a single row, and ChangedPrices exposes
' a list of rows.
Imports Garrofen.Data.Models

Partial Public Class frmPrijzenAanpassen
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs when the user toggles any weekday checkbox (Ma through Zo) or any of the listed
    ''' category checkboxes. It first keeps two pairs of category boxes mutually exclusive. It then
    ''' walks every per-day editor and blanks it unless both its weekday box and its category box
    ''' are ticked. No values are filled in here. Example: unticking chkWo sets txtPrijsWo,
    ''' txtMinstayWo, chkSluitWo and the other Wo editors to Nothing, while values on Ma and Di
    ''' stay.
    ''' </summary>
    Private Sub ChkMa_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrijsVerhogen.CheckedChanged, chkSingleStay.CheckedChanged, chkSinglestayVerhogen.CheckedChanged, chkSluiten.CheckedChanged, chkMa.CheckedChanged, chkWo.CheckedChanged, chkDo.CheckedChanged, chkDi.CheckedChanged, chkZa.CheckedChanged, ChkZo.CheckedChanged, chkVr.CheckedChanged, chkIsAankomst.CheckedChanged, ChkPrijs.CheckedChanged, chkMaxstay.CheckedChanged, chkMinstay.CheckedChanged
        ' The flag is shared with TxtPrijsMa_EditValueChanged. Unticking a box or blanking an
        ' editor below raises CheckedChanged or EditValueChanged again. With the flag set, those
        ' nested calls return at once instead of working out the checkboxes again mid-update and
        ' undoing the clearing.
        If _inEditValueChanging Then Return
        _inEditValueChanging = True

        ' ChkPrijs and chkPrijsVerhogen exclude each other: ticking either one unticks the other.
        ' The nested CheckedChanged raised by that untick returns immediately because of the
        ' guard. The clearing below therefore runs once, against the final state of both boxes.
        If sender Is ChkPrijs Then
            If ChkPrijs.Checked Then
                chkPrijsVerhogen.Checked = False
            End If
        End If
        If sender Is chkPrijsVerhogen Then
            If chkPrijsVerhogen.Checked Then
                ChkPrijs.Checked = False
            End If
        End If
        ' The same exclusion applies to chkSingleStay and chkSinglestayVerhogen: ticking one
        ' unticks the other before any editors are cleared.
        If sender Is chkSingleStay Then
            If chkSingleStay.Checked Then
                chkSinglestayVerhogen.Checked = False
            End If
        End If
        If sender Is chkSinglestayVerhogen Then
            If chkSinglestayVerhogen.Checked Then
                chkSingleStay.Checked = False
            End If
        End If

        ' Each assignment keeps the editor's own value when both gates are ticked and otherwise
        ' sets Nothing. Nothing is exactly what TxtPrijsMa_EditValueChanged reads as an empty
        ' cell, so a blanked editor no longer ticks its day or category.
        Try
            txtPrijsMa.EditValue = If(chkMa.Checked AndAlso ChkPrijs.Checked, txtPrijsMa.EditValue, Nothing)
            txtPrijsDi.EditValue = If(chkDi.Checked AndAlso ChkPrijs.Checked, txtPrijsDi.EditValue, Nothing)
            txtPrijsWo.EditValue = If(chkWo.Checked AndAlso ChkPrijs.Checked, txtPrijsWo.EditValue, Nothing)
            txtPrijsDo.EditValue = If(chkDo.Checked AndAlso ChkPrijs.Checked, txtPrijsDo.EditValue, Nothing)
            txtPrijsVr.EditValue = If(chkVr.Checked AndAlso ChkPrijs.Checked, txtPrijsVr.EditValue, Nothing)
            txtPrijsZa.EditValue = If(chkZa.Checked AndAlso ChkPrijs.Checked, txtPrijsZa.EditValue, Nothing)
            txtPrijsZo.EditValue = If(ChkZo.Checked AndAlso ChkPrijs.Checked, txtPrijsZo.EditValue, Nothing)

            ' Single-stay editors need both their weekday box and chkSingleStay to keep a value.
            txtSingleStayMa.EditValue = If(chkMa.Checked AndAlso chkSingleStay.Checked, txtSingleStayMa.EditValue, Nothing)
            txtSingleStayDi.EditValue = If(chkDi.Checked AndAlso chkSingleStay.Checked, txtSingleStayDi.EditValue, Nothing)
            txtSingleStayWo.EditValue = If(chkWo.Checked AndAlso chkSingleStay.Checked, txtSingleStayWo.EditValue, Nothing)
            txtSingleStayDo.EditValue = If(chkDo.Checked AndAlso chkSingleStay.Checked, txtSingleStayDo.EditValue, Nothing)
            txtSingleStayVr.EditValue = If(chkVr.Checked AndAlso chkSingleStay.Checked, txtSingleStayVr.EditValue, Nothing)
            txtSingleStayZa.EditValue = If(chkZa.Checked AndAlso chkSingleStay.Checked, txtSingleStayZa.EditValue, Nothing)
            txtSingleStayZo.EditValue = If(ChkZo.Checked AndAlso chkSingleStay.Checked, txtSingleStayZo.EditValue, Nothing)

            txtPrijsVerhogenMa.EditValue = If(chkMa.Checked AndAlso ChkPrijs.Checked, txtPrijsVerhogenMa.EditValue, Nothing)
            txtPrijsVerhogenDi.EditValue = If(chkDi.Checked AndAlso ChkPrijs.Checked, txtPrijsVerhogenDi.EditValue, Nothing)
            txtPrijsVerhogenWo.EditValue = If(chkWo.Checked AndAlso ChkPrijs.Checked, txtPrijsVerhogenWo.EditValue, Nothing)
            txtPrijsVerhogenDo.EditValue = If(chkDo.Checked AndAlso ChkPrijs.Checked, txtPrijsVerhogenDo.EditValue, Nothing)
            txtPrijsVerhogenVr.EditValue = If(chkVr.Checked AndAlso ChkPrijs.Checked, txtPrijsVerhogenVr.EditValue, Nothing)
            txtPrijsVerhogenZa.EditValue = If(chkZa.Checked AndAlso ChkPrijs.Checked, txtPrijsVerhogenZa.EditValue, Nothing)
            txtPrijsVerhogenZo.EditValue = If(ChkZo.Checked AndAlso ChkPrijs.Checked, txtPrijsVerhogenZo.EditValue, Nothing)

            ' Minimum-stay editors follow chkMinstay, and the maximum-stay editors below follow
            ' chkMaxstay, each combined with the weekday box.
            txtMinstayMa.EditValue = If(chkMa.Checked AndAlso chkMinstay.Checked, txtMinstayMa.EditValue, Nothing)
            txtMinstayDi.EditValue = If(chkDi.Checked AndAlso chkMinstay.Checked, txtMinstayDi.EditValue, Nothing)
            txtMinstayWo.EditValue = If(chkWo.Checked AndAlso chkMinstay.Checked, txtMinstayWo.EditValue, Nothing)
            txtMinstayDo.EditValue = If(chkDo.Checked AndAlso chkMinstay.Checked, txtMinstayDo.EditValue, Nothing)
            txtMinstayVr.EditValue = If(chkVr.Checked AndAlso chkMinstay.Checked, txtMinstayVr.EditValue, Nothing)
            txtMinstayZa.EditValue = If(chkZa.Checked AndAlso chkMinstay.Checked, txtMinstayZa.EditValue, Nothing)
            txtMinstayZo.EditValue = If(ChkZo.Checked AndAlso chkMinstay.Checked, txtMinstayZo.EditValue, Nothing)

            txtMaxstayMa.EditValue = If(chkMa.Checked AndAlso chkMaxstay.Checked, txtMaxstayMa.EditValue, Nothing)
            txtMaxstayDi.EditValue = If(chkDi.Checked AndAlso chkMaxstay.Checked, txtMaxstayDi.EditValue, Nothing)
            txtMaxstayWo.EditValue = If(chkWo.Checked AndAlso chkMaxstay.Checked, txtMaxstayWo.EditValue, Nothing)
            txtMaxstayDo.EditValue = If(chkDo.Checked AndAlso chkMaxstay.Checked, txtMaxstayDo.EditValue, Nothing)
            txtMaxstayVr.EditValue = If(chkVr.Checked AndAlso chkMaxstay.Checked, txtMaxstayVr.EditValue, Nothing)
            txtMaxstayZa.EditValue = If(chkZa.Checked AndAlso chkMaxstay.Checked, txtMaxstayZa.EditValue, Nothing)
            txtMaxstayZo.EditValue = If(ChkZo.Checked AndAlso chkMaxstay.Checked, txtMaxstayZo.EditValue, Nothing)

            ' For the per-day flags, the EditValue is set to Nothing, not False.
            ' TxtPrijsMa_EditValueChanged tests only for Nothing, so a flag holding False still
            ' counts as filled in and keeps its day and category ticked.
            chkAankomstMa.EditValue = If(chkMa.Checked AndAlso chkIsAankomst.Checked, chkAankomstMa.EditValue, Nothing)
            chkAankomstDi.EditValue = If(chkDi.Checked AndAlso chkIsAankomst.Checked, chkAankomstDi.EditValue, Nothing)
            chkAankomstWo.EditValue = If(chkWo.Checked AndAlso chkIsAankomst.Checked, chkAankomstWo.EditValue, Nothing)
            chkAankomstDo.EditValue = If(chkDo.Checked AndAlso chkIsAankomst.Checked, chkAankomstDo.EditValue, Nothing)
            chkAankomstVr.EditValue = If(chkVr.Checked AndAlso chkIsAankomst.Checked, chkAankomstVr.EditValue, Nothing)
            chkAankomstZa.EditValue = If(chkZa.Checked AndAlso chkIsAankomst.Checked, chkAankomstZa.EditValue, Nothing)
            chkAankomstZo.EditValue = If(ChkZo.Checked AndAlso chkIsAankomst.Checked, chkAankomstZo.EditValue, Nothing)

            chkVertrekMa.EditValue = If(chkMa.Checked AndAlso chkVertrekdag.Checked, chkVertrekMa.EditValue, Nothing)
            chkVertrekDi.EditValue = If(chkDi.Checked AndAlso chkVertrekdag.Checked, chkVertrekDi.EditValue, Nothing)
            chkVertrekWo.EditValue = If(chkWo.Checked AndAlso chkVertrekdag.Checked, chkVertrekWo.EditValue, Nothing)
            chkVertrekDo.EditValue = If(chkDo.Checked AndAlso chkVertrekdag.Checked, chkVertrekDo.EditValue, Nothing)
            chkVertrekVr.EditValue = If(chkVr.Checked AndAlso chkVertrekdag.Checked, chkVertrekVr.EditValue, Nothing)
            chkVertrekZa.EditValue = If(chkZa.Checked AndAlso chkVertrekdag.Checked, chkVertrekZa.EditValue, Nothing)
            chkVertrekZo.EditValue = If(ChkZo.Checked AndAlso chkVertrekdag.Checked, chkVertrekZo.EditValue, Nothing)

            ' Closure flags follow chkSluiten together with the weekday box, in the same way as
            ' the rows above.
            chkSluitMa.EditValue = If(chkMa.Checked AndAlso chkSluiten.Checked, chkSluitMa.EditValue, Nothing)
            chkSluitDi.EditValue = If(chkDi.Checked AndAlso chkSluiten.Checked, chkSluitDi.EditValue, Nothing)
            chkSluitWo.EditValue = If(chkWo.Checked AndAlso chkSluiten.Checked, chkSluitWo.EditValue, Nothing)
            chkSluitDo.EditValue = If(chkDo.Checked AndAlso chkSluiten.Checked, chkSluitDo.EditValue, Nothing)
            chkSluitVr.EditValue = If(chkVr.Checked AndAlso chkSluiten.Checked, chkSluitVr.EditValue, Nothing)
            chkSluitZa.EditValue = If(chkZa.Checked AndAlso chkSluiten.Checked, chkSluitZa.EditValue, Nothing)
            chkSluitZo.EditValue = If(ChkZo.Checked AndAlso chkSluiten.Checked, chkSluitZo.EditValue, Nothing)

        Finally
            ' Reset in Finally so that an exception while assigning editors cannot leave the flag
            ' stuck at True. A stuck flag would make both handlers ignore every later change on
            ' the form.
            _inEditValueChanging = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs when any per-day editor changes and ticks each checkbox again from the editors. A
    ''' weekday box is ticked when at least one of the nine editors in that column holds a value. A
    ''' category box is ticked when at least one of its seven days does. Example: typing 95 into
    ''' txtPrijsVr on an otherwise empty form ticks chkVr and ChkPrijs; clearing it again unticks
    ''' both.
    ''' </summary>
    Private Sub TxtPrijsMa_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsZo.EditValueChanged, txtPrijsMa.EditValueChanged, txtPrijsZa.EditValueChanged, txtPrijsDi.EditValueChanged, txtPrijsVr.EditValueChanged, txtPrijsWo.EditValueChanged, txtPrijsDo.EditValueChanged, chkSluitZo.EditValueChanged, chkSluitZa.EditValueChanged, chkSluitVr.EditValueChanged, chkSluitDo.EditValueChanged, chkSluitWo.EditValueChanged, chkSluitDi.EditValueChanged, chkSluitMa.EditValueChanged, chkAankomstZo.EditValueChanged, chkAankomstZa.EditValueChanged, chkAankomstVr.EditValueChanged, chkAankomstDo.EditValueChanged, chkAankomstWo.EditValueChanged, chkAankomstDi.EditValueChanged, chkAankomstMa.EditValueChanged, txtMaxstayZo.EditValueChanged, txtMaxstayZa.EditValueChanged, txtMaxstayVr.EditValueChanged, txtMaxstayDo.EditValueChanged, txtMaxstayWo.EditValueChanged, txtMaxstayDi.EditValueChanged, txtMaxstayMa.EditValueChanged, txtMinstayZo.EditValueChanged, txtMinstayZa.EditValueChanged, txtMinstayVr.EditValueChanged, txtMinstayDo.EditValueChanged, txtMinstayWo.EditValueChanged, txtMinstayDi.EditValueChanged, txtMinstayMa.EditValueChanged, chkVertrekZo.EditValueChanged, chkVertrekZa.EditValueChanged, chkVertrekVr.EditValueChanged, chkVertrekDo.EditValueChanged, chkVertrekWo.EditValueChanged, chkVertrekDi.EditValueChanged, chkVertrekMa.EditValueChanged, txtPrijsVerhogenZo.EditValueChanged, txtPrijsVerhogenMa.EditValueChanged, txtPrijsVerhogenZa.EditValueChanged, txtPrijsVerhogenDi.EditValueChanged, txtPrijsVerhogenVr.EditValueChanged, txtPrijsVerhogenWo.EditValueChanged, txtPrijsVerhogenDo.EditValueChanged, txtSingleStayZo.EditValueChanged, txtSingleStayMa.EditValueChanged, txtSingleStayZa.EditValueChanged, txtSingleStayDi.EditValueChanged, txtSingleStayVr.EditValueChanged, txtSingleStayWo.EditValueChanged, txtSingleStayDo.EditValueChanged, txtSingleVerhogenZo.EditValueChanged, txtSingleVerhogenMa.EditValueChanged, txtSingleVerhogenZa.EditValueChanged, txtSingleVerhogenDi.EditValueChanged, txtSingleVerhogenVr.EditValueChanged, txtSingleVerhogenWo.EditValueChanged, txtSingleVerhogenDo.EditValueChanged
        ' Same guard as in ChkMa_CheckedChanged. It makes this handler skip the EditValueChanged
        ' events raised while that handler blanks editors.
        If _inEditValueChanging Then Return
        _inEditValueChanging = True

        ' Setting Checked below raises CheckedChanged, but the guard makes it return at once. No
        ' editors are cleared as a side effect of ticking or unticking boxes here.
        Try
            ' Each weekday box is an OR over every editor in its column, so one non-empty cell
            ' anywhere in that day is enough to keep it ticked.
            chkMa.Checked = txtPrijsMa.EditValue IsNot Nothing OrElse txtMinstayMa.EditValue IsNot Nothing OrElse txtMaxstayMa.EditValue IsNot Nothing OrElse chkAankomstMa.EditValue IsNot Nothing OrElse chkVertrekMa.EditValue IsNot Nothing OrElse chkSluitMa.EditValue IsNot Nothing OrElse txtPrijsVerhogenMa.EditValue IsNot Nothing OrElse txtSingleStayMa.EditValue IsNot Nothing OrElse txtSingleVerhogenMa.EditValue IsNot Nothing
            chkDi.Checked = txtPrijsDi.EditValue IsNot Nothing OrElse txtMinstayDi.EditValue IsNot Nothing OrElse txtMaxstayDi.EditValue IsNot Nothing OrElse chkAankomstDi.EditValue IsNot Nothing OrElse chkVertrekDi.EditValue IsNot Nothing OrElse chkSluitDi.EditValue IsNot Nothing OrElse txtPrijsVerhogenDi.EditValue IsNot Nothing OrElse txtSingleStayDi.EditValue IsNot Nothing OrElse txtSingleVerhogenDi.EditValue IsNot Nothing
            chkWo.Checked = txtPrijsWo.EditValue IsNot Nothing OrElse txtMinstayWo.EditValue IsNot Nothing OrElse txtMaxstayWo.EditValue IsNot Nothing OrElse chkAankomstWo.EditValue IsNot Nothing OrElse chkVertrekWo.EditValue IsNot Nothing OrElse chkSluitWo.EditValue IsNot Nothing OrElse txtPrijsVerhogenWo.EditValue IsNot Nothing OrElse txtSingleStayWo.EditValue IsNot Nothing OrElse txtSingleVerhogenWo.EditValue IsNot Nothing
            chkDo.Checked = txtPrijsDo.EditValue IsNot Nothing OrElse txtMinstayDo.EditValue IsNot Nothing OrElse txtMaxstayDo.EditValue IsNot Nothing OrElse chkAankomstDo.EditValue IsNot Nothing OrElse chkVertrekDo.EditValue IsNot Nothing OrElse chkSluitDo.EditValue IsNot Nothing OrElse txtPrijsVerhogenDo.EditValue IsNot Nothing OrElse txtSingleStayDo.EditValue IsNot Nothing OrElse txtSingleVerhogenDo.EditValue IsNot Nothing
            chkVr.Checked = txtPrijsVr.EditValue IsNot Nothing OrElse txtMinstayVr.EditValue IsNot Nothing OrElse txtMaxstayVr.EditValue IsNot Nothing OrElse chkAankomstVr.EditValue IsNot Nothing OrElse chkVertrekVr.EditValue IsNot Nothing OrElse chkSluitVr.EditValue IsNot Nothing OrElse txtPrijsVerhogenVr.EditValue IsNot Nothing OrElse txtSingleStayVr.EditValue IsNot Nothing OrElse txtSingleVerhogenVr.EditValue IsNot Nothing
            chkZa.Checked = txtPrijsZa.EditValue IsNot Nothing OrElse txtMinstayZa.EditValue IsNot Nothing OrElse txtMaxstayZa.EditValue IsNot Nothing OrElse chkAankomstZa.EditValue IsNot Nothing OrElse chkVertrekZa.EditValue IsNot Nothing OrElse chkSluitZa.EditValue IsNot Nothing OrElse txtPrijsVerhogenZa.EditValue IsNot Nothing OrElse txtSingleStayZa.EditValue IsNot Nothing OrElse txtSingleVerhogenZa.EditValue IsNot Nothing
            ChkZo.Checked = txtPrijsZo.EditValue IsNot Nothing OrElse txtMinstayZo.EditValue IsNot Nothing OrElse txtMaxstayZo.EditValue IsNot Nothing OrElse chkAankomstZo.EditValue IsNot Nothing OrElse chkVertrekZo.EditValue IsNot Nothing OrElse chkSluitZo.EditValue IsNot Nothing OrElse txtPrijsVerhogenZo.EditValue IsNot Nothing OrElse txtSingleStayZo.EditValue IsNot Nothing OrElse txtSingleVerhogenZo.EditValue IsNot Nothing
            ' Category boxes are an OR across the seven days of their row, so a category stays
            ' ticked as long as any single day in it has a value.
            ChkPrijs.Checked = txtPrijsMa.EditValue IsNot Nothing OrElse txtPrijsDi.EditValue IsNot Nothing OrElse txtPrijsWo.EditValue IsNot Nothing OrElse txtPrijsDo.EditValue IsNot Nothing OrElse txtPrijsVr.EditValue IsNot Nothing OrElse txtPrijsZa.EditValue IsNot Nothing OrElse txtPrijsZo.EditValue IsNot Nothing
            chkSingleStay.Checked = txtSingleStayMa.EditValue IsNot Nothing OrElse txtSingleStayDi.EditValue IsNot Nothing OrElse txtSingleStayWo.EditValue IsNot Nothing OrElse txtSingleStayDo.EditValue IsNot Nothing OrElse txtSingleStayVr.EditValue IsNot Nothing OrElse txtSingleStayZa.EditValue IsNot Nothing OrElse txtSingleStayZo.EditValue IsNot Nothing
            chkPrijsVerhogen.Checked = txtPrijsVerhogenMa.EditValue IsNot Nothing OrElse txtPrijsVerhogenDi.EditValue IsNot Nothing OrElse txtPrijsVerhogenWo.EditValue IsNot Nothing OrElse txtPrijsVerhogenDo.EditValue IsNot Nothing OrElse txtPrijsVerhogenVr.EditValue IsNot Nothing OrElse txtPrijsVerhogenZa.EditValue IsNot Nothing OrElse txtPrijsVerhogenZo.EditValue IsNot Nothing
            chkSinglestayVerhogen.Checked = txtSingleVerhogenMa.EditValue IsNot Nothing OrElse txtSingleVerhogenDi.EditValue IsNot Nothing OrElse txtSingleVerhogenWo.EditValue IsNot Nothing OrElse txtSingleVerhogenDo.EditValue IsNot Nothing OrElse txtSingleVerhogenVr.EditValue IsNot Nothing OrElse txtSingleVerhogenZa.EditValue IsNot Nothing OrElse txtSingleVerhogenZo.EditValue IsNot Nothing
            chkMinstay.Checked = txtMinstayMa.EditValue IsNot Nothing OrElse txtMinstayDi.EditValue IsNot Nothing OrElse txtMinstayWo.EditValue IsNot Nothing OrElse txtMinstayDo.EditValue IsNot Nothing OrElse txtMinstayVr.EditValue IsNot Nothing OrElse txtMinstayZa.EditValue IsNot Nothing OrElse txtMinstayZo.EditValue IsNot Nothing
            chkMaxstay.Checked = txtMaxstayMa.EditValue IsNot Nothing OrElse txtMaxstayDi.EditValue IsNot Nothing OrElse txtMaxstayWo.EditValue IsNot Nothing OrElse txtMaxstayDo.EditValue IsNot Nothing OrElse txtMaxstayVr.EditValue IsNot Nothing OrElse txtMaxstayZa.EditValue IsNot Nothing OrElse txtMaxstayZo.EditValue IsNot Nothing
            chkIsAankomst.Checked = chkAankomstMa.EditValue IsNot Nothing OrElse chkAankomstDi.EditValue IsNot Nothing OrElse chkAankomstWo.EditValue IsNot Nothing OrElse chkAankomstDo.EditValue IsNot Nothing OrElse chkAankomstVr.EditValue IsNot Nothing OrElse chkAankomstZa.EditValue IsNot Nothing OrElse chkAankomstZo.EditValue IsNot Nothing
            chkVertrekdag.Checked = chkVertrekMa.EditValue IsNot Nothing OrElse chkVertrekDi.EditValue IsNot Nothing OrElse chkVertrekWo.EditValue IsNot Nothing OrElse chkVertrekDo.EditValue IsNot Nothing OrElse chkVertrekVr.EditValue IsNot Nothing OrElse chkVertrekZa.EditValue IsNot Nothing OrElse chkVertrekZo.EditValue IsNot Nothing
            chkSluiten.Checked = chkSluitMa.EditValue IsNot Nothing OrElse chkSluitDi.EditValue IsNot Nothing OrElse chkSluitWo.EditValue IsNot Nothing OrElse chkSluitDo.EditValue IsNot Nothing OrElse chkSluitVr.EditValue IsNot Nothing OrElse chkSluitZa.EditValue IsNot Nothing OrElse chkSluitZo.EditValue IsNot Nothing
        Finally
            _inEditValueChanging = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets DialogResult to Cancel before closing, so a caller that opened the form with ShowDialog
    ''' receives Cancel as the result.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies one set of optional values to a single Boekingstabel row and marks it as manually
    ''' adjusted. A Nothing argument leaves the matching field unchanged. Absolute values are
    ''' written before corrections. When both a price and a price correction are given, the
    ''' correction is therefore applied to the new price, not the old one.
    ''' </summary>
    Private Sub UpdateItem(item As Boekingstabel, singleStay As Decimal?, singleStaycorrection As Decimal?, price As Decimal?, pricecorrection As Decimal?, minstay As Decimal?, maxstay As Decimal?, arrival As Boolean?, departure As Boolean?, closed As Boolean?)
        ' Set unconditionally, even when every other argument is Nothing.
        item.HandmatigAangepast = True
        If (singleStay.HasValue) Then
            item.SingleStay = singleStay
        End If
        If (price.HasValue) Then
            item.PrijsWaarde = price.Value
        End If
        ' chkMetPercetageSingle decides how the correction is read. When ticked, the correction is
        ' a percentage of the current single-stay value. When unticked, it is added as a plain
        ' amount.
        If singleStaycorrection.HasValue Then
            If chkMetPercetageSingle.Checked Then
                ' Example: SingleStay 60 with correction -10 in percentage mode gives 60 + 0.6 ×
                ' -10 = 54. Without percentage mode the same correction gives 60 + -10 = 50.
                Dim procent As Decimal? = item.SingleStay / 100
                item.SingleStay = item.SingleStay + (procent * singleStaycorrection.Value)
            Else
                item.SingleStay = item.SingleStay + singleStaycorrection.Value
            End If
        End If
        ' Example: PrijsWaarde 80 and correction 10 gives 80 + 0.8 × 10 = 88 with chkMetPercentage
        ' ticked, and 80 + 10 = 90 without it. A negative correction such as -25 in percentage
        ' mode gives 80 + 0.8 × -25 = 60.
        If pricecorrection.HasValue Then
            If chkMetPercentage.Checked Then
                Dim procent As Decimal = item.PrijsWaarde / 100
                item.PrijsWaarde = item.PrijsWaarde + (procent * pricecorrection.Value)
            Else
                item.PrijsWaarde = item.PrijsWaarde + pricecorrection.Value
            End If
        End If
        ' CInt rounds to the nearest integer, with halves going to the even neighbour (2.5 becomes
        ' 2, 3.5 becomes 4). It throws OverflowException for values outside the Int32 range.
        If minstay.HasValue Then
            item.MinimumAantalNachten = CInt(minstay.Value)
        End If
        If maxstay.HasValue Then
            item.MaxStay = CInt(maxstay.Value)
        End If
        ' The arrival, departure and closure flags are written only when a value is given. An
        ' explicit False therefore clears a flag, while Nothing leaves it as it was.
        If arrival.HasValue Then
            item.IsAankomstDag = arrival.Value
        End If
        If departure.HasValue Then
            item.IsVertrekDag = departure.Value
        End If
        If closed.HasValue Then
            item.Uitgeschakeld = closed.Value
        End If
    End Sub

    ''' <summary>
    ''' Exposes a list of Boekingstabel rows through the _ChangedPrices field. The setter stores the
    ''' list reference as given, and the getter returns that same list, so callers and the form
    ''' share one instance.
    ''' </summary>
    Public Property ChangedPrices As List(Of Boekingstabel)
        Get
            Return _ChangedPrices
        End Get
        Set(value As List(Of Boekingstabel))
            _ChangedPrices = value
        End Set
    End Property
End Class
