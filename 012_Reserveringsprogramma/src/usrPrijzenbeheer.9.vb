' Handles the price overview's menu and toolbar actions: closing or opening a rateplan on a date,
' applying a menu choice to the selected price cells, switching the price type, and toggling which
' rows are shown. Each menu handler reads a Tuple from the menu item's Tag to get the grid view,
' row and column. It then reads the cell through CallByName, using the column's FieldName as the
' property name. The menu handlers set _inChanging and disable the buttons while they work, and
' undo both in Finally. Each edit ends with UpdateChannels on the changed tables and a reload
' through LoadPrices.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Office.Import.Html
Imports DevExpress.Utils.Menu
Imports DevExpress.Xpo.DB
Imports Garrofen.Data
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Mask

Partial Public Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Tag holds (grid view, date, row handle, column index). The menu caption decides the action:
    ''' a caption equal to the Close resource closes the rateplan, and any other caption opens it.
    ''' </summary>
    Public Async Sub RateplanSluiten(sender As Object, e As EventArgs)
        ' A second click is ignored while an earlier change is still reloading, so updates cannot
        ' overlap.
        If _inChanging Then Return
        EnableDisableButtons(False)
        Try
            _inChanging = True
            Dim mnuitem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim tag = DirectCast(mnuitem.Tag, Tuple(Of DevExpress.XtraGrid.Views.Grid.GridView, Date, Integer, Integer))
            Dim gv = tag.Item1
            Dim treeItem As PrijzenTreeItem = DirectCast(gv.GetRow(tag.Item3), PrijzenTreeItem)
            ' The cell's property is found by the column's FieldName, so one handler serves every
            ' date column.
            Dim av As RateplanAvailability = DirectCast(CallByName(treeItem, gv.Columns.Item(tag.Item4).FieldName), RateplanAvailability)
            Dim boekingen As List(Of Boekingstabel) = New List(Of Boekingstabel)
            Dim hotelId As Integer?
            ' ItemType is read two levels up from the clicked row. If either parent is missing,
            ' the result is Nothing.
            hotelId = treeItem.Parent?.Parent?.ItemType
            ' When hotelId is Nothing, the comparison gives a Boolean? of Nothing. The If then
            ' treats that as False, so nothing is updated, but the notify and reload still run.
            Dim isHotel As Boolean? = hotelId = PrijsTreeItemType.HotelItemType
            If isHotel Then
                For Each accommodatieItem As PrijzenTreeItem In treeItem.Parent.Parent.Items
                    If accommodatieItem.ItemType = PrijsTreeItemType.AccommodatieItem Then
                        For Each arrangementItem As PrijzenTreeItem In accommodatieItem.Items
                            Dim tabel As Boekingstabel = DirectCast(CallByName(arrangementItem, gv.Columns.Item(tag.Item4).FieldName), Boekingstabel)
                            ' TypeOf also rejects Nothing, so empty cells never reach
                            ' UpdateChannels.
                            If TypeOf tabel Is Boekingstabel Then boekingen.Add(tabel)
                            ' Omdat er bij hotels maar 1 grid is en we daar de rateplans bijwerken van alle beschikbare arrangementen moeten we hier
                            ' ook vanuit hier de prijstabellen weer doorlopen.
                            For Each boekingsItem As PrijzenTreeItem In arrangementItem.Items
                                Dim boeking As RateplanAvailability = DirectCast(CallByName(boekingsItem, gv.Columns.Item(tag.Item4).FieldName), RateplanAvailability)
                                ' The rateplan is updated only for the accommodation holding a
                                ' cell with the same rateplan ID as the clicked cell. The null
                                ' check skips cells without availability.
                                If boeking IsNot Nothing AndAlso boeking.Rateplan.ID = av.Rateplan.ID Then
                                    RateplanLijstController.InstanceGet().RateplanClosedBijwerken(av, tag.Item2, mnuitem.Caption = Garrofen.Dto.Resources.ResourceStrings.Close, accommodatieItem.Tag)
                                End If

                            Next
                        Next
                    End If
                Next
            End If
            'reset
            RateplanLijstController.InstanceGet().Notify(Nothing, CrudActie.Create)
            ' Every table found in this column goes to the channels, not only those whose rateplan
            ' matched.
            UpdateChannels(boekingen)
            Await LoadPrices()
        Finally
            _inChanging = False
            EnableDisableButtons(True)
        End Try

    End Sub
    Public Async Sub ItemClick(sender As Object, e As EventArgs)
        If _inChanging Then
            Return
        End If
        ' The _inChanging check comes before the wait, so a click during a change returns at once
        ' without queueing on the semaphore.
        Await _semaphoreSlim3.WaitAsync
        EnableDisableButtons(False)
        Try
            _inChanging = True
            Dim mnuitem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            ' Tag holds (grid view, clicked table, row handle, column index).
            Dim tag = DirectCast(mnuitem.Tag, Tuple(Of DevExpress.XtraGrid.Views.Grid.GridView, Boekingstabel, Integer, Integer))
            Dim gv = tag.Item1

            Dim boekingen As List(Of Boekingstabel) = New List(Of Boekingstabel)
            ' Exit Sub inside Try still runs Finally, so the flags are reset and the semaphore is
            ' released.
            If gv.Columns.Count = 0 Then Exit Sub
            SelectCell(tag.Item2, tag.Item1, tag.Item3, tag.Item4)

            ' Each selected point holds a row handle in X and a column index in Y.
            For Each pt In _selectedPrices
                Dim treeItem As PrijzenTreeItem = DirectCast(gv.GetRow(pt.X), PrijzenTreeItem)
                Dim cellValue = CallByName(treeItem, gv.Columns.Item(pt.Y).FieldName)
                Dim tabel As Boekingstabel
                If TypeOf cellValue Is Boekingstabel Then
                    tabel = DirectCast(cellValue, Boekingstabel)
                Else
                    ' A cell that holds no Boekingstabel falls back to orgValue.
                    tabel = orgValue
                End If

                ChangeBoekingsTabel(tabel, mnuitem.Caption)
                ' The edited table is flagged as manually adjusted.
                tabel.HandmatigAangepast = True

                ' The check uses reference equality, so a table shared by several selected cells
                ' is saved and sent only once.
                If Not boekingen.Any(Function(x) x Is tabel) Then boekingen.Add(tabel)
                ' Under a group row, the same change is copied to every arrangement row with the
                ' same Tag in that group's accommodations. For example, editing one arrangement
                ' cell on a given day also edits that day's cell in each matching accommodation.
                If treeItem.Parent.ItemType = PrijsTreeItemType.Group Then
                    For Each accommodatieItem As PrijzenTreeItem In treeItem.Parent.Items
                        If accommodatieItem.ItemType = PrijsTreeItemType.AccommodatieItem Then
                            For Each arrangementItem As PrijzenTreeItem In accommodatieItem.Items
                                If arrangementItem.Tag = treeItem.Tag Then
                                    tabel = DirectCast(CallByName(arrangementItem, gv.Columns.Item(pt.Y).FieldName), Boekingstabel)
                                    ChangeBoekingsTabel(tabel, mnuitem.Caption)
                                    tabel.HandmatigAangepast = True
                                    If Not boekingen.Any(Function(x) x Is tabel) Then boekingen.Add(tabel)
                                End If
                            Next
                        End If
                    Next
                End If

            Next

            ' All collected tables are saved in one Update call, before the channels are told
            ' about them.
            Using bc = New BoekingstabelController()
                bc.Update(boekingen)
            End Using


            UpdateChannels(boekingen)
            ' The selection is cleared after use, so the next click starts from a fresh selection.
            _selectedPrices.Clear()
            Await LoadPrices()
        Finally
            _inChanging = False
            EnableDisableButtons(True)
            _semaphoreSlim3.Release()

        End Try

    End Sub
    Private Async Sub BarEditItem2_EditValueChanged(sender As Object, e As EventArgs) Handles BarEditItem2.EditValueChanged
        ' The displayed text maps to a price type, and under Option Compare Text the match ignores
        ' case. Text with no match leaves _prijsType unchanged, but prices are still reloaded.
        Select Case CStr(BarEditItem2.EditValue)
            Case Garrofen.Dto.Resources.ResourceStrings.SingleUs
                _prijsType = PrijsType.SingeStay
            Case Garrofen.Dto.Resources.ResourceStrings.StandardUse
                _prijsType = PrijsType.Standaard
            Case Garrofen.Dto.Resources.ResourceStrings.TripleUse
                _prijsType = PrijsType.TripleStay
            Case Garrofen.Dto.Resources.ResourceStrings.QuadUse
                _prijsType = PrijsType.QuadStay
            Case Garrofen.Dto.Resources.ResourceStrings.ExtraCustomer
                _prijsType = PrijsType.ExtraPerson
            Case Garrofen.Dto.Resources.ResourceStrings.Baby
                _prijsType = PrijsType.Baby
            Case Garrofen.Dto.Resources.ResourceStrings.Child
                _prijsType = PrijsType.Child
            Case Garrofen.Dto.Resources.ResourceStrings.Senior
                _prijsType = PrijsType.Senior
        End Select
        Await LoadPrices()
    End Sub

    Private Async Sub btnShowRateplans_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnShowRateplans.CheckedChanged

        ' While varInViewUpdate is set, a check change is neither saved to settings nor reloaded.
        If varInViewUpdate Then Return
        ' Saving the setting keeps the choice for the next session.
        My.Settings.PrijzenOverzichtRateplansTonen = btnShowRateplans.Checked
        My.Settings.Save()
        EnableDisableButtons(False)
        Await LoadPrices()
    End Sub

    Private Async Sub btnAccommodatieTonen_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAccommodatieTonen.CheckedChanged

        If varInViewUpdate Then Return
        My.Settings.PrijzenOverzichtAccommodatiesTonen = btnAccommodatieTonen.Checked
        My.Settings.Save()
        EnableDisableButtons(False)
        Await LoadPrices()
    End Sub

    Private Async Sub BtnPrijzenAanpassen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrijzenAanpassen.ItemClick

        Using foPrijzenAanpassen As New frmPrijzenAanpassen

            ' Channels are updated and prices reloaded only when the dialog returns OK.
            ' ChangedPrices is read inside the Using block, before the form is disposed.
            If foPrijzenAanpassen.ShowDialog(Me) = DialogResult.OK Then
                UpdateChannels(foPrijzenAanpassen.ChangedPrices)
                Await LoadPrices()

            End If
        End Using
    End Sub

End Class
