<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHotek
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtServer = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPoort = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDeviceID = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtClientID = New DevExpress.XtraEditors.SpinEdit()
        Me.btnAssign = New DevExpress.XtraEditors.SimpleButton()
        Me.grpSettings = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.dtArrival = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.dtDeparture = New DevExpress.XtraEditors.DateEdit()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.LabelResult = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.btnSettings = New DevExpress.XtraEditors.SimpleButton()
        Me.cmbGuests = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbRoom = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.txtServer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPoort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeviceID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClientID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSettings.SuspendLayout()
        CType(Me.dtArrival.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtArrival.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDeparture.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDeparture.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.cmbGuests.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRoom.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(11, 32)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Server"
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(68, 31)
        Me.txtServer.Margin = New System.Windows.Forms.Padding(2)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(188, 20)
        Me.txtServer.TabIndex = 1
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(11, 56)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Poort"
        '
        'txtPoort
        '
        Me.txtPoort.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPoort.Location = New System.Drawing.Point(68, 54)
        Me.txtPoort.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPoort.Name = "txtPoort"
        Me.txtPoort.Properties.AutoHeight = False
        Me.txtPoort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPoort.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtPoort.Size = New System.Drawing.Size(84, 19)
        Me.txtPoort.TabIndex = 3
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(11, 102)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "DeviceID"
        '
        'txtDeviceID
        '
        Me.txtDeviceID.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDeviceID.Location = New System.Drawing.Point(68, 100)
        Me.txtDeviceID.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDeviceID.Name = "txtDeviceID"
        Me.txtDeviceID.Properties.AutoHeight = False
        Me.txtDeviceID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDeviceID.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtDeviceID.Size = New System.Drawing.Size(84, 19)
        Me.txtDeviceID.TabIndex = 5
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(11, 79)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl4.TabIndex = 6
        Me.LabelControl4.Text = "ClientID"
        '
        'txtClientID
        '
        Me.txtClientID.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClientID.Location = New System.Drawing.Point(68, 77)
        Me.txtClientID.Margin = New System.Windows.Forms.Padding(2)
        Me.txtClientID.Name = "txtClientID"
        Me.txtClientID.Properties.AutoHeight = False
        Me.txtClientID.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtClientID.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtClientID.Size = New System.Drawing.Size(84, 19)
        Me.txtClientID.TabIndex = 7
        '
        'btnAssign
        '
        Me.btnAssign.Location = New System.Drawing.Point(200, 106)
        Me.btnAssign.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.Size = New System.Drawing.Size(75, 23)
        Me.btnAssign.TabIndex = 8
        Me.btnAssign.Text = "Assign"
        '
        'grpSettings
        '
        Me.grpSettings.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpSettings.Controls.Add(Me.txtServer)
        Me.grpSettings.Controls.Add(Me.LabelControl4)
        Me.grpSettings.Controls.Add(Me.txtPoort)
        Me.grpSettings.Controls.Add(Me.txtClientID)
        Me.grpSettings.Controls.Add(Me.LabelControl1)
        Me.grpSettings.Controls.Add(Me.LabelControl3)
        Me.grpSettings.Controls.Add(Me.LabelControl2)
        Me.grpSettings.Controls.Add(Me.txtDeviceID)
        Me.grpSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSettings.Location = New System.Drawing.Point(0, 0)
        Me.grpSettings.Name = "grpSettings"
        Me.grpSettings.Size = New System.Drawing.Size(0, 0)
        Me.grpSettings.TabIndex = 9
        Me.grpSettings.Text = "Settings"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(16, 12)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl5.TabIndex = 10
        Me.LabelControl5.Text = "Room"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(16, 36)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl6.TabIndex = 12
        Me.LabelControl6.Text = "Arrival"
        '
        'dtArrival
        '
        Me.dtArrival.EditValue = Nothing
        Me.dtArrival.Location = New System.Drawing.Point(71, 34)
        Me.dtArrival.Margin = New System.Windows.Forms.Padding(2)
        Me.dtArrival.Name = "dtArrival"
        Me.dtArrival.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtArrival.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.dtArrival.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtArrival.Properties.DisplayFormat.FormatString = ""
        Me.dtArrival.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtArrival.Properties.EditFormat.FormatString = ""
        Me.dtArrival.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtArrival.Properties.Mask.EditMask = ""
        Me.dtArrival.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.dtArrival.Size = New System.Drawing.Size(204, 20)
        Me.dtArrival.TabIndex = 13
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(16, 60)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl7.TabIndex = 14
        Me.LabelControl7.Text = "Departure"
        '
        'dtDeparture
        '
        Me.dtDeparture.EditValue = Nothing
        Me.dtDeparture.Location = New System.Drawing.Point(71, 58)
        Me.dtDeparture.Margin = New System.Windows.Forms.Padding(2)
        Me.dtDeparture.Name = "dtDeparture"
        Me.dtDeparture.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtDeparture.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.[True]
        Me.dtDeparture.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtDeparture.Properties.DisplayFormat.FormatString = ""
        Me.dtDeparture.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtDeparture.Properties.EditFormat.FormatString = ""
        Me.dtDeparture.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtDeparture.Properties.Mask.EditMask = ""
        Me.dtDeparture.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.dtDeparture.Size = New System.Drawing.Size(204, 20)
        Me.dtDeparture.TabIndex = 15
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.grpSettings)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelResult)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelControl8)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.btnSettings)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelControl7)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.dtDeparture)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.dtArrival)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelControl6)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.btnAssign)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelControl5)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.cmbGuests)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.cmbRoom)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel2
        Me.SplitContainerControl1.Size = New System.Drawing.Size(294, 172)
        Me.SplitContainerControl1.SplitterPosition = 150
        Me.SplitContainerControl1.TabIndex = 16
        '
        'LabelResult
        '
        Me.LabelResult.Appearance.BackColor = System.Drawing.Color.White
        Me.LabelResult.Appearance.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelResult.Appearance.Options.UseBackColor = True
        Me.LabelResult.Appearance.Options.UseFont = True
        Me.LabelResult.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelResult.Location = New System.Drawing.Point(71, 133)
        Me.LabelResult.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelResult.Name = "LabelResult"
        Me.LabelResult.Size = New System.Drawing.Size(204, 32)
        Me.LabelResult.TabIndex = 19
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(16, 85)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(28, 13)
        Me.LabelControl8.TabIndex = 17
        Me.LabelControl8.Text = "Guest"
        '
        'btnSettings
        '
        Me.btnSettings.ImageOptions.SvgImage = Global.Reserveringsprogramma.My.Resources.svgImages.gearwheel
        Me.btnSettings.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.btnSettings.Location = New System.Drawing.Point(11, 133)
        Me.btnSettings.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(31, 32)
        Me.btnSettings.TabIndex = 16
        '
        'cmbGuests
        '
        Me.cmbGuests.Location = New System.Drawing.Point(71, 82)
        Me.cmbGuests.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbGuests.Name = "cmbGuests"
        Me.cmbGuests.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGuests.Size = New System.Drawing.Size(204, 20)
        Me.cmbGuests.TabIndex = 18
        '
        'cmbRoom
        '
        Me.cmbRoom.Location = New System.Drawing.Point(71, 10)
        Me.cmbRoom.Margin = New System.Windows.Forms.Padding(2)
        Me.cmbRoom.Name = "cmbRoom"
        Me.cmbRoom.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbRoom.Size = New System.Drawing.Size(204, 20)
        Me.cmbRoom.TabIndex = 11
        '
        'frmHotek
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(294, 172)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.IconOptions.Image = Global.Reserveringsprogramma.My.Resources.Resources.hotek
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmHotek"
        Me.Text = "Hotek"
        CType(Me.txtServer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPoort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeviceID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClientID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSettings.ResumeLayout(False)
        Me.grpSettings.PerformLayout()
        CType(Me.dtArrival.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtArrival.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDeparture.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDeparture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.cmbGuests.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRoom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtServer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPoort As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDeviceID As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtClientID As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents btnAssign As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpSettings As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtArrival As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtDeparture As DevExpress.XtraEditors.DateEdit
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnSettings As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents cmbGuests As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbRoom As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelResult As DevExpress.XtraEditors.LabelControl
End Class
