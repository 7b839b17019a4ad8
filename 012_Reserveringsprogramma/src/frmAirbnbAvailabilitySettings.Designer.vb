<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAirbnbAvailabilitySettings
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnInstellen = New DevExpress.XtraEditors.SimpleButton()
        Me.txtdefault_min_nights = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.chkallow_rtb_above_max_nights = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtdefault_max_nights = New DevExpress.XtraEditors.SpinEdit()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.chkday_of_week_check_out = New DevExpress.XtraScheduler.UI.WeekDaysCheckEdit()
        Me.chkday_of_week_check_in = New DevExpress.XtraScheduler.UI.WeekDaysCheckEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTurnoverDays = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtmax_days_noticeDays = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.booking_lead_timeAllowRequestToBook = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtbooking_lead_timeHours = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.txtDayOfWeekMinSa = New DevExpress.XtraEditors.SpinEdit()
        Me.txtDayOfWeekMinFr = New DevExpress.XtraEditors.SpinEdit()
        Me.txtDayOfWeekMinTh = New DevExpress.XtraEditors.SpinEdit()
        Me.txtDayOfWeekMinWe = New DevExpress.XtraEditors.SpinEdit()
        Me.txtDayOfWeekMinTu = New DevExpress.XtraEditors.SpinEdit()
        Me.txtDayOfWeekMinMo = New DevExpress.XtraEditors.SpinEdit()
        Me.txtDayOfWeekMinSu = New DevExpress.XtraEditors.SpinEdit()
        Me.chkDayOfWeekSa = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDayOfWeekFr = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDayOfWeekTh = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDayOfWeekWe = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDayOfWeekTu = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDayOfWeekMo = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDayOfWeekSu = New DevExpress.XtraEditors.CheckEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colstart_date = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colend_date = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colmin_nights = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.txtdefault_min_nights.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.chkallow_rtb_above_max_nights.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdefault_max_nights.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.chkday_of_week_check_out, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkday_of_week_check_in, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTurnoverDays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtmax_days_noticeDays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.booking_lead_timeAllowRequestToBook.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtbooking_lead_timeHours.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.txtDayOfWeekMinSa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDayOfWeekMinFr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDayOfWeekMinTh.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDayOfWeekMinWe.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDayOfWeekMinTu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDayOfWeekMinMo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDayOfWeekMinSu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDayOfWeekSa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDayOfWeekFr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDayOfWeekTh.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDayOfWeekWe.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDayOfWeekTu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDayOfWeekMo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDayOfWeekSu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(778, 600)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Annuleren"
        '
        'btnInstellen
        '
        Me.btnInstellen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstellen.Location = New System.Drawing.Point(692, 600)
        Me.btnInstellen.Name = "btnInstellen"
        Me.btnInstellen.Size = New System.Drawing.Size(75, 23)
        Me.btnInstellen.TabIndex = 9
        Me.btnInstellen.Text = "Instellen"
        '
        'txtdefault_min_nights
        '
        Me.txtdefault_min_nights.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtdefault_min_nights.Location = New System.Drawing.Point(201, 36)
        Me.txtdefault_min_nights.Margin = New System.Windows.Forms.Padding(2)
        Me.txtdefault_min_nights.Name = "txtdefault_min_nights"
        Me.txtdefault_min_nights.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtdefault_min_nights.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtdefault_min_nights.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtdefault_min_nights.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtdefault_min_nights.Size = New System.Drawing.Size(100, 20)
        Me.txtdefault_min_nights.TabIndex = 1
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(13, 38)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "default_min_nights"
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.chkallow_rtb_above_max_nights)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.txtdefault_max_nights)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.txtdefault_min_nights)
        Me.GroupControl1.Location = New System.Drawing.Point(15, 5)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(842, 96)
        Me.GroupControl1.TabIndex = 10
        Me.GroupControl1.Text = "Availability settings"
        '
        'chkallow_rtb_above_max_nights
        '
        Me.chkallow_rtb_above_max_nights.Location = New System.Drawing.Point(322, 60)
        Me.chkallow_rtb_above_max_nights.Margin = New System.Windows.Forms.Padding(2)
        Me.chkallow_rtb_above_max_nights.Name = "chkallow_rtb_above_max_nights"
        Me.chkallow_rtb_above_max_nights.Properties.Caption = "allow_rtb_above_max_nights"
        Me.chkallow_rtb_above_max_nights.Size = New System.Drawing.Size(247, 20)
        Me.chkallow_rtb_above_max_nights.TabIndex = 6
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(13, 62)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl1.TabIndex = 5
        Me.LabelControl1.Text = "default_max_nights"
        '
        'txtdefault_max_nights
        '
        Me.txtdefault_max_nights.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtdefault_max_nights.Location = New System.Drawing.Point(201, 60)
        Me.txtdefault_max_nights.Margin = New System.Windows.Forms.Padding(2)
        Me.txtdefault_max_nights.Name = "txtdefault_max_nights"
        Me.txtdefault_max_nights.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtdefault_max_nights.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtdefault_max_nights.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtdefault_max_nights.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtdefault_max_nights.Size = New System.Drawing.Size(100, 20)
        Me.txtdefault_max_nights.TabIndex = 4
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.chkday_of_week_check_out)
        Me.GroupControl2.Controls.Add(Me.chkday_of_week_check_in)
        Me.GroupControl2.Controls.Add(Me.LabelControl8)
        Me.GroupControl2.Controls.Add(Me.LabelControl7)
        Me.GroupControl2.Controls.Add(Me.txtTurnoverDays)
        Me.GroupControl2.Controls.Add(Me.LabelControl5)
        Me.GroupControl2.Controls.Add(Me.txtmax_days_noticeDays)
        Me.GroupControl2.Controls.Add(Me.LabelControl6)
        Me.GroupControl2.Controls.Add(Me.booking_lead_timeAllowRequestToBook)
        Me.GroupControl2.Controls.Add(Me.txtbooking_lead_timeHours)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Location = New System.Drawing.Point(15, 105)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(569, 234)
        Me.GroupControl2.TabIndex = 11
        Me.GroupControl2.Text = "booking time"
        '
        'chkday_of_week_check_out
        '
        Me.chkday_of_week_check_out.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.chkday_of_week_check_out.Appearance.Options.UseBackColor = True
        Me.chkday_of_week_check_out.Location = New System.Drawing.Point(201, 180)
        Me.chkday_of_week_check_out.Margin = New System.Windows.Forms.Padding(0)
        Me.chkday_of_week_check_out.Name = "chkday_of_week_check_out"
        Me.chkday_of_week_check_out.Size = New System.Drawing.Size(357, 51)
        Me.chkday_of_week_check_out.TabIndex = 19
        '
        'chkday_of_week_check_in
        '
        Me.chkday_of_week_check_in.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.chkday_of_week_check_in.Appearance.Options.UseBackColor = True
        Me.chkday_of_week_check_in.Location = New System.Drawing.Point(201, 129)
        Me.chkday_of_week_check_in.Margin = New System.Windows.Forms.Padding(0)
        Me.chkday_of_week_check_in.Name = "chkday_of_week_check_in"
        Me.chkday_of_week_check_in.Size = New System.Drawing.Size(357, 51)
        Me.chkday_of_week_check_in.TabIndex = 18
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(14, 183)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(120, 13)
        Me.LabelControl8.TabIndex = 17
        Me.LabelControl8.Text = "day_of_week_check_out"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(14, 129)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(112, 13)
        Me.LabelControl7.TabIndex = 15
        Me.LabelControl7.Text = "day_of_week_check_in"
        '
        'txtTurnoverDays
        '
        Me.txtTurnoverDays.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTurnoverDays.Location = New System.Drawing.Point(201, 103)
        Me.txtTurnoverDays.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTurnoverDays.Name = "txtTurnoverDays"
        Me.txtTurnoverDays.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTurnoverDays.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtTurnoverDays.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtTurnoverDays.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtTurnoverDays.Size = New System.Drawing.Size(100, 20)
        Me.txtTurnoverDays.TabIndex = 4
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(14, 106)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl5.TabIndex = 3
        Me.LabelControl5.Text = "Days turnover"
        '
        'txtmax_days_noticeDays
        '
        Me.txtmax_days_noticeDays.Location = New System.Drawing.Point(201, 81)
        Me.txtmax_days_noticeDays.Margin = New System.Windows.Forms.Padding(2)
        Me.txtmax_days_noticeDays.Name = "txtmax_days_noticeDays"
        Me.txtmax_days_noticeDays.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtmax_days_noticeDays.Properties.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "48", "72", "168"})
        Me.txtmax_days_noticeDays.Size = New System.Drawing.Size(111, 20)
        Me.txtmax_days_noticeDays.TabIndex = 7
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(13, 83)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl6.TabIndex = 3
        Me.LabelControl6.Text = "Days notice"
        '
        'booking_lead_timeAllowRequestToBook
        '
        Me.booking_lead_timeAllowRequestToBook.Location = New System.Drawing.Point(201, 60)
        Me.booking_lead_timeAllowRequestToBook.Margin = New System.Windows.Forms.Padding(2)
        Me.booking_lead_timeAllowRequestToBook.Name = "booking_lead_timeAllowRequestToBook"
        Me.booking_lead_timeAllowRequestToBook.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.booking_lead_timeAllowRequestToBook.Properties.Items.AddRange(New Object() {"-1", "0", "1"})
        Me.booking_lead_timeAllowRequestToBook.Size = New System.Drawing.Size(111, 20)
        Me.booking_lead_timeAllowRequestToBook.TabIndex = 8
        '
        'txtbooking_lead_timeHours
        '
        Me.txtbooking_lead_timeHours.Location = New System.Drawing.Point(201, 36)
        Me.txtbooking_lead_timeHours.Margin = New System.Windows.Forms.Padding(2)
        Me.txtbooking_lead_timeHours.Name = "txtbooking_lead_timeHours"
        Me.txtbooking_lead_timeHours.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtbooking_lead_timeHours.Properties.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "48", "72", "168"})
        Me.txtbooking_lead_timeHours.Size = New System.Drawing.Size(111, 20)
        Me.txtbooking_lead_timeHours.TabIndex = 7
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(13, 62)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(112, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "allow_request_to_book"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(13, 38)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(60, 13)
        Me.LabelControl4.TabIndex = 3
        Me.LabelControl4.Text = "Hours notice"
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.txtDayOfWeekMinSa)
        Me.GroupControl3.Controls.Add(Me.txtDayOfWeekMinFr)
        Me.GroupControl3.Controls.Add(Me.txtDayOfWeekMinTh)
        Me.GroupControl3.Controls.Add(Me.txtDayOfWeekMinWe)
        Me.GroupControl3.Controls.Add(Me.txtDayOfWeekMinTu)
        Me.GroupControl3.Controls.Add(Me.txtDayOfWeekMinMo)
        Me.GroupControl3.Controls.Add(Me.txtDayOfWeekMinSu)
        Me.GroupControl3.Controls.Add(Me.chkDayOfWeekSa)
        Me.GroupControl3.Controls.Add(Me.chkDayOfWeekFr)
        Me.GroupControl3.Controls.Add(Me.chkDayOfWeekTh)
        Me.GroupControl3.Controls.Add(Me.chkDayOfWeekWe)
        Me.GroupControl3.Controls.Add(Me.chkDayOfWeekTu)
        Me.GroupControl3.Controls.Add(Me.chkDayOfWeekMo)
        Me.GroupControl3.Controls.Add(Me.chkDayOfWeekSu)
        Me.GroupControl3.Location = New System.Drawing.Point(588, 105)
        Me.GroupControl3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(282, 234)
        Me.GroupControl3.TabIndex = 18
        Me.GroupControl3.Text = "Day of week Min nights"
        '
        'txtDayOfWeekMinSa
        '
        Me.txtDayOfWeekMinSa.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDayOfWeekMinSa.Location = New System.Drawing.Point(169, 171)
        Me.txtDayOfWeekMinSa.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDayOfWeekMinSa.Name = "txtDayOfWeekMinSa"
        Me.txtDayOfWeekMinSa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDayOfWeekMinSa.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDayOfWeekMinSa.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDayOfWeekMinSa.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDayOfWeekMinSa.Size = New System.Drawing.Size(100, 20)
        Me.txtDayOfWeekMinSa.TabIndex = 15
        '
        'txtDayOfWeekMinFr
        '
        Me.txtDayOfWeekMinFr.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDayOfWeekMinFr.Location = New System.Drawing.Point(169, 148)
        Me.txtDayOfWeekMinFr.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDayOfWeekMinFr.Name = "txtDayOfWeekMinFr"
        Me.txtDayOfWeekMinFr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDayOfWeekMinFr.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDayOfWeekMinFr.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDayOfWeekMinFr.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDayOfWeekMinFr.Size = New System.Drawing.Size(100, 20)
        Me.txtDayOfWeekMinFr.TabIndex = 14
        '
        'txtDayOfWeekMinTh
        '
        Me.txtDayOfWeekMinTh.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDayOfWeekMinTh.Location = New System.Drawing.Point(169, 126)
        Me.txtDayOfWeekMinTh.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDayOfWeekMinTh.Name = "txtDayOfWeekMinTh"
        Me.txtDayOfWeekMinTh.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDayOfWeekMinTh.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDayOfWeekMinTh.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDayOfWeekMinTh.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDayOfWeekMinTh.Size = New System.Drawing.Size(100, 20)
        Me.txtDayOfWeekMinTh.TabIndex = 13
        '
        'txtDayOfWeekMinWe
        '
        Me.txtDayOfWeekMinWe.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDayOfWeekMinWe.Location = New System.Drawing.Point(169, 103)
        Me.txtDayOfWeekMinWe.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDayOfWeekMinWe.Name = "txtDayOfWeekMinWe"
        Me.txtDayOfWeekMinWe.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDayOfWeekMinWe.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDayOfWeekMinWe.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDayOfWeekMinWe.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDayOfWeekMinWe.Size = New System.Drawing.Size(100, 20)
        Me.txtDayOfWeekMinWe.TabIndex = 12
        '
        'txtDayOfWeekMinTu
        '
        Me.txtDayOfWeekMinTu.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDayOfWeekMinTu.Location = New System.Drawing.Point(169, 78)
        Me.txtDayOfWeekMinTu.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDayOfWeekMinTu.Name = "txtDayOfWeekMinTu"
        Me.txtDayOfWeekMinTu.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDayOfWeekMinTu.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDayOfWeekMinTu.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDayOfWeekMinTu.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDayOfWeekMinTu.Size = New System.Drawing.Size(100, 20)
        Me.txtDayOfWeekMinTu.TabIndex = 11
        '
        'txtDayOfWeekMinMo
        '
        Me.txtDayOfWeekMinMo.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDayOfWeekMinMo.Location = New System.Drawing.Point(169, 55)
        Me.txtDayOfWeekMinMo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDayOfWeekMinMo.Name = "txtDayOfWeekMinMo"
        Me.txtDayOfWeekMinMo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDayOfWeekMinMo.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDayOfWeekMinMo.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDayOfWeekMinMo.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDayOfWeekMinMo.Size = New System.Drawing.Size(100, 20)
        Me.txtDayOfWeekMinMo.TabIndex = 10
        '
        'txtDayOfWeekMinSu
        '
        Me.txtDayOfWeekMinSu.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDayOfWeekMinSu.Location = New System.Drawing.Point(169, 33)
        Me.txtDayOfWeekMinSu.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDayOfWeekMinSu.Name = "txtDayOfWeekMinSu"
        Me.txtDayOfWeekMinSu.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDayOfWeekMinSu.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDayOfWeekMinSu.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtDayOfWeekMinSu.Properties.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtDayOfWeekMinSu.Size = New System.Drawing.Size(100, 20)
        Me.txtDayOfWeekMinSu.TabIndex = 6
        '
        'chkDayOfWeekSa
        '
        Me.chkDayOfWeekSa.Location = New System.Drawing.Point(23, 168)
        Me.chkDayOfWeekSa.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDayOfWeekSa.Name = "chkDayOfWeekSa"
        Me.chkDayOfWeekSa.Properties.Caption = "Saturday"
        Me.chkDayOfWeekSa.Size = New System.Drawing.Size(68, 20)
        Me.chkDayOfWeekSa.TabIndex = 9
        '
        'chkDayOfWeekFr
        '
        Me.chkDayOfWeekFr.Location = New System.Drawing.Point(23, 145)
        Me.chkDayOfWeekFr.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDayOfWeekFr.Name = "chkDayOfWeekFr"
        Me.chkDayOfWeekFr.Properties.Caption = "Friday"
        Me.chkDayOfWeekFr.Size = New System.Drawing.Size(68, 20)
        Me.chkDayOfWeekFr.TabIndex = 8
        '
        'chkDayOfWeekTh
        '
        Me.chkDayOfWeekTh.Location = New System.Drawing.Point(23, 123)
        Me.chkDayOfWeekTh.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDayOfWeekTh.Name = "chkDayOfWeekTh"
        Me.chkDayOfWeekTh.Properties.Caption = "Thursday"
        Me.chkDayOfWeekTh.Size = New System.Drawing.Size(68, 20)
        Me.chkDayOfWeekTh.TabIndex = 7
        '
        'chkDayOfWeekWe
        '
        Me.chkDayOfWeekWe.Location = New System.Drawing.Point(23, 101)
        Me.chkDayOfWeekWe.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDayOfWeekWe.Name = "chkDayOfWeekWe"
        Me.chkDayOfWeekWe.Properties.Caption = "Wednesday"
        Me.chkDayOfWeekWe.Size = New System.Drawing.Size(92, 20)
        Me.chkDayOfWeekWe.TabIndex = 6
        '
        'chkDayOfWeekTu
        '
        Me.chkDayOfWeekTu.Location = New System.Drawing.Point(23, 78)
        Me.chkDayOfWeekTu.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDayOfWeekTu.Name = "chkDayOfWeekTu"
        Me.chkDayOfWeekTu.Properties.Caption = "Tuesday"
        Me.chkDayOfWeekTu.Size = New System.Drawing.Size(68, 20)
        Me.chkDayOfWeekTu.TabIndex = 5
        '
        'chkDayOfWeekMo
        '
        Me.chkDayOfWeekMo.Location = New System.Drawing.Point(23, 55)
        Me.chkDayOfWeekMo.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDayOfWeekMo.Name = "chkDayOfWeekMo"
        Me.chkDayOfWeekMo.Properties.Caption = "Monday"
        Me.chkDayOfWeekMo.Size = New System.Drawing.Size(68, 20)
        Me.chkDayOfWeekMo.TabIndex = 4
        '
        'chkDayOfWeekSu
        '
        Me.chkDayOfWeekSu.Location = New System.Drawing.Point(23, 33)
        Me.chkDayOfWeekSu.Margin = New System.Windows.Forms.Padding(2)
        Me.chkDayOfWeekSu.Name = "chkDayOfWeekSu"
        Me.chkDayOfWeekSu.Properties.Caption = "Sunday"
        Me.chkDayOfWeekSu.Size = New System.Drawing.Size(68, 20)
        Me.chkDayOfWeekSu.TabIndex = 3
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.DataSource = GetType(Global.Garrofen.Airbnb.Models.SeasonalMinNight)
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(2)
        Me.GridControl1.Location = New System.Drawing.Point(15, 343)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(842, 252)
        Me.GridControl1.TabIndex = 19
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colstart_date, Me.colend_date, Me.colmin_nights})
        Me.GridView1.DetailHeight = 239
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colstart_date
        '
        Me.colstart_date.FieldName = "start_date"
        Me.colstart_date.Name = "colstart_date"
        Me.colstart_date.Visible = True
        Me.colstart_date.VisibleIndex = 0
        Me.colstart_date.Width = 50
        '
        'colend_date
        '
        Me.colend_date.FieldName = "end_date"
        Me.colend_date.Name = "colend_date"
        Me.colend_date.Visible = True
        Me.colend_date.VisibleIndex = 1
        Me.colend_date.Width = 50
        '
        'colmin_nights
        '
        Me.colmin_nights.FieldName = "min_nights"
        Me.colmin_nights.Name = "colmin_nights"
        Me.colmin_nights.Visible = True
        Me.colmin_nights.VisibleIndex = 2
        Me.colmin_nights.Width = 50
        '
        'frmAirbnbAvailabilitySettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(865, 631)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.btnInstellen)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmAirbnbAvailabilitySettings"
        Me.Text = "Airbnb availability settings"
        CType(Me.txtdefault_min_nights.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.chkallow_rtb_above_max_nights.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdefault_max_nights.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.chkday_of_week_check_out, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkday_of_week_check_in, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTurnoverDays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtmax_days_noticeDays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.booking_lead_timeAllowRequestToBook.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtbooking_lead_timeHours.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        CType(Me.txtDayOfWeekMinSa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDayOfWeekMinFr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDayOfWeekMinTh.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDayOfWeekMinWe.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDayOfWeekMinTu.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDayOfWeekMinMo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDayOfWeekMinSu.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDayOfWeekSa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDayOfWeekFr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDayOfWeekTh.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDayOfWeekWe.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDayOfWeekTu.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDayOfWeekMo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDayOfWeekSu.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnInstellen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtdefault_min_nights As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtdefault_max_nights As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents booking_lead_timeAllowRequestToBook As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtbooking_lead_timeHours As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtmax_days_noticeDays As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTurnoverDays As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtDayOfWeekMinSa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtDayOfWeekMinFr As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtDayOfWeekMinTh As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtDayOfWeekMinWe As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtDayOfWeekMinTu As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtDayOfWeekMinMo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtDayOfWeekMinSu As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkDayOfWeekSa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDayOfWeekFr As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDayOfWeekTh As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDayOfWeekWe As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDayOfWeekTu As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDayOfWeekMo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDayOfWeekSu As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkday_of_week_check_out As DevExpress.XtraScheduler.UI.WeekDaysCheckEdit
    Friend WithEvents chkday_of_week_check_in As DevExpress.XtraScheduler.UI.WeekDaysCheckEdit
    Friend WithEvents colstart_date As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colend_date As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colmin_nights As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents chkallow_rtb_above_max_nights As DevExpress.XtraEditors.CheckEdit
End Class
