<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAirbnbListing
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBeds = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBathrooms = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtbedrooms = New DevExpress.XtraEditors.SpinEdit()
        Me.txtroom_type_category = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtproperty_type_category = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtproperty_type_group = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtsynchronization_category = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btnInstellen = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.lstAmenities = New DevExpress.XtraEditors.ListBoxControl()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.chkdisplay_exact_location_to_guest = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.txtdeactivation_details = New DevExpress.XtraEditors.TextEdit()
        Me.txtdeactivation_reason = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.chkhas_availability = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.txttotal_inventory_count = New DevExpress.XtraEditors.SpinEdit()
        Me.txtrequested_approval_status_category = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.txtwifi_password = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.txtwifi_network = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.txthouse_manual = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.instructions = New DevExpress.XtraEditors.LabelControl()
        Me.txtCheckinInstructions = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCheckincategory = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtBeds.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBathrooms.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtbedrooms.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtroom_type_category.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtproperty_type_category.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtproperty_type_group.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsynchronization_category.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.lstAmenities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.chkdisplay_exact_location_to_guest.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdeactivation_details.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdeactivation_reason.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkhas_availability.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttotal_inventory_count.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtrequested_approval_status_category.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.txtwifi_password.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtwifi_network.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txthouse_manual.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        CType(Me.txtCheckinInstructions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckincategory.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.txtBeds)
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.txtBathrooms)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.txtbedrooms)
        Me.GroupControl1.Controls.Add(Me.txtroom_type_category)
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Controls.Add(Me.txtproperty_type_category)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Controls.Add(Me.txtproperty_type_group)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.txtsynchronization_category)
        Me.GroupControl1.Location = New System.Drawing.Point(11, 11)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(405, 215)
        Me.GroupControl1.TabIndex = 11
        Me.GroupControl1.Text = "Main settings"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(12, 160)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl7.TabIndex = 15
        Me.LabelControl7.Text = "beds"
        '
        'txtBeds
        '
        Me.txtBeds.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBeds.Location = New System.Drawing.Point(199, 157)
        Me.txtBeds.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBeds.Name = "txtBeds"
        Me.txtBeds.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtBeds.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtBeds.Properties.MaxValue = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.txtBeds.Size = New System.Drawing.Size(68, 20)
        Me.txtBeds.TabIndex = 14
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(12, 184)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl6.TabIndex = 13
        Me.LabelControl6.Text = "bathrooms"
        '
        'txtBathrooms
        '
        Me.txtBathrooms.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtBathrooms.Location = New System.Drawing.Point(199, 181)
        Me.txtBathrooms.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBathrooms.Name = "txtBathrooms"
        Me.txtBathrooms.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtBathrooms.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtBathrooms.Properties.MaxValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtBathrooms.Size = New System.Drawing.Size(68, 20)
        Me.txtBathrooms.TabIndex = 12
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(12, 136)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(47, 13)
        Me.LabelControl5.TabIndex = 11
        Me.LabelControl5.Text = "bedrooms"
        '
        'txtbedrooms
        '
        Me.txtbedrooms.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtbedrooms.Location = New System.Drawing.Point(199, 133)
        Me.txtbedrooms.Margin = New System.Windows.Forms.Padding(2)
        Me.txtbedrooms.Name = "txtbedrooms"
        Me.txtbedrooms.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtbedrooms.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtbedrooms.Properties.MaxValue = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtbedrooms.Size = New System.Drawing.Size(68, 20)
        Me.txtbedrooms.TabIndex = 10
        '
        'txtroom_type_category
        '
        Me.txtroom_type_category.Location = New System.Drawing.Point(199, 108)
        Me.txtroom_type_category.Margin = New System.Windows.Forms.Padding(2)
        Me.txtroom_type_category.Name = "txtroom_type_category"
        Me.txtroom_type_category.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtroom_type_category.Properties.Items.AddRange(New Object() {"private_room", "shared_room", "entire_home"})
        Me.txtroom_type_category.Size = New System.Drawing.Size(181, 20)
        Me.txtroom_type_category.TabIndex = 8
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(12, 111)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(101, 13)
        Me.LabelControl4.TabIndex = 7
        Me.LabelControl4.Text = "room_type_category"
        '
        'txtproperty_type_category
        '
        Me.txtproperty_type_category.Location = New System.Drawing.Point(199, 84)
        Me.txtproperty_type_category.Margin = New System.Windows.Forms.Padding(2)
        Me.txtproperty_type_category.Name = "txtproperty_type_category"
        Me.txtproperty_type_category.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtproperty_type_category.Properties.Items.AddRange(New Object() {"aparthotel", "apartment", "barn", "bnb", "boat", "boutique_hotel", "bungalow", "cabin", "campsite", "casa_particular", "castle", "cave", "chalet", "condominium", "cottage", "cycladic_house", "dammuso", "dome_house", "earthhouse", "farm_stay", "guest_suite", "guesthouse", "heritage_hotel", "holiday_park", "hostel", "hotel", "house", "houseboat", "hut", "igloo", "island", "kezhan", "lighthouse", "lodge", "loft", "minsu", "pension", "plane", "ranch", "religious_building", "resort", "riad", "rv", "ryokan", "serviced_apartment", "shepherds_hut", "shipping_container", "tent", "tiny_house", "tipi", "tower", "townhouse", "train", "treehouse", "trullo", "villa", "windmill", "yurt"})
        Me.txtproperty_type_category.Size = New System.Drawing.Size(181, 20)
        Me.txtproperty_type_category.TabIndex = 6
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(12, 87)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(119, 13)
        Me.LabelControl3.TabIndex = 5
        Me.LabelControl3.Text = "property_type_category"
        '
        'txtproperty_type_group
        '
        Me.txtproperty_type_group.Location = New System.Drawing.Point(199, 60)
        Me.txtproperty_type_group.Margin = New System.Windows.Forms.Padding(2)
        Me.txtproperty_type_group.Name = "txtproperty_type_group"
        Me.txtproperty_type_group.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtproperty_type_group.Properties.Items.AddRange(New Object() {"apartments", "bnb", "boutique_hotels_and_more", "houses", "secondary_units", "unique_homes"})
        Me.txtproperty_type_group.Size = New System.Drawing.Size(181, 20)
        Me.txtproperty_type_group.TabIndex = 4
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(12, 63)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(104, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "property_type_group"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 37)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(124, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "synchronization_category"
        '
        'txtsynchronization_category
        '
        Me.txtsynchronization_category.Location = New System.Drawing.Point(199, 35)
        Me.txtsynchronization_category.Margin = New System.Windows.Forms.Padding(2)
        Me.txtsynchronization_category.Name = "txtsynchronization_category"
        Me.txtsynchronization_category.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtsynchronization_category.Properties.Items.AddRange(New Object() {"Keep current", "sync_all", "sync_rates_and_availability"})
        Me.txtsynchronization_category.Size = New System.Drawing.Size(181, 20)
        Me.txtsynchronization_category.TabIndex = 0
        '
        'btnInstellen
        '
        Me.btnInstellen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInstellen.Location = New System.Drawing.Point(669, 565)
        Me.btnInstellen.Name = "btnInstellen"
        Me.btnInstellen.Size = New System.Drawing.Size(75, 23)
        Me.btnInstellen.TabIndex = 13
        Me.btnInstellen.Text = "Instellen"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(750, 565)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Annuleren"
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.lstAmenities)
        Me.GroupControl2.Location = New System.Drawing.Point(430, 230)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(396, 288)
        Me.GroupControl2.TabIndex = 14
        Me.GroupControl2.Text = "Amenities"
        '
        'lstAmenities
        '
        Me.lstAmenities.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAmenities.Location = New System.Drawing.Point(17, 34)
        Me.lstAmenities.Name = "lstAmenities"
        Me.lstAmenities.Size = New System.Drawing.Size(364, 237)
        Me.lstAmenities.TabIndex = 0
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.chkdisplay_exact_location_to_guest)
        Me.GroupControl3.Controls.Add(Me.LabelControl11)
        Me.GroupControl3.Controls.Add(Me.txtdeactivation_details)
        Me.GroupControl3.Controls.Add(Me.txtdeactivation_reason)
        Me.GroupControl3.Controls.Add(Me.LabelControl10)
        Me.GroupControl3.Controls.Add(Me.chkhas_availability)
        Me.GroupControl3.Controls.Add(Me.LabelControl9)
        Me.GroupControl3.Controls.Add(Me.LabelControl8)
        Me.GroupControl3.Controls.Add(Me.txttotal_inventory_count)
        Me.GroupControl3.Controls.Add(Me.txtrequested_approval_status_category)
        Me.GroupControl3.Location = New System.Drawing.Point(11, 230)
        Me.GroupControl3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(405, 196)
        Me.GroupControl3.TabIndex = 15
        Me.GroupControl3.Text = "Available settings"
        '
        'chkdisplay_exact_location_to_guest
        '
        Me.chkdisplay_exact_location_to_guest.Location = New System.Drawing.Point(199, 158)
        Me.chkdisplay_exact_location_to_guest.Name = "chkdisplay_exact_location_to_guest"
        Me.chkdisplay_exact_location_to_guest.Properties.Caption = "display_exact_location_to_guest"
        Me.chkdisplay_exact_location_to_guest.Size = New System.Drawing.Size(198, 20)
        Me.chkdisplay_exact_location_to_guest.TabIndex = 26
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(12, 135)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(96, 13)
        Me.LabelControl11.TabIndex = 25
        Me.LabelControl11.Text = "deactivation_details"
        '
        'txtdeactivation_details
        '
        Me.txtdeactivation_details.Location = New System.Drawing.Point(199, 132)
        Me.txtdeactivation_details.Name = "txtdeactivation_details"
        Me.txtdeactivation_details.Size = New System.Drawing.Size(181, 20)
        Me.txtdeactivation_details.TabIndex = 24
        '
        'txtdeactivation_reason
        '
        Me.txtdeactivation_reason.Location = New System.Drawing.Point(199, 107)
        Me.txtdeactivation_reason.Margin = New System.Windows.Forms.Padding(2)
        Me.txtdeactivation_reason.Name = "txtdeactivation_reason"
        Me.txtdeactivation_reason.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtdeactivation_reason.Properties.Items.AddRange(New Object() {"new", "ready for review"})
        Me.txtdeactivation_reason.Size = New System.Drawing.Size(181, 20)
        Me.txtdeactivation_reason.TabIndex = 23
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(12, 110)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl10.TabIndex = 22
        Me.LabelControl10.Text = "deactivation_reason"
        '
        'chkhas_availability
        '
        Me.chkhas_availability.Location = New System.Drawing.Point(199, 84)
        Me.chkhas_availability.Name = "chkhas_availability"
        Me.chkhas_availability.Properties.Caption = "Active"
        Me.chkhas_availability.Size = New System.Drawing.Size(128, 20)
        Me.chkhas_availability.TabIndex = 20
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(12, 62)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(107, 13)
        Me.LabelControl9.TabIndex = 17
        Me.LabelControl9.Text = "total_inventory_count"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(12, 37)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(182, 13)
        Me.LabelControl8.TabIndex = 17
        Me.LabelControl8.Text = "requested_approval_status_category"
        Me.LabelControl8.Visible = False
        '
        'txttotal_inventory_count
        '
        Me.txttotal_inventory_count.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txttotal_inventory_count.Location = New System.Drawing.Point(199, 59)
        Me.txttotal_inventory_count.Margin = New System.Windows.Forms.Padding(2)
        Me.txttotal_inventory_count.Name = "txttotal_inventory_count"
        Me.txttotal_inventory_count.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txttotal_inventory_count.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txttotal_inventory_count.Properties.MaxValue = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.txttotal_inventory_count.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txttotal_inventory_count.Size = New System.Drawing.Size(68, 20)
        Me.txttotal_inventory_count.TabIndex = 16
        '
        'txtrequested_approval_status_category
        '
        Me.txtrequested_approval_status_category.Location = New System.Drawing.Point(199, 35)
        Me.txtrequested_approval_status_category.Margin = New System.Windows.Forms.Padding(2)
        Me.txtrequested_approval_status_category.Name = "txtrequested_approval_status_category"
        Me.txtrequested_approval_status_category.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtrequested_approval_status_category.Properties.Items.AddRange(New Object() {"", "new", "ready for review"})
        Me.txtrequested_approval_status_category.Size = New System.Drawing.Size(181, 20)
        Me.txtrequested_approval_status_category.TabIndex = 16
        Me.txtrequested_approval_status_category.Visible = False
        '
        'GroupControl4
        '
        Me.GroupControl4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl4.Controls.Add(Me.LabelControl14)
        Me.GroupControl4.Controls.Add(Me.txtwifi_password)
        Me.GroupControl4.Controls.Add(Me.LabelControl13)
        Me.GroupControl4.Controls.Add(Me.txtwifi_network)
        Me.GroupControl4.Controls.Add(Me.LabelControl12)
        Me.GroupControl4.Controls.Add(Me.txthouse_manual)
        Me.GroupControl4.Location = New System.Drawing.Point(430, 11)
        Me.GroupControl4.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(403, 215)
        Me.GroupControl4.TabIndex = 16
        Me.GroupControl4.Text = "house info"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(12, 186)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(68, 13)
        Me.LabelControl14.TabIndex = 29
        Me.LabelControl14.Text = "wifi_password"
        '
        'txtwifi_password
        '
        Me.txtwifi_password.Location = New System.Drawing.Point(199, 183)
        Me.txtwifi_password.Name = "txtwifi_password"
        Me.txtwifi_password.Properties.UseSystemPasswordChar = True
        Me.txtwifi_password.Size = New System.Drawing.Size(181, 20)
        Me.txtwifi_password.TabIndex = 28
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(12, 160)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl13.TabIndex = 27
        Me.LabelControl13.Text = "wifi_network"
        '
        'txtwifi_network
        '
        Me.txtwifi_network.Location = New System.Drawing.Point(199, 157)
        Me.txtwifi_network.Name = "txtwifi_network"
        Me.txtwifi_network.Size = New System.Drawing.Size(181, 20)
        Me.txtwifi_network.TabIndex = 26
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(12, 38)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl12.TabIndex = 25
        Me.LabelControl12.Text = "house_manual"
        '
        'txthouse_manual
        '
        Me.txthouse_manual.Location = New System.Drawing.Point(199, 35)
        Me.txthouse_manual.Name = "txthouse_manual"
        Me.txthouse_manual.Size = New System.Drawing.Size(181, 114)
        Me.txthouse_manual.TabIndex = 24
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(430, 522)
        Me.LabelControl15.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(314, 13)
        Me.LabelControl15.TabIndex = 17
        Me.LabelControl15.Text = "Fill in Geocode, adress and country to update the accommodation"
        '
        'GroupControl5
        '
        Me.GroupControl5.Controls.Add(Me.instructions)
        Me.GroupControl5.Controls.Add(Me.txtCheckinInstructions)
        Me.GroupControl5.Controls.Add(Me.LabelControl19)
        Me.GroupControl5.Controls.Add(Me.txtCheckincategory)
        Me.GroupControl5.Location = New System.Drawing.Point(11, 430)
        Me.GroupControl5.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(405, 114)
        Me.GroupControl5.TabIndex = 18
        Me.GroupControl5.Text = "Check in"
        '
        'instructions
        '
        Me.instructions.Location = New System.Drawing.Point(12, 64)
        Me.instructions.Margin = New System.Windows.Forms.Padding(2)
        Me.instructions.Name = "instructions"
        Me.instructions.Size = New System.Drawing.Size(97, 13)
        Me.instructions.TabIndex = 25
        Me.instructions.Text = "Checkin Instructions"
        '
        'txtCheckinInstructions
        '
        Me.txtCheckinInstructions.Location = New System.Drawing.Point(199, 61)
        Me.txtCheckinInstructions.Name = "txtCheckinInstructions"
        Me.txtCheckinInstructions.Size = New System.Drawing.Size(181, 20)
        Me.txtCheckinInstructions.TabIndex = 24
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(12, 37)
        Me.LabelControl19.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(62, 13)
        Me.LabelControl19.TabIndex = 17
        Me.LabelControl19.Text = "Checkin type"
        '
        'txtCheckincategory
        '
        Me.txtCheckincategory.Location = New System.Drawing.Point(199, 35)
        Me.txtCheckincategory.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCheckincategory.Name = "txtCheckincategory"
        Me.txtCheckincategory.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCheckincategory.Properties.Items.AddRange(New Object() {"", "doorman_entry", "lockbox", "smartlock", "keypad", "host_checkin", "other_checkin"})
        Me.txtCheckincategory.Size = New System.Drawing.Size(181, 20)
        Me.txtCheckincategory.TabIndex = 16
        '
        'frmAirbnbListing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(837, 600)
        Me.Controls.Add(Me.GroupControl5)
        Me.Controls.Add(Me.LabelControl15)
        Me.Controls.Add(Me.GroupControl4)
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.btnInstellen)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "frmAirbnbListing"
        Me.Text = "Listing settings"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtBeds.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBathrooms.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtbedrooms.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtroom_type_category.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtproperty_type_category.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtproperty_type_group.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsynchronization_category.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.lstAmenities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.chkdisplay_exact_location_to_guest.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdeactivation_details.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdeactivation_reason.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkhas_availability.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttotal_inventory_count.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtrequested_approval_status_category.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.txtwifi_password.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtwifi_network.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txthouse_manual.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl5.ResumeLayout(False)
        Me.GroupControl5.PerformLayout()
        CType(Me.txtCheckinInstructions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckincategory.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtsynchronization_category As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtroom_type_category As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtproperty_type_category As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtproperty_type_group As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnInstellen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBathrooms As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtbedrooms As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBeds As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lstAmenities As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txttotal_inventory_count As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtrequested_approval_status_category As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtdeactivation_reason As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkhas_availability As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtdeactivation_details As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkdisplay_exact_location_to_guest As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtwifi_password As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtwifi_network As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txthouse_manual As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents GroupControl5 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents instructions As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCheckinInstructions As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCheckincategory As DevExpress.XtraEditors.ComboBoxEdit
End Class
