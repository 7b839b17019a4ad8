' Shows the most recent channel reservation log entries in a grid, grouped by reservation so that
' each reservation's entries appear together. Load queries the rows and binds them as a list. The
' grid then fills the unbound group column through CustomUnboundColumnData and formats it for
' display through CustomColumnDisplayText. Both handlers, and the double-click handler, cast
' GridControl1.DataSource back to that list, so Load must run before the grid shows rows. Option
' Compare Text makes the string comparisons on field names in this file case-insensitive.
Option Compare Text

Imports System.Collections.Generic
Imports System.Linq
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Garrofen.Data
Imports Garrofen.Data.Models

Public Class frmChannelLog
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Sub Load()
        Dim items = New List(Of ChannelReservationLogItem)
        Dim dtStart = DateTime.Now.AddYears(-1)
        Using db As New UnitOfWork(Garrofen.ReserveringsProgramma.Controllers.DatabaseController.ConnectionStringEF)
            ' Only the 2500 rows with the latest Start are loaded, newest first, and copied into
            ' plain items so the grid holds no database-tracked entities after the unit of work is
            ' disposed.
            items = db.ChannelReservationLog.AsNoTracking.OrderByDescending(Function(c) c.Start).Take(2500).Select(Function(c) New ChannelReservationLogItem With {
                      .Status = c.Status,
                      .ChannelReservationId = c.ChannelReservationId,
                          .Start = c.Start,
                          .End = c.End,
                          .ReceivedAt = c.ReceivedAt,
                          .ChannelType = c.ChannelType,
                          .ID = c.ID,
                          .Source = c.Source,
                          .CreationDate = c.CreationDate
                      }).ToList()
            GridControl1.DataSource = items
        End Using

        ' The unbound column is created only once, so calling Load again reuses the existing
        ' column instead of adding a duplicate.
        Dim category = GridView1.Columns.ColumnByFieldName("groupfield")
        If category Is Nothing Then
            GridView1.Columns.Add(New GridColumn With {
                .UnboundType = UnboundColumnType.String,
                .FieldName = "groupfield",
                .Caption = "External reservation number",
                .GroupIndex = 1,
                .GroupInterval = ColumnGroupInterval.Value,
                .SortMode = ColumnSortMode.Value,
                .Visible = True,
                .VisibleIndex = 1
            })
        End If

        category = GridView1.Columns.ColumnByFieldName("groupfield")
        GridView1.GroupCount = 1
        GridView1.OptionsBehavior.AutoExpandAllGroups = True
        GridView1.OptionsView.ShowGroupedColumns = True
        ' Sorting the group column descending puts the reservation with the most recently received
        ' entry on top, because its value begins with that entry's tick count.
        GridView1.SortInfo.AddRange(New GridColumnSortInfo() {New GridColumnSortInfo(category, ColumnSortOrder.Descending)})
        GridView1.ExpandAllGroups()
        GridView1.BestFitColumns()


    End Sub
    Private Sub GridView1_RowClick(ByVal sender As Object, ByVal e As RowClickEventArgs) Handles GridView1.RowClick
        ' Only a double-click opens the viewer; single clicks fall through unchanged.
        If e.Clicks = 2 Then
            Dim item As ChannelReservationLogItem = CType(GridView1.GetRow(e.RowHandle), ChannelReservationLogItem)
            If item Is Nothing Then
                Exit Sub
            End If
            Dim dbItems = CType(GridControl1.DataSource, List(Of ChannelReservationLogItem))
            ' The previous entry is the one for the same reservation with the latest ReceivedAt
            ' strictly before the clicked one; for the oldest entry there is none and prevLog
            ' stays Nothing.
            Dim dbItem As ChannelReservationLogItem = dbItems.Where(Function(r) r.ChannelReservationId = item.ChannelReservationId AndAlso r.ReceivedAt < item.ReceivedAt). _
                OrderByDescending(Function(r) r.ReceivedAt).FirstOrDefault()

            Dim cLog As Models.ChannelReservationLog
            Dim prevLog As Models.ChannelReservationLog = Nothing
            Using db As New UnitOfWork(Garrofen.ReserveringsProgramma.Controllers.DatabaseController.ConnectionStringEF)
                ' The full log records are reloaded by ID because the grid items carry only the
                ' projected summary fields.
                cLog = db.ChannelReservationLog.FindById(item.ID)
                If dbItem IsNot Nothing Then
                    prevLog = db.ChannelReservationLog.FindById(dbItem.ID)
                End If
            End Using
            Using frm As New frmChannelItemViewer(cLog, prevLog)
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog(Me)
            End Using
        End If
    End Sub

    Private Sub GridView1_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        If e.Value Is Nothing Then
            e.DisplayText = ""
        Else
            If e.Column.FieldName = "Status" Then
                Dim status = CType(e.Value, Garrofen.Gateways.Interfaces.ChannelReservationStatus)
                Dim statusString = status.ToString()
                e.DisplayText = statusString
            End If
            If e.Column.FieldName = "groupfield" Then
                ' The text after the first comma is shown, so "638400000000000000, 42" displays as
                ' " 42" and the tick prefix used for sorting stays hidden.
                e.DisplayText = CType(e.Value, String).Substring(CType(e.Value, String).IndexOf(",") + 1)
            End If
        End If
    End Sub
    Private Sub GridView1_CustomUnboundColumnData(ByVal sender As Object, ByVal e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        'Group by externalId
        'The group row value should equal the date added to the channelId for sorting purposes

        If e.Column.FieldName = "groupfield" Then
            Dim item As ChannelReservationLogItem = CType(e.Row, ChannelReservationLogItem)
            Dim items = CType(GridControl1.DataSource, List(Of ChannelReservationLogItem))
            ' Every row of a reservation gets the same maximum ReceivedAt, so all its rows share
            ' one group value and stay in one group.
            Dim maxInGroup = items.Where(Function(r) r.ChannelReservationId = item.ChannelReservationId).Max(Function(r) r.ReceivedAt)
            ' The value compares as a string, so tick counts order the groups by time only while
            ' they have the same number of digits.
            e.Value = $"{maxInGroup.Ticks}, {item.ChannelReservationId}"
        End If
    End Sub


End Class
