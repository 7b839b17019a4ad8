' Applies a bulk price and stay-rule change, or a copy of a date range, to booking table rows for
' the accommodations ticked in the tree. The save handler reads the checked non-group tree nodes.
' It fetches the matching rows through a BoekingstabelController. It then either overwrites them
' per weekday from the day fields, or shifts them by a day offset onto a target range, updating
' rows that exist there and inserting the rest. The touched rows end up in ChangedPrices, and an
' audit record of all editor values is written before the dialog closes with OK. The list box
' handler switches between the two panels that feed these modes.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Partial Public Class frmPrijzenAanpassen
    Inherits DevExpress.XtraEditors.XtraForm



    ''' <summary>
    ''' The controller is disposed at the end of the Using block, and the Finally closes the wait
    ''' form even when saving throws; an exception leaves DialogResult unset because the two lines
    ''' after the Try are skipped.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
        Try

        Using p As New BoekingstabelController
            Dim aids As New List(Of Integer)
            ' Only leaf nodes contribute IDs; nodes whose IsGroep is true are ticked for grouping
            ' only and are never passed to FetchItems.
            For Each ttnode As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeList1.GetAllCheckedNodes
                If CBool(ttnode.GetValue("IsGroep")) = False Then
                    aids.Add(CInt(ttnode.GetValue("ID")))
                End If
            Next

            ' The rows in ls are the source set for both modes: the targets to overwrite in adjust
            ' mode, and the rows to copy from in copy mode.
            Dim ls = p.FetchItems(CDate(dtVanaf.EditValue), CDate(dtTotEnMet.EditValue), CInt(txtAantalNachten.EditValue), txtMinStay.EditValue, aids)
                Dim listDaysEvaluated As New List(Of Boekingstabel)

            ' Nieuwe listbox voor copy prijzen
            Dim insertedItems As New List(Of Boekingstabel)

            ' Index 0 selects adjust mode; any other state, including nothing checked, falls
            ' through to copy mode.
            If CheckedListBoxControl1.CheckedIndices.Contains(0) Then
                For Each tt As Boekingstabel In ls
                        ' Each row matches at most one weekday, so it is updated and added at most
                        ' once, and only when that day's checkbox is ticked.
                        If tt.Datum.DayOfWeek = DayOfWeek.Monday AndAlso chkMa.Checked = True Then
                            UpdateItem(tt, txtSingleStayMa.EditValue, txtSingleVerhogenMa.EditValue, txtPrijsMa.EditValue, txtPrijsVerhogenMa.EditValue, txtMinstayMa.EditValue, txtMaxstayMa.EditValue, chkAankomstMa.EditValue, chkVertrekMa.EditValue, chkSluitMa.EditValue)
                            listDaysEvaluated.Add(tt)
                        End If
                        If tt.Datum.DayOfWeek = DayOfWeek.Tuesday AndAlso chkDi.Checked = True Then
                            UpdateItem(tt, txtSingleStayDi.EditValue, txtSingleVerhogenDi.EditValue, txtPrijsDi.EditValue, txtPrijsVerhogenDi.EditValue, txtMinstayDi.EditValue, txtMaxstayDi.EditValue, chkAankomstDi.EditValue, chkVertrekDi.EditValue, chkSluitDi.EditValue)
                            listDaysEvaluated.Add(tt)
                        End If
                        If tt.Datum.DayOfWeek = DayOfWeek.Wednesday AndAlso chkWo.Checked = True Then
                            UpdateItem(tt, txtSingleStayWo.EditValue, txtSingleVerhogenWo.EditValue, txtPrijsWo.EditValue, txtPrijsVerhogenWo.EditValue, txtMinstayWo.EditValue, txtMaxstayWo.EditValue, chkAankomstWo.EditValue, chkVertrekWo.EditValue, chkSluitWo.EditValue)
                            listDaysEvaluated.Add(tt)
                        End If
                        If tt.Datum.DayOfWeek = DayOfWeek.Thursday AndAlso chkDo.Checked = True Then
                            UpdateItem(tt, txtSingleStayDo.EditValue, txtSingleVerhogenDo.EditValue, txtPrijsDo.EditValue, txtPrijsVerhogenDo.EditValue, txtMinstayDo.EditValue, txtMaxstayDo.EditValue, chkAankomstDo.EditValue, chkVertrekDo.EditValue, chkSluitDo.EditValue)
                            listDaysEvaluated.Add(tt)
                        End If
                        If tt.Datum.DayOfWeek = DayOfWeek.Friday AndAlso chkVr.Checked = True Then
                            UpdateItem(tt, txtSingleStayVr.EditValue, txtSingleVerhogenVr.EditValue, txtPrijsVr.EditValue, txtPrijsVerhogenVr.EditValue, txtMinstayVr.EditValue, txtMaxstayVr.EditValue, chkAankomstVr.EditValue, chkVertrekVr.EditValue, chkSluitVr.EditValue)
                            listDaysEvaluated.Add(tt)
                        End If
                        If tt.Datum.DayOfWeek = DayOfWeek.Saturday AndAlso chkZa.Checked = True Then
                            UpdateItem(tt, txtSingleStayZa.EditValue, txtSingleVerhogenZa.EditValue, txtPrijsZa.EditValue, txtPrijsVerhogenZa.EditValue, txtMinstayZa.EditValue, txtMaxstayZa.EditValue, chkAankomstZa.EditValue, chkVertrekZa.EditValue, chkSluitZa.EditValue)
                            listDaysEvaluated.Add(tt)
                        End If
                        If tt.Datum.DayOfWeek = DayOfWeek.Sunday AndAlso ChkZo.Checked = True Then
                            UpdateItem(tt, txtSingleStayZo.EditValue, txtSingleVerhogenZo.EditValue, txtPrijsZo.EditValue, txtPrijsVerhogenZo.EditValue, txtMinstayZo.EditValue, txtMaxstayZo.EditValue, chkAankomstZo.EditValue, chkVertrekZo.EditValue, chkSluitZo.EditValue)
                            listDaysEvaluated.Add(tt)
                        End If
                Next

                p.Update(listDaysEvaluated)
            Else
                ' The day offset is measured between the dates only, so times of day on the
                ' editors do not change it; with a target start 14 days after dtVanaf, DaysBetween
                ' is 14.
                Dim DaysDifference = CDate(DateEdit2.EditValue).Date - CDate(dtVanaf.EditValue).Date

                Dim DaysBetween As Integer = CInt(DaysDifference.Days)
                ' The target range is the source range moved by the same offset, so a source row
                ' on day d is looked for on day d + 14 in the example.
                Dim ls2 = p.FetchItems(CDate(DateEdit2.EditValue).Date, CDate(dtTotEnMet.EditValue).AddDays(DaysBetween), CInt(txtAantalNachten.EditValue), txtMinStay.EditValue, aids)


                For Each tt As Boekingstabel In ls
                    Dim Serializetime As DateTime = tt.Datum.AddDays(DaysBetween)
                    ' A target matches only when both the shifted date and the accommodation
                    ' agree, and FirstOrDefault takes the first such row.
                    Dim itmToUpdate = ls2.Where(Function(b) CDate(b.Datum) = Serializetime AndAlso b.AccommodatieID.Value = tt.AccommodatieID.Value).FirstOrDefault
                    If itmToUpdate IsNot Nothing Then
                        ' The increase arguments are Nothing, so the copy carries the source
                        ' values over as they are rather than raising them.
                        UpdateItem(itmToUpdate, tt.SingleStay, Nothing, tt.PrijsWaarde, Nothing, tt.MinimumAantalNachten, tt.MaxAantalNachten, tt.IsAankomstDag, tt.IsVertrekDag, tt.Uitgeschakeld)
                        listDaysEvaluated.Add(itmToUpdate)
                    Else

                        ' With no target row, the source entity itself is reused: ID 0 and shifted
                        ' start and end dates turn it into a new row for Insert.
                        tt.ID = 0
                        tt.Datum = tt.Datum.AddDays(DaysBetween)
                        tt.EindDatum = tt.EindDatum.AddDays(DaysBetween)
                        insertedItems.Add(tt)

                    End If
                Next

                p.Update(listDaysEvaluated)

                ' Updates are sent before inserts; inserted rows are then appended so
                ' ChangedPrices holds every row written in copy mode.
                p.Insert(insertedItems)
                listDaysEvaluated.AddRange(insertedItems)
            End If

            ChangedPrices = listDaysEvaluated

            Try
                Dim dict As New DevExpress.XtraReports.Native.SerializableDictionary(Of String, String)

                ' GetNextControl walks the form's controls in tab order, so every BaseEdit's name
                ' and current value goes into the audit payload as JSON.
                Dim c As Control = Me.GetNextControl(Me, True)
                Do Until c Is Nothing
                    If TypeOf c Is DevExpress.XtraEditors.BaseEdit AndAlso Not c Is Me Then
                        dict.Add(New KeyValuePair(Of String, String)(c.Name, CType(c, DevExpress.XtraEditors.BaseEdit).EditValue))
                    End If
                    c = Me.GetNextControl(c, True)
                Loop

                ' Any failure while building or writing the audit record is swallowed, so auditing
                ' cannot undo or block the price save that already happened.
                AuditBeheerController.AddAuditRecord(CrudActie.Bewerken, BusinessType.Accommodatie, "",
                                                StringUtils.ToJsonString(dict), 0, "Prijzen via prijzen aanpassen opgeslagen door gebruiker", 0, Nothing)
            Catch ex As Exception

            End Try

            End Using
        Finally
        ' Closing the wait form is wrapped separately so a failure there does not hide an
        ' exception from the save itself.
        Try
                  DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
        Catch ex As Exception

        End Try

        End Try
        DialogResult = DialogResult.OK
    Close()

    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        TreeList1.UncheckAll()


    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        TreeList1.CheckAll()

    End Sub


    ''' <summary>
    ''' The panel shown depends only on which item raised the event, not on whether it was checked
    ''' or unchecked; the other item is cleared on each call.
    ''' </summary>
    Private Sub CheckedListBoxControl1_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles CheckedListBoxControl1.ItemCheck
        If e.Index = 0 Then
            grpAanpassen.Visible = True
            grpCopy.Visible = False

            CheckedListBoxControl1.Items(1).CheckState = CheckState.Unchecked

        Else
            grpAanpassen.Visible = False
            grpCopy.BringToFront()
            grpCopy.Visible = True

            CheckedListBoxControl1.Items(0).CheckState = CheckState.Unchecked

        End If
    End Sub
End Class

''' <summary>
''' Its ID and IsGroep properties carry the same names the save handler reads from tree nodes; Mark
''' is a nullable Boolean, so it can hold a third, undetermined state.
''' </summary>
Public Class PrijsAccommodationNode
    Public Property ID As Integer
    Public Property ParentID As Integer
    Public Property Mark As Boolean?
    Public Property Name As String
    Public Property IsGroep As Boolean

End Class
