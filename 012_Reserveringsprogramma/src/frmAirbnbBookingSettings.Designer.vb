<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAirbnbBookingSettings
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
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnInstellen = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCancelationCategory = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtCancelationPriceFactor = New DevExpress.XtraEditors.SpinEdit()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCheckoutTime = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCheckinEnd = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCheckinStart = New DevExpress.XtraEditors.SpinEdit()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtInstantBookWelcomeMessage = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtInstantBookingAllowedCat = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.chkAllowParties = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAllowPets = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAllowSmoking = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.chkAllowInfants = New DevExpress.XtraEditors.CheckEdit()
        Me.txtChildrenNotAllowedDetails = New DevExpress.XtraEditors.TextEdit()
        Me.chkAllowChildren = New DevExpress.XtraEditors.CheckEdit()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.txtsurveillance = New DevExpress.XtraEditors.TextEdit()
        Me.chksurveillance = New DevExpress.XtraEditors.CheckEdit()
        Me.txtlimited_parking = New DevExpress.XtraEditors.TextEdit()
        Me.chklimited_parking = New DevExpress.XtraEditors.CheckEdit()
        Me.txtpotential_noise = New DevExpress.XtraEditors.TextEdit()
        Me.chkpotential_noise = New DevExpress.XtraEditors.CheckEdit()
        Me.txtrequires_stairs = New DevExpress.XtraEditors.TextEdit()
        Me.chkrequires_stairs = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtCancelationCategory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCancelationPriceFactor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.txtCheckoutTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckinEnd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckinStart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.txtInstantBookWelcomeMessage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInstantBookingAllowedCat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.chkAllowParties.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowPets.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowSmoking.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowInfants.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChildrenNotAllowedDetails.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAllowChildren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.txtsurveillance.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chksurveillance.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtlimited_parking.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chklimited_parking.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtpotential_noise.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkpotential_noise.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtrequires_stairs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkrequires_stairs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(680, 512)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Annuleren"
        '
        'btnInstellen
        '
        Me.btnInstellen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstellen.Location = New System.Drawing.Point(594, 512)
        Me.btnInstellen.Name = "btnInstellen"
        Me.btnInstellen.Size = New System.Drawing.Size(75, 23)
        Me.btnInstellen.TabIndex = 9
        Me.btnInstellen.Text = "Instellen"
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.txtCancelationCategory)
        Me.GroupControl1.Controls.Add(Me.txtCancelationPriceFactor)
        Me.GroupControl1.Location = New System.Drawing.Point(14, 1)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(745, 108)
        Me.GroupControl1.TabIndex = 10
        Me.GroupControl1.Text = "Cancellation Policy"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(11, 70)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(140, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "non_refundable_price_factor"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 45)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(138, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "cancellation_policy_category"
        '
        'txtCancelationCategory
        '
        Me.txtCancelationCategory.Location = New System.Drawing.Point(199, 43)
        Me.txtCancelationCategory.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCancelationCategory.Name = "txtCancelationCategory"
        Me.txtCancelationCategory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCancelationCategory.Properties.Items.AddRange(New Object() {"flexible", "moderate", "better_strict_with_grace_period", "strict_14_with_grace_period", "super_strict_30", "super_strict_60"})
        Me.txtCancelationCategory.Size = New System.Drawing.Size(181, 20)
        Me.txtCancelationCategory.TabIndex = 0
        '
        'txtCancelationPriceFactor
        '
        Me.txtCancelationPriceFactor.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCancelationPriceFactor.Location = New System.Drawing.Point(199, 68)
        Me.txtCancelationPriceFactor.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCancelationPriceFactor.Name = "txtCancelationPriceFactor"
        Me.txtCancelationPriceFactor.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtCancelationPriceFactor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCancelationPriceFactor.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtCancelationPriceFactor.Properties.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtCancelationPriceFactor.Properties.MaxValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCancelationPriceFactor.Size = New System.Drawing.Size(100, 20)
        Me.txtCancelationPriceFactor.TabIndex = 1
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.LabelControl5)
        Me.GroupControl2.Controls.Add(Me.txtCheckoutTime)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.txtCheckinEnd)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Controls.Add(Me.txtCheckinStart)
        Me.GroupControl2.Location = New System.Drawing.Point(14, 113)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(745, 108)
        Me.GroupControl2.TabIndex = 11
        Me.GroupControl2.Text = "Check in/out"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(12, 83)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(75, 13)
        Me.LabelControl5.TabIndex = 7
        Me.LabelControl5.Text = "check_out_time"
        '
        'txtCheckoutTime
        '
        Me.txtCheckoutTime.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCheckoutTime.Location = New System.Drawing.Point(199, 81)
        Me.txtCheckoutTime.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCheckoutTime.Name = "txtCheckoutTime"
        Me.txtCheckoutTime.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCheckoutTime.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtCheckoutTime.Properties.MaxValue = New Decimal(New Integer() {23, 0, 0, 0})
        Me.txtCheckoutTime.Size = New System.Drawing.Size(100, 20)
        Me.txtCheckoutTime.TabIndex = 6
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(12, 60)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "check_in_time_end"
        '
        'txtCheckinEnd
        '
        Me.txtCheckinEnd.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCheckinEnd.Location = New System.Drawing.Point(199, 57)
        Me.txtCheckinEnd.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCheckinEnd.Name = "txtCheckinEnd"
        Me.txtCheckinEnd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCheckinEnd.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtCheckinEnd.Properties.MaxValue = New Decimal(New Integer() {26, 0, 0, 0})
        Me.txtCheckinEnd.Size = New System.Drawing.Size(100, 20)
        Me.txtCheckinEnd.TabIndex = 4
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(12, 37)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(96, 13)
        Me.LabelControl4.TabIndex = 3
        Me.LabelControl4.Text = "check_in_time_start"
        '
        'txtCheckinStart
        '
        Me.txtCheckinStart.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCheckinStart.Location = New System.Drawing.Point(199, 34)
        Me.txtCheckinStart.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCheckinStart.Name = "txtCheckinStart"
        Me.txtCheckinStart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCheckinStart.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.txtCheckinStart.Properties.MaxValue = New Decimal(New Integer() {25, 0, 0, 0})
        Me.txtCheckinStart.Size = New System.Drawing.Size(100, 20)
        Me.txtCheckinStart.TabIndex = 1
        '
        'GroupControl3
        '
        Me.GroupControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl3.Controls.Add(Me.LabelControl7)
        Me.GroupControl3.Controls.Add(Me.txtInstantBookWelcomeMessage)
        Me.GroupControl3.Controls.Add(Me.LabelControl6)
        Me.GroupControl3.Controls.Add(Me.txtInstantBookingAllowedCat)
        Me.GroupControl3.Location = New System.Drawing.Point(14, 225)
        Me.GroupControl3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(745, 90)
        Me.GroupControl3.TabIndex = 12
        Me.GroupControl3.Text = "Instant booking"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(12, 57)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(157, 13)
        Me.LabelControl7.TabIndex = 6
        Me.LabelControl7.Text = "instant_book_welcome_message"
        '
        'txtInstantBookWelcomeMessage
        '
        Me.txtInstantBookWelcomeMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstantBookWelcomeMessage.Location = New System.Drawing.Point(199, 55)
        Me.txtInstantBookWelcomeMessage.Margin = New System.Windows.Forms.Padding(2)
        Me.txtInstantBookWelcomeMessage.Name = "txtInstantBookWelcomeMessage"
        Me.txtInstantBookWelcomeMessage.Properties.MaxLength = 200
        Me.txtInstantBookWelcomeMessage.Size = New System.Drawing.Size(533, 20)
        Me.txtInstantBookWelcomeMessage.TabIndex = 5
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(12, 34)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(167, 13)
        Me.LabelControl6.TabIndex = 4
        Me.LabelControl6.Text = "instant_booking_allowed_category"
        '
        'txtInstantBookingAllowedCat
        '
        Me.txtInstantBookingAllowedCat.Location = New System.Drawing.Point(199, 32)
        Me.txtInstantBookingAllowedCat.Margin = New System.Windows.Forms.Padding(2)
        Me.txtInstantBookingAllowedCat.Name = "txtInstantBookingAllowedCat"
        Me.txtInstantBookingAllowedCat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtInstantBookingAllowedCat.Properties.Items.AddRange(New Object() {"everyone", "experienced", "government_id", "experienced_guest_with_government_id"})
        Me.txtInstantBookingAllowedCat.Size = New System.Drawing.Size(181, 20)
        Me.txtInstantBookingAllowedCat.TabIndex = 3
        '
        'GroupControl4
        '
        Me.GroupControl4.Controls.Add(Me.chkAllowParties)
        Me.GroupControl4.Controls.Add(Me.chkAllowPets)
        Me.GroupControl4.Controls.Add(Me.chkAllowSmoking)
        Me.GroupControl4.Controls.Add(Me.LabelControl8)
        Me.GroupControl4.Controls.Add(Me.chkAllowInfants)
        Me.GroupControl4.Controls.Add(Me.txtChildrenNotAllowedDetails)
        Me.GroupControl4.Controls.Add(Me.chkAllowChildren)
        Me.GroupControl4.Location = New System.Drawing.Point(14, 319)
        Me.GroupControl4.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(375, 181)
        Me.GroupControl4.TabIndex = 13
        Me.GroupControl4.Text = "Guest rules"
        '
        'chkAllowParties
        '
        Me.chkAllowParties.Location = New System.Drawing.Point(199, 148)
        Me.chkAllowParties.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAllowParties.Name = "chkAllowParties"
        Me.chkAllowParties.Properties.Caption = "Allow events (parties)"
        Me.chkAllowParties.Size = New System.Drawing.Size(181, 20)
        Me.chkAllowParties.TabIndex = 11
        '
        'chkAllowPets
        '
        Me.chkAllowPets.Location = New System.Drawing.Point(199, 126)
        Me.chkAllowPets.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAllowPets.Name = "chkAllowPets"
        Me.chkAllowPets.Properties.Caption = "Allow pets"
        Me.chkAllowPets.Size = New System.Drawing.Size(181, 20)
        Me.chkAllowPets.TabIndex = 10
        '
        'chkAllowSmoking
        '
        Me.chkAllowSmoking.Location = New System.Drawing.Point(199, 103)
        Me.chkAllowSmoking.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAllowSmoking.Name = "chkAllowSmoking"
        Me.chkAllowSmoking.Properties.Caption = "Allow smoking"
        Me.chkAllowSmoking.Size = New System.Drawing.Size(181, 20)
        Me.chkAllowSmoking.TabIndex = 9
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(12, 83)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(138, 13)
        Me.LabelControl8.TabIndex = 8
        Me.LabelControl8.Text = "children_not_allowed_details"
        '
        'chkAllowInfants
        '
        Me.chkAllowInfants.Location = New System.Drawing.Point(199, 59)
        Me.chkAllowInfants.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAllowInfants.Name = "chkAllowInfants"
        Me.chkAllowInfants.Properties.Caption = "Allow infants"
        Me.chkAllowInfants.Size = New System.Drawing.Size(181, 20)
        Me.chkAllowInfants.TabIndex = 1
        '
        'txtChildrenNotAllowedDetails
        '
        Me.txtChildrenNotAllowedDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChildrenNotAllowedDetails.Location = New System.Drawing.Point(199, 81)
        Me.txtChildrenNotAllowedDetails.Margin = New System.Windows.Forms.Padding(2)
        Me.txtChildrenNotAllowedDetails.Name = "txtChildrenNotAllowedDetails"
        Me.txtChildrenNotAllowedDetails.Properties.MaxLength = 200
        Me.txtChildrenNotAllowedDetails.Size = New System.Drawing.Size(163, 20)
        Me.txtChildrenNotAllowedDetails.TabIndex = 7
        '
        'chkAllowChildren
        '
        Me.chkAllowChildren.Location = New System.Drawing.Point(199, 36)
        Me.chkAllowChildren.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAllowChildren.Name = "chkAllowChildren"
        Me.chkAllowChildren.Properties.Caption = "Allow children"
        Me.chkAllowChildren.Size = New System.Drawing.Size(181, 20)
        Me.chkAllowChildren.TabIndex = 0
        '
        'GroupControl5
        '
        Me.GroupControl5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl5.Controls.Add(Me.txtsurveillance)
        Me.GroupControl5.Controls.Add(Me.chksurveillance)
        Me.GroupControl5.Controls.Add(Me.txtlimited_parking)
        Me.GroupControl5.Controls.Add(Me.chklimited_parking)
        Me.GroupControl5.Controls.Add(Me.txtpotential_noise)
        Me.GroupControl5.Controls.Add(Me.chkpotential_noise)
        Me.GroupControl5.Controls.Add(Me.txtrequires_stairs)
        Me.GroupControl5.Controls.Add(Me.chkrequires_stairs)
        Me.GroupControl5.Location = New System.Drawing.Point(398, 320)
        Me.GroupControl5.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(361, 181)
        Me.GroupControl5.TabIndex = 14
        Me.GroupControl5.Text = "Listing expectations"
        '
        'txtsurveillance
        '
        Me.txtsurveillance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsurveillance.Location = New System.Drawing.Point(164, 103)
        Me.txtsurveillance.Margin = New System.Windows.Forms.Padding(2)
        Me.txtsurveillance.Name = "txtsurveillance"
        Me.txtsurveillance.Properties.MaxLength = 200
        Me.txtsurveillance.Size = New System.Drawing.Size(183, 20)
        Me.txtsurveillance.TabIndex = 13
        '
        'chksurveillance
        '
        Me.chksurveillance.Location = New System.Drawing.Point(12, 103)
        Me.chksurveillance.Margin = New System.Windows.Forms.Padding(2)
        Me.chksurveillance.Name = "chksurveillance"
        Me.chksurveillance.Properties.Caption = "surveillance"
        Me.chksurveillance.Size = New System.Drawing.Size(132, 20)
        Me.chksurveillance.TabIndex = 12
        '
        'txtlimited_parking
        '
        Me.txtlimited_parking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtlimited_parking.Location = New System.Drawing.Point(164, 81)
        Me.txtlimited_parking.Margin = New System.Windows.Forms.Padding(2)
        Me.txtlimited_parking.Name = "txtlimited_parking"
        Me.txtlimited_parking.Properties.MaxLength = 200
        Me.txtlimited_parking.Size = New System.Drawing.Size(183, 20)
        Me.txtlimited_parking.TabIndex = 11
        '
        'chklimited_parking
        '
        Me.chklimited_parking.Location = New System.Drawing.Point(12, 80)
        Me.chklimited_parking.Margin = New System.Windows.Forms.Padding(2)
        Me.chklimited_parking.Name = "chklimited_parking"
        Me.chklimited_parking.Properties.Caption = "limited_parking"
        Me.chklimited_parking.Size = New System.Drawing.Size(132, 20)
        Me.chklimited_parking.TabIndex = 10
        '
        'txtpotential_noise
        '
        Me.txtpotential_noise.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtpotential_noise.Location = New System.Drawing.Point(164, 59)
        Me.txtpotential_noise.Margin = New System.Windows.Forms.Padding(2)
        Me.txtpotential_noise.Name = "txtpotential_noise"
        Me.txtpotential_noise.Properties.MaxLength = 200
        Me.txtpotential_noise.Size = New System.Drawing.Size(183, 20)
        Me.txtpotential_noise.TabIndex = 9
        '
        'chkpotential_noise
        '
        Me.chkpotential_noise.Location = New System.Drawing.Point(12, 58)
        Me.chkpotential_noise.Margin = New System.Windows.Forms.Padding(2)
        Me.chkpotential_noise.Name = "chkpotential_noise"
        Me.chkpotential_noise.Properties.Caption = "potential_noise"
        Me.chkpotential_noise.Size = New System.Drawing.Size(132, 20)
        Me.chkpotential_noise.TabIndex = 8
        '
        'txtrequires_stairs
        '
        Me.txtrequires_stairs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtrequires_stairs.Location = New System.Drawing.Point(164, 36)
        Me.txtrequires_stairs.Margin = New System.Windows.Forms.Padding(2)
        Me.txtrequires_stairs.Name = "txtrequires_stairs"
        Me.txtrequires_stairs.Properties.MaxLength = 200
        Me.txtrequires_stairs.Size = New System.Drawing.Size(183, 20)
        Me.txtrequires_stairs.TabIndex = 7
        '
        'chkrequires_stairs
        '
        Me.chkrequires_stairs.Location = New System.Drawing.Point(12, 36)
        Me.chkrequires_stairs.Margin = New System.Windows.Forms.Padding(2)
        Me.chkrequires_stairs.Name = "chkrequires_stairs"
        Me.chkrequires_stairs.Properties.Caption = "requires_stairs"
        Me.chkrequires_stairs.Size = New System.Drawing.Size(132, 20)
        Me.chkrequires_stairs.TabIndex = 0
        '
        'frmAirbnbBookingSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 542)
        Me.Controls.Add(Me.GroupControl5)
        Me.Controls.Add(Me.GroupControl4)
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.btnInstellen)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "frmAirbnbBookingSettings"
        Me.Text = "Airbnb booking settings"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtCancelationCategory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCancelationPriceFactor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.txtCheckoutTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckinEnd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckinStart.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.txtInstantBookWelcomeMessage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInstantBookingAllowedCat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.chkAllowParties.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowPets.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowSmoking.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowInfants.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChildrenNotAllowedDetails.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAllowChildren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl5.ResumeLayout(False)
        CType(Me.txtsurveillance.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chksurveillance.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtlimited_parking.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chklimited_parking.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtpotential_noise.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkpotential_noise.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtrequires_stairs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkrequires_stairs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnInstellen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtCancelationCategory As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCancelationPriceFactor As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCheckoutTime As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCheckinEnd As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCheckinStart As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtInstantBookWelcomeMessage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtInstantBookingAllowedCat As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents chkAllowParties As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAllowPets As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAllowSmoking As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkAllowInfants As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtChildrenNotAllowedDetails As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkAllowChildren As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupControl5 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtsurveillance As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chksurveillance As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtlimited_parking As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chklimited_parking As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtpotential_noise As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkpotential_noise As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtrequires_stairs As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkrequires_stairs As DevExpress.XtraEditors.CheckEdit
End Class
