' Edits the availability rule held by an AvailabilitySetting in a dialog. The constructor stores
' the setting and UpdateView copies the rule's values into the editors; any missing day-of-week
' list is first filled with seven default entries. The Instellen button writes the editor values
' back into the rule read from AvailabilitySetting, rebuilds the three day-of-week lists from the
' checked days and closes with DialogResult.OK. Cancel closes with DialogResult.Cancel and does
' not reverse the default lists that UpdateView already assigned. Day numbers 0 to 6 stand for
' Sunday to Saturday throughout.
Imports Garrofen.Airbnb.Models
Imports DevExpress.XtraScheduler

Public Class frmAirbnbAvailabilitySettings

    ''' <summary>
    ''' The setting being edited. UpdateView and the Instellen handler both read availability_rule
    ''' from it with no null check, so the setting and its rule must be non-null before the
    ''' constructor runs.
    ''' </summary>
    Public Property AvailabilitySetting As Garrofen.Airbnb.Models.AvailabilitySetting

    Sub New(settings As Garrofen.Airbnb.Models.AvailabilitySetting)
        InitializeComponent()
        Me.AvailabilitySetting = settings
        ' This must follow InitializeComponent, because UpdateView writes to the controls that
        ' call creates.
        UpdateView()
    End Sub

    Sub UpdateView()
        Dim _setting As Garrofen.Airbnb.Models.AvailabilityRule = Me.AvailabilitySetting.availability_rule

        ' The grid is bound to the seasonal list itself. The Instellen handler reads DataSource
        ' back instead of rebuilding the list from the grid.
        Me.GridControl1.DataSource = _setting.seasonal_min_nights

        Me.txtdefault_min_nights.EditValue = _setting.default_min_nights
        Me.txtdefault_max_nights.EditValue = _setting.default_max_nights

        ' The null-conditional reads give the editors Nothing when the rule has no
        ' booking_lead_time, which avoids an exception. The Instellen handler creates that object
        ' when it saves.
        Me.txtbooking_lead_timeHours.EditValue = _setting.booking_lead_time?.hours
        Me.booking_lead_timeAllowRequestToBook.EditValue = _setting.booking_lead_time?.allow_request_to_book

        ' Unlike booking_lead_time, max_days_notice and turnover_days are read without a null
        ' check, so a rule lacking either one throws here and again on save.
        Me.txtmax_days_noticeDays.EditValue = _setting.max_days_notice.days
        Me.txtTurnoverDays.EditValue = _setting.turnover_days.days

        Me.chkallow_rtb_above_max_nights.Checked = _setting.allow_rtb_above_max_nights

        ' Declared without New, this starts at the enum default 0 (no days), just like the New
        ' WeekDays below. Each loop ORs in one flag per entry; for example, entries 0 and 5 give
        ' Sunday Or Friday.
        Dim WeekDayscheck_in As WeekDays
        Dim WeekDaysCheckOut = New WeekDays

        ' A missing list becomes all seven days, so a rule with no check-in days shows every day
        ' ticked. The list is assigned to the rule here, before any button is pressed.
        If (_setting.day_of_week_check_in Is Nothing) Then
            _setting.day_of_week_check_in = New List(Of DayOfWeekCheckIn)
            For i As Integer = 0 To 6
                _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = i})
            Next
        End If

        If (_setting.day_of_week_check_out Is Nothing) Then
            _setting.day_of_week_check_out = New List(Of DayOfWeekCheckOut)
            For i As Integer = 0 To 6
                _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = i})
            Next
        End If

        If (_setting.day_of_week_min_nights Is Nothing) Then
            _setting.day_of_week_min_nights = New List(Of Garrofen.Airbnb.Models.DayOfWeekMinNight)
            For i As Integer = 0 To 6
                ' Days created by default get a minimum stay of 1 night.
                _setting.day_of_week_min_nights.Add(New DayOfWeekMinNight With {.day_of_week = i, .min_nights = 1})
            Next
        End If

        ' Entries outside 0 to 6 match no branch and are ignored. A duplicate entry only sets the
        ' same flag again.
        For Each x In _setting.day_of_week_check_in
            If x.day_of_week = 0 Then
                WeekDayscheck_in = WeekDayscheck_in Or WeekDays.Sunday
            End If
            If x.day_of_week = 1 Then
                WeekDayscheck_in = WeekDayscheck_in Or WeekDays.Monday
            End If
            If x.day_of_week = 2 Then
                WeekDayscheck_in = WeekDayscheck_in Or WeekDays.Tuesday
            End If
            If x.day_of_week = 3 Then
                WeekDayscheck_in = WeekDayscheck_in Or WeekDays.Wednesday
            End If
            If x.day_of_week = 4 Then
                WeekDayscheck_in = WeekDayscheck_in Or WeekDays.Thursday
            End If
            If x.day_of_week = 5 Then
                WeekDayscheck_in = WeekDayscheck_in Or WeekDays.Friday
            End If
            If x.day_of_week = 6 Then
                WeekDayscheck_in = WeekDayscheck_in Or WeekDays.Saturday
            End If
        Next
        Me.chkday_of_week_check_in.WeekDays = WeekDayscheck_in

        For Each x In _setting.day_of_week_check_out
            If x.day_of_week = 0 Then
                WeekDaysCheckOut = WeekDaysCheckOut Or WeekDays.Sunday
            End If
            If x.day_of_week = 1 Then
                WeekDaysCheckOut = WeekDaysCheckOut Or WeekDays.Monday
            End If
            If x.day_of_week = 2 Then
                WeekDaysCheckOut = WeekDaysCheckOut Or WeekDays.Tuesday
            End If
            If x.day_of_week = 3 Then
                WeekDaysCheckOut = WeekDaysCheckOut Or WeekDays.Wednesday
            End If
            If x.day_of_week = 4 Then
                WeekDaysCheckOut = WeekDaysCheckOut Or WeekDays.Thursday
            End If
            If x.day_of_week = 5 Then
                WeekDaysCheckOut = WeekDaysCheckOut Or WeekDays.Friday
            End If
            If x.day_of_week = 6 Then
                WeekDaysCheckOut = WeekDaysCheckOut Or WeekDays.Saturday
            End If
        Next
        Me.chkday_of_week_check_out.WeekDays = WeekDaysCheckOut


        ' This only ever sets checkboxes to True. A day with no entry keeps the checkbox state and
        ' textbox value the form already had.
        For Each x In _setting.day_of_week_min_nights
            If x.day_of_week = 0 Then
                Me.chkDayOfWeekSu.Checked = True
                Me.txtDayOfWeekMinSu.EditValue = x.min_nights
            End If
            If x.day_of_week = 1 Then
                Me.chkDayOfWeekMo.Checked = True
                Me.txtDayOfWeekMinMo.EditValue = x.min_nights
            End If
            If x.day_of_week = 2 Then
                Me.chkDayOfWeekTu.Checked = True
                Me.txtDayOfWeekMinTu.EditValue = x.min_nights
            End If
            If x.day_of_week = 3 Then
                Me.chkDayOfWeekWe.Checked = True
                Me.txtDayOfWeekMinWe.EditValue = x.min_nights
            End If
            If x.day_of_week = 4 Then
                Me.chkDayOfWeekTh.Checked = True
                Me.txtDayOfWeekMinTh.EditValue = x.min_nights
            End If
            If x.day_of_week = 5 Then
                Me.chkDayOfWeekFr.Checked = True
                Me.txtDayOfWeekMinFr.EditValue = x.min_nights
            End If
            If x.day_of_week = 6 Then
                Me.chkDayOfWeekSa.Checked = True
                Me.txtDayOfWeekMinSa.EditValue = x.min_nights
            End If
        Next

        ' This clears only the local variable; the rule and its lists are left as they are.
        _setting = Nothing

    End Sub

    Private Sub btnInstellen_Click(sender As Object, e As EventArgs) Handles btnInstellen.Click
        Dim _setting As Garrofen.Airbnb.Models.AvailabilityRule = Me.AvailabilitySetting.availability_rule
        ' DataSource is typed Object, so this assignment converts at run time. It expects the grid
        ' to still hold the list type that UpdateView bound.
        _setting.seasonal_min_nights = Me.GridControl1.DataSource

        ' EditValue is Object and is converted implicitly when assigned. A value that cannot
        ' convert throws here, before the dialog sets its result or closes.
        _setting.default_min_nights = Me.txtdefault_min_nights.EditValue
        _setting.default_max_nights = Me.txtdefault_max_nights.EditValue


        ' The lead-time object is created on demand to match the null-conditional reads in
        ' UpdateView.
        If _setting.booking_lead_time Is Nothing Then _setting.booking_lead_time = New Garrofen.Airbnb.Models.BookingLeadTime
        _setting.booking_lead_time.hours = Me.txtbooking_lead_timeHours.EditValue
        _setting.booking_lead_time.allow_request_to_book = Me.booking_lead_timeAllowRequestToBook.EditValue

        _setting.max_days_notice.days = Me.txtmax_days_noticeDays.EditValue
        _setting.turnover_days.days = Me.txtTurnoverDays.EditValue

        _setting.allow_rtb_above_max_nights = Me.chkallow_rtb_above_max_nights.Checked

        ' The list is cleared and rebuilt from the bit flags in Sunday-to-Saturday order, testing
        ' each flag on its own. For example, Monday Or Friday yields entries 1 and 5. UpdateView
        ' has already replaced a null list, so Clear has a list to act on.
        _setting.day_of_week_check_in.Clear()
        If (Me.chkday_of_week_check_in.WeekDays And WeekDays.Sunday) = WeekDays.Sunday Then _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = 0})
        If (Me.chkday_of_week_check_in.WeekDays And WeekDays.Monday) = WeekDays.Monday Then _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = 1})
        If (Me.chkday_of_week_check_in.WeekDays And WeekDays.Tuesday) = WeekDays.Tuesday Then _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = 2})
        If (Me.chkday_of_week_check_in.WeekDays And WeekDays.Wednesday) = WeekDays.Wednesday Then _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = 3})
        If (Me.chkday_of_week_check_in.WeekDays And WeekDays.Thursday) = WeekDays.Thursday Then _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = 4})
        If (Me.chkday_of_week_check_in.WeekDays And WeekDays.Friday) = WeekDays.Friday Then _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = 5})
        If (Me.chkday_of_week_check_in.WeekDays And WeekDays.Saturday) = WeekDays.Saturday Then _setting.day_of_week_check_in.Add(New DayOfWeekCheckIn With {.day_of_week = 6})

        ' Check-out days are rebuilt the same way as check-in days, from the second WeekDays
        ' control.
        _setting.day_of_week_check_out.Clear()
        If (Me.chkday_of_week_check_out.WeekDays And WeekDays.Sunday) = WeekDays.Sunday Then _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = 0})
        If (Me.chkday_of_week_check_out.WeekDays And WeekDays.Monday) = WeekDays.Monday Then _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = 1})
        If (Me.chkday_of_week_check_out.WeekDays And WeekDays.Tuesday) = WeekDays.Tuesday Then _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = 2})
        If (Me.chkday_of_week_check_out.WeekDays And WeekDays.Wednesday) = WeekDays.Wednesday Then _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = 3})
        If (Me.chkday_of_week_check_out.WeekDays And WeekDays.Thursday) = WeekDays.Thursday Then _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = 4})
        If (Me.chkday_of_week_check_out.WeekDays And WeekDays.Friday) = WeekDays.Friday Then _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = 5})
        If (Me.chkday_of_week_check_out.WeekDays And WeekDays.Saturday) = WeekDays.Saturday Then _setting.day_of_week_check_out.Add(New DayOfWeekCheckOut With {.day_of_week = 6})

        ' Only checked days get a minimum-nights entry. An unchecked day is dropped even if its
        ' textbox still holds a number.
        _setting.day_of_week_min_nights.Clear()
        If Me.chkDayOfWeekSu.Checked = True Then _setting.day_of_week_min_nights.Add(New Garrofen.Airbnb.Models.DayOfWeekMinNight With {.day_of_week = 0, .min_nights = Me.txtDayOfWeekMinSu.EditValue})
        If Me.chkDayOfWeekMo.Checked = True Then _setting.day_of_week_min_nights.Add(New Garrofen.Airbnb.Models.DayOfWeekMinNight With {.day_of_week = 1, .min_nights = Me.txtDayOfWeekMinMo.EditValue})
        If Me.chkDayOfWeekTu.Checked = True Then _setting.day_of_week_min_nights.Add(New Garrofen.Airbnb.Models.DayOfWeekMinNight With {.day_of_week = 2, .min_nights = Me.txtDayOfWeekMinTu.EditValue})
        If Me.chkDayOfWeekWe.Checked = True Then _setting.day_of_week_min_nights.Add(New Garrofen.Airbnb.Models.DayOfWeekMinNight With {.day_of_week = 3, .min_nights = Me.txtDayOfWeekMinWe.EditValue})
        If Me.chkDayOfWeekTh.Checked = True Then _setting.day_of_week_min_nights.Add(New Garrofen.Airbnb.Models.DayOfWeekMinNight With {.day_of_week = 4, .min_nights = Me.txtDayOfWeekMinTh.EditValue})
        If Me.chkDayOfWeekFr.Checked = True Then _setting.day_of_week_min_nights.Add(New Garrofen.Airbnb.Models.DayOfWeekMinNight With {.day_of_week = 5, .min_nights = Me.txtDayOfWeekMinFr.EditValue})
        If Me.chkDayOfWeekSa.Checked = True Then _setting.day_of_week_min_nights.Add(New Garrofen.Airbnb.Models.DayOfWeekMinNight With {.day_of_week = 6, .min_nights = Me.txtDayOfWeekMinSa.EditValue})

        _setting = Nothing

        ' Setting DialogResult before Close lets a caller of ShowDialog tell a saved result from a
        ' cancelled one.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel only reports the result. Default lists added by UpdateView stay on the rule,
        ' along with any changes already made through the bound grid.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


End Class
