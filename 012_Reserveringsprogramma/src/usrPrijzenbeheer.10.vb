' Handles the price overview's toolbar options and pasting of prices into its grid. Changing the
' day count or the narrow-layout toggle stores the choice in the user settings. Each toolbar
' handler disables the buttons and awaits LoadPrices, so the grid is rebuilt. A Ctrl+V in the grid
' reads a JSON list of booking-table rows from the clipboard and writes their prices onto
' consecutive days, starting at the focused cell. It then saves the changed rows, adds an audit
' record, passes them to UpdateChannels and reloads.
Imports System.Data.Entity
Imports System.Linq.Expressions
Imports GarrofenSharedFunctions.Extensions
Imports Garrofen.Data.Models
Imports Garrofen.Data
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports GarrofenSharedFunctions
Imports GarrofenSharedFunctions.Enums
Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.Repositories
Imports Garrofen.Dto
Imports Garrofen.Reserveringsprogramma.Controllers
Imports DevExpress.Utils.Controls
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports ServiceStack
Imports TuesPechkin
Imports Garrofen.Reserveringsprogramma.My.Resources
Imports DevExpress.XtraCharts
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevExpress.DataAccess.Native.Web
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraPivotGrid
Imports Garrofen.Reserveringsprogramma.Api.Public
Imports Perrich.SepaWriter
Imports TextBox = System.Windows.Forms.TextBox

Partial Public Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl

    Private Async Sub BarEditItem3_EditValueChanged(sender As Object, e As EventArgs) Handles BarEditItem3.EditValueChanged
        ' While varInViewUpdate is set, value changes are ignored, so no setting is saved and no
        ' reload starts.
        If varInViewUpdate Then Exit Sub

        _numberOfItems = BarEditItem3.EditValue
        ' Saving the day count in the user settings keeps it for the next session.
        My.Settings.PrijzenOverzichtDagen = _numberOfItems
        My.Settings.Save()
        EnableDisableButtons(False)
        Await LoadPrices()
    End Sub

    ''' <summary>
    ''' Unlike the other two toggles, this one is not stored in the settings; it only reloads the
    ''' prices.
    ''' </summary>
    Private Async Sub btnIconenTonen_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnIconenTonen.CheckedChanged
        EnableDisableButtons(False)
        Await LoadPrices()
    End Sub

    Private Async Sub btnDecimalenTonen_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnIsExtraSmall.CheckedChanged
        ' Same varInViewUpdate guard as the day-count handler.
        If varInViewUpdate Then Exit Sub

        My.Settings.PrijzenOverzichtSmal = btnIsExtraSmall.Checked
        My.Settings.Save()
        EnableDisableButtons(False)
        Await LoadPrices()
    End Sub

    Private Async Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            e.Handled = True
            e.SuppressKeyPress = True
            Dim c = Cursor.Current
            Try
                Cursor.Current = Cursors.WaitCursor
                ' The clipboard must hold a JSON array of Boekingstabel. If that yields Nothing,
                ' nothing is pasted and the Finally still restores the cursor.
                Dim boekingen As List(Of Boekingstabel) = Clipboard.GetText.FromJson(Of List(Of Boekingstabel))()
                If boekingen Is Nothing Then Exit Sub

                Dim gv As GridView = GridControl1.FocusedView
                Dim prijsItem As PrijzenTreeItem = gv.GetFocusedRow
                ' The focused column's Tag holds its date, which is the first day that receives a
                ' pasted price.
                Dim datum As Date = gv.FocusedColumn.Tag
                Dim index As Integer = gv.FocusedColumn.AbsoluteIndex

                Dim list As New List(Of Boekingstabel)
                ' Entry i lands on the focused date plus i days. With focus on 3 March and three
                ' entries, the prices go to 3, 4 and 5 March.
                For i = 0 To boekingen.Count - 1
                    For Each boeking In prijsItem.Values
                        Dim boekingsItem As Boekingstabel = boeking.Value
                        If boekingsItem.Datum = datum Then
                            boekingsItem.SetPrijs(boekingen(i).PrijsWaarde)
                            boekingsItem.HandmatigAangepast = True
                            ' AddIfNotExists keeps each row once in the save list, even when the
                            ' same row is reached more than once.
                            list.AddIfNotExists(boekingsItem)
                            ' For a row inside a group, the price is also copied to every
                            ' accommodation's sub-row with the same Tag. That cell is read through
                            ' the property named by column index + i, so the columns must follow
                            ' day order.
                            If prijsItem.Parent.ItemType = PrijsTreeItemType.Group Then
                                For Each accoItem In prijsItem.Parent.Items
                                    If accoItem.ItemType = PrijsTreeItemType.AccommodatieItem Then
                                        For Each subItem In accoItem.Items
                                            If subItem.Tag = prijsItem.Tag Then
                                                boekingsItem = CallByName(subItem, gv.Columns(index + i).FieldName)
                                                boekingsItem.SetPrijs(boekingen(i).PrijsWaarde)
                                                boekingsItem.HandmatigAangepast = True
                                                list.AddIfNotExists(boekingsItem)
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        End If
                    Next
                    datum = datum.AddDays(1)
                Next

                Using bc As New BoekingstabelController
                    bc.Update(list)
                End Using

                ' An audit failure is swallowed, so it does not stop the channel update or the
                ' reload.
                Try
                    AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Prijs, "", list.ToJsonString, 0, "Prijzen via overzicht opgeslagen door gebruiker", 0, Nothing)
                Catch ex As Exception
                End Try

                UpdateChannels(list)

                EnableDisableButtons(False)
                _selectedPrices.Clear()
                Await LoadPrices()
            Catch
            Finally
                ' Restores the previous cursor whether the paste succeeded, failed or exited
                ' early.
                Cursor.Current = c
            End Try
        End If
    End Sub

End Class
