' Lets the user view and set per-day availability corrections for the accommodations of one
' licensed sales channel. FillView loads the corrections for 31 days from the start date, plus
' each accommodation's base allotment, and binds two rows per accommodation to the grid. Each row
' holds a base and a correction list, and the grid reads both through unbound day columns. The
' apply button builds one correction per day in a chosen range, for one accommodation or for all
' of them, hands them to the controller and then reloads the view. With Option Compare Text,
' string "=" comparisons such as the code match in findCorrection ignore case.
Option Compare Text

Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business

Public Class frmChannelCorrection

    ''' <summary>
    ''' Passed to the controller as the day count, while the loops below use a fixed 0 To 30, so
    ''' both must stay in step at 31 days.
    ''' </summary>
    Private Const NumberOfDays As Integer = 31
    ''' <summary>
    ''' Prefix of the day column field names value0 to value30; the number after the prefix is the
    ''' day offset that CustomUnboundColumnData parses back.
    ''' </summary>
    Private Const valueColumn As String = "value"

    Public Sub New()
        InitializeComponent()

        ' A channel is offered only when its channel-manager module is licensed.
        If LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerAirbnb) Then cmbChannelSelector.Properties.Items.Add(Channel.Airbnb)
        If LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerBookingCom) Then cmbChannelSelector.Properties.Items.Add(Channel.BookingCom)
        If LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerExpedia) Then cmbChannelSelector.Properties.Items.Add(Channel.Expedia)
        If LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerAircop) Then cmbChannelSelector.Properties.Items.Add(Channel.Aircop)
        If LicentiecodeController.IsModuleActive(GarrofenModule.ChannelManagerVrboCom) Then cmbChannelSelector.Properties.Items.Add(Channel.VrboCom)
        cmbChannelSelector.SelectedIndex = 0

        cmbVanaf.DateTime = DateTime.Now
        ' MinValue keeps the start date from being set in the past.
        cmbVanaf.Properties.MinValue = DateTime.Now
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        FillView()
    End Sub

    Private Sub FillView()
        Dim lst As List(Of ChannelCorrection) = ChannelCorrectionController.GetChannelCorrections(CType(cmbChannelSelector.SelectedItem, Channel), cmbVanaf.DateTime, NumberOfDays)
        Dim lst2 As List(Of ChannelItemBaseAllotment) = ChannelCorrectionController.GetChannelItems(CType(cmbChannelSelector.SelectedItem, Channel))

        ' The accommodation dropdown is refilled from the same items as the grid, so the all-rooms
        ' apply loop works on exactly what is shown.
        ComboBoxEdit1.Properties.Items.Clear()
        Dim projectcollection As New List(Of ChannelCorrectionItem)
        For Each projectdetail In lst2
            Dim newitem As New ChannelCorrectionItem
            ComboBoxEdit1.Properties.Items.Add(projectdetail)
            newitem.Name = projectdetail.Name & " (Base)"
            newitem.BaseAllotment = True
            ' The base row repeats one allotment for every day, since each item carries a single
            ' allotment value.
            For i As Integer = 0 To 30
                newitem.Values.Add(projectdetail.Allotment)
            Next

            Dim newitem2 As New ChannelCorrectionItem
            newitem2.Name = projectdetail.Name & " (Correction)"
            newitem2.BaseAllotment = False
            For i As Integer = 0 To 30
                ' Day i maps to the start date plus i; for example, a start of 1 March with i = 4
                ' looks up 5 March. A missing correction yields a new ChannelCorrection with its
                ' default value.
                newitem2.Values.Add(findCorrection(lst, cmbVanaf.DateTime.AddDays(i), projectdetail.Code).AvailabilityCorrection)
            Next

            projectcollection.Add(newitem)
            projectcollection.Add(newitem2)
        Next


        ' Rows alternate per accommodation: the base row first, then its correction row.
        GridControl1.DataSource = projectcollection

        SetColumns(GridView1.Columns)
    End Sub

    ''' <summary>
    ''' A linear scan that matches on calendar date only (time ignored) and on accommodation code.
    ''' The first match wins, and it never returns Nothing.
    ''' </summary>
    Private Function findCorrection(corrections As List(Of ChannelCorrection), currentdate As DateTime, code As String) As ChannelCorrection
        For Each item In corrections
            If item.DateTime.Date = currentdate.Date AndAlso item.ChannelAccommodationCode = code Then Return item
        Next

        Return New ChannelCorrection
    End Function

    Private Sub SetColumns(columns As DevExpress.XtraGrid.Columns.GridColumnCollection)
        ' The collection passed in is GridView1.Columns itself, so after Clear every lookup below
        ' misses. Every call therefore recreates the columns, and their captions follow the
        ' current start date.
        GridView1.Columns.Clear()

        Dim col As DevExpress.XtraGrid.Columns.GridColumn = columns.ColumnByFieldName("Name")
        If col Is Nothing Then
            col = New DevExpress.XtraGrid.Columns.GridColumn
            col.VisibleIndex = 0
            col.Caption = "Channelcode"
            col.FieldName = "Name"
            col.UnboundType = DevExpress.Data.UnboundColumnType.[String]

            col.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(200)
            col.OptionsFilter.AllowFilter = True
            ' Pinned to the left so the name stays visible while scrolling across 31 day columns.
            col.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left

            columns.Add(col)
        End If

        For i As Integer = 0 To 30
            col = columns.ColumnByFieldName(valueColumn & i.ToString)
            If col Is Nothing Then
                col = New DevExpress.XtraGrid.Columns.GridColumn
                columns.Add(col)
            End If

            col.Visible = True
            col.VisibleIndex = i + 1
            col.UnboundType = DevExpress.Data.UnboundColumnType.[Integer]
            col.FieldName = valueColumn & i.ToString

            col.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(55)

            ' Header shows the abbreviated weekday and day-month of the start date plus i,
            ' formatted in the current culture.
            col.Caption = cmbVanaf.DateTime.AddDays(i).ToString("ddd dd-MM")

            col.ColumnEdit = UIHelper.getNumericCalcEdit("######0")

            col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            col.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Next
    End Sub

    ''' <summary>
    ''' On get-data, "value7" parses to 7 and returns Values(7), or Nothing if the list is shorter.
    ''' The Name column returns the row's Name.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData

        If e.IsGetData Then
            Dim detail As ChannelCorrectionItem = CType(e.Row, ChannelCorrectionItem)

            If e.Column.FieldName.StartsWith(valueColumn) Then
                Dim day As Integer = Int32.Parse(e.Column.FieldName.Replace(valueColumn, ""))
                If detail.Values.Count - 1 >= day Then
                    e.Value = detail.Values.Item(day)
                Else
                    e.Value = Nothing
                End If

            ElseIf e.Column.FieldName = "Name" Then
                e.Value = detail.Name
            End If
        Else
            Dim day As Integer = Int32.Parse(e.Column.FieldName.Replace(valueColumn, ""))
        End If

    End Sub

    Private Sub GridView1_ShowingEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridView1.ShowingEditor
        ' All in-grid editing is cancelled; changes go only through the apply controls.
        e.Cancel = True
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        ' Negative handles are not data rows, so they are skipped before casting.
        If e.RowHandle >= 0 Then
            Dim detail As ChannelCorrectionItem = CType(GridView1.GetRow(e.RowHandle), ChannelCorrectionItem)
            If detail.BaseAllotment = True Then
                e.Appearance.BackColor = System.Drawing.Color.FromArgb(74, 74, 74)
                e.Appearance.ForeColor = System.Drawing.Color.White
                e.Appearance.FontStyleDelta = System.Drawing.FontStyle.Bold
            End If
        End If
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click

        ' Needs either a selected accommodation or the all-rooms option.
        If ComboBoxEdit1.SelectedItem IsNot Nothing OrElse chkAlleRooms.Checked Then
            If DateEdit1.DateTime <> DateTime.MinValue AndAlso DateEdit2.DateTime <> DateTime.MinValue Then

                Dim diff = DateEdit2.DateTime - DateEdit1.DateTime
                ' Ranges over 365 whole days are refused; 1 January to 1 January of a non-leap
                ' following year is exactly 365 and passes.
                If diff.Days > 365 Then
                    DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Selecteer minder dan 1 jaar ineens")
                    Exit Sub
                End If


                Dim channel = CType(cmbChannelSelector.SelectedItem, Channel)
                Dim actdate = DateEdit1.DateTime
                Dim endDate = DateEdit2.DateTime
                Dim correction = CType(SpinEdit1.EditValue, Integer)
                ' A positive entry is flipped so a correction always lowers availability, for
                ' example 3 becomes -3.
                If correction > 0 Then correction *= -1
                ' Closing overrides the spin value with a fixed -999999.
                If chkClose.Checked = True Then correction = -999999
                Dim resultlist As New List(Of ChannelCorrection)

                If chkAlleRooms.Checked Then
                    For Each al As ChannelItemBaseAllotment In ComboBoxEdit1.Properties.Items
                        ' Reset for each accommodation, because the inner loop advances actdate to
                        ' past the end date.
                        actdate = DateEdit1.DateTime
                        ' The range is inclusive on both ends; 1 to 3 March yields three records.
                        Do While actdate.Date <= endDate.Date
                            resultlist.Add(New ChannelCorrection With {
                                .AvailabilityCorrection = correction,
                                .Channel = channel,
                                .ChannelAccommodationCode = al.Code,
                                .DateTime = actdate.Date
                            })
                            actdate = actdate.AddDays(1)
                        Loop
                        ' resultlist grows across accommodations, so it is filtered by code to
                        ' send only this accommodation's days.
                        ChannelCorrectionController.UpdateCorrections(resultlist.Where(Function(c) c.ChannelAccommodationCode = al.Code).ToList, DateEdit1.DateTime, DateEdit2.DateTime, channel, al.Code)
                    Next

                Else


                    Do While actdate.Date <= endDate.Date
                        resultlist.Add(New ChannelCorrection With {
                            .AvailabilityCorrection = correction,
                            .Channel = channel,
                            .ChannelAccommodationCode = CType(ComboBoxEdit1.SelectedItem, ChannelItemBaseAllotment).Code,
                            .DateTime = actdate.Date
                        })
                        actdate = actdate.AddDays(1)
                    Loop
                    ChannelCorrectionController.UpdateCorrections(resultlist, DateEdit1.DateTime, DateEdit2.DateTime, channel, CType(ComboBoxEdit1.SelectedItem, ChannelItemBaseAllotment).Code)
                End If
                ' Reloads the grid so the new corrections show.
                FillView()
            End If
        End If
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.Close()
    End Sub

    Private Sub chkClose_CheckedChanged(sender As Object, e As EventArgs) Handles chkClose.CheckedChanged
        ' The spin value is ignored when closing, so it is disabled.
        SpinEdit1.Enabled = Not chkClose.Checked
    End Sub

    Private Sub chkAlleRooms_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlleRooms.CheckedChanged
        ' With all rooms chosen, the single-accommodation pick is ignored, so the dropdown is
        ' disabled.
        ComboBoxEdit1.Enabled = Not chkAlleRooms.Checked
    End Sub
End Class
