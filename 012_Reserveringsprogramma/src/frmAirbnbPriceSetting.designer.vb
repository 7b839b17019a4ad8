Partial Class frmAirbnbPriceSetting
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        btnCancel = New DevExpress.XtraEditors.SimpleButton()
        btnInstellen = New DevExpress.XtraEditors.SimpleButton()
        chkPASS_THROUGH_RESORT_FEE = New DevExpress.XtraEditors.CheckEdit()
        GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        PASS_THROUGH_PET_FEECharge_type = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_PET_FEEFeeUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_PET_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_PET_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_PET_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_PET_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_CLEANING_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_CLEANING_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_CLEANING_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_CLEANING_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_CLEANING_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_CLEANING_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_UTILITY_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_UTILITY_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_UTILITY_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_UTILITY_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_UTILITY_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_UTILITY_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_AIR_CONDITIONING_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_AIR_CONDITIONING_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_AIR_CONDITIONING_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_HEATING_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_HEATING_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_HEATING_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_HEATING_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_HEATING_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_HEATING_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_WATER_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_WATER_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_WATER_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_WATER_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_WATER_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_WATER_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_ELECTRICITY_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_ELECTRICITY_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_ELECTRICITY_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_ELECTRICITY_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_ELECTRICITY_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_ELECTRICITY_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_LINEN_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_LINEN_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_LINEN_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_LINEN_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_LINEN_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_LINEN_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_COMMUNITY_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_COMMUNITY_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_COMMUNITY_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_COMMUNITY_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_COMMUNITY_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_COMMUNITY_FEE = New DevExpress.XtraEditors.CheckEdit()
        PASS_THROUGH_MANAGEMENT_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_MANAGEMENT_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_MANAGEMENT_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_MANAGEMENT_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_MANAGEMENT_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        chkPASS_THROUGH_MANAGEMENT_FEE = New DevExpress.XtraEditors.CheckEdit()
        LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        PASS_THROUGH_RESORT_FEEChargeType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_RESORT_FEEUnitType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_RESORT_FEEAmount = New DevExpress.XtraEditors.CalcEdit()
        PASS_THROUGH_RESORT_FEEAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        PASS_THROUGH_RESORT_FEEOffline = New DevExpress.XtraEditors.CheckEdit()
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        txtWeeklyPriceFactor = New DevExpress.XtraEditors.SpinEdit()
        LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        txtMonthlyPriceFactor = New DevExpress.XtraEditors.SpinEdit()
        LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        txtsecurity_deposit = New DevExpress.XtraEditors.SpinEdit()
        LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        txtCleaning_fee = New DevExpress.XtraEditors.SpinEdit()
        chkattestation = New DevExpress.XtraEditors.CheckEdit()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        txtprice_per_extra_person = New DevExpress.XtraEditors.SpinEdit()
        chkno_tot_registration_id_declaration = New DevExpress.XtraEditors.CheckEdit()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        txtguests_included = New DevExpress.XtraEditors.SpinEdit()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        txtweekend_price = New DevExpress.XtraEditors.SpinEdit()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        txtdefault_daily_price = New DevExpress.XtraEditors.SpinEdit()
        txttotid = New DevExpress.XtraEditors.TextEdit()
        txttaxid = New DevExpress.XtraEditors.TextEdit()
        lbltaxid = New DevExpress.XtraEditors.LabelControl()
        chkno_business_tax_id_declaration = New DevExpress.XtraEditors.CheckEdit()
        GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        pass_through_tourism_assessment_feeAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_tourism_assessment_feeAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_vat_gstAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_vat_gstAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_sales_taxAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_sales_taxAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_transient_occupancy_taxAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_transient_occupancy_taxAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_tourist_taxAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_tourist_taxAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_room_taxAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_room_taxAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_lodging_taxAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_lodging_taxAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_hotel_taxAmount = New DevExpress.XtraEditors.CalcEdit()
        pass_through_hotel_taxAmountType = New DevExpress.XtraEditors.ComboBoxEdit()
        pass_through_tourism_assessment_fee = New DevExpress.XtraEditors.CheckEdit()
        pass_through_vat_gst = New DevExpress.XtraEditors.CheckEdit()
        pass_through_sales_tax = New DevExpress.XtraEditors.CheckEdit()
        pass_through_transient_occupancy_tax = New DevExpress.XtraEditors.CheckEdit()
        pass_through_tourist_tax = New DevExpress.XtraEditors.CheckEdit()
        pass_through_room_tax = New DevExpress.XtraEditors.CheckEdit()
        pass_through_lodging_tax = New DevExpress.XtraEditors.CheckEdit()
        LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        pass_through_hotel_tax = New DevExpress.XtraEditors.CheckEdit()
        pass_through_hotel_taxableBase = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        pass_through_lodging_taxableBase = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        pass_through_room_taxableBase = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        pass_through_tourist_taxableBase = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        pass_through_transient_occupancy_taxableBase = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        pass_through_sales_taxableBase = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        pass_through_vat_gstBase = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        pass_through_tourism_assessment_feeBsae = New DevExpress.XtraEditors.CheckedComboBoxEdit()
        DirectCast(chkPASS_THROUGH_RESORT_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl3.SuspendLayout()
        DirectCast(PASS_THROUGH_PET_FEECharge_type.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_PET_FEEFeeUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_PET_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_PET_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_PET_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_PET_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_CLEANING_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_UTILITY_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_AIR_CONDITIONING_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_HEATING_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_HEATING_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_HEATING_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_HEATING_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_HEATING_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_HEATING_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_WATER_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_WATER_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_WATER_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_WATER_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_WATER_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_WATER_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_ELECTRICITY_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_LINEN_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_LINEN_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_LINEN_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_LINEN_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_LINEN_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_LINEN_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_COMMUNITY_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkPASS_THROUGH_MANAGEMENT_FEE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_RESORT_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_RESORT_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_RESORT_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_RESORT_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(PASS_THROUGH_RESORT_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        DirectCast(txtWeeklyPriceFactor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txtMonthlyPriceFactor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txtsecurity_deposit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txtCleaning_fee.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkattestation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txtprice_per_extra_person.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkno_tot_registration_id_declaration.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txtguests_included.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txtweekend_price.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txtdefault_daily_price.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txttotid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(txttaxid.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(chkno_business_tax_id_declaration.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl2.SuspendLayout()
        DirectCast(pass_through_tourism_assessment_feeAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_tourism_assessment_feeAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_vat_gstAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_vat_gstAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_sales_taxAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_sales_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_transient_occupancy_taxAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_transient_occupancy_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_tourist_taxAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_tourist_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_room_taxAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_room_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_lodging_taxAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_lodging_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_hotel_taxAmount.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_hotel_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_tourism_assessment_fee.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_vat_gst.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_sales_tax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_transient_occupancy_tax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_tourist_tax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_room_tax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_lodging_tax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_hotel_tax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_hotel_taxableBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_lodging_taxableBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_room_taxableBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_tourist_taxableBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_transient_occupancy_taxableBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_sales_taxableBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_vat_gstBase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(pass_through_tourism_assessment_feeBsae.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' btnCancel
        btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        btnCancel.Location = New System.Drawing.Point(726, 746)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New System.Drawing.Size(75, 23)
        btnCancel.TabIndex = 8
        btnCancel.Text = "Annuleren"
        ' btnInstellen
        btnInstellen.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        btnInstellen.Location = New System.Drawing.Point(645, 746)
        btnInstellen.Name = "btnInstellen"
        btnInstellen.Size = New System.Drawing.Size(75, 23)
        btnInstellen.TabIndex = 9
        btnInstellen.Text = "Instellen"
        ' chkPASS_THROUGH_RESORT_FEE
        chkPASS_THROUGH_RESORT_FEE.Location = New System.Drawing.Point(12, 82)
        chkPASS_THROUGH_RESORT_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_RESORT_FEE.Name = "chkPASS_THROUGH_RESORT_FEE"
        chkPASS_THROUGH_RESORT_FEE.Properties.Caption = "PASS_THROUGH_RESORT_FEE"
        chkPASS_THROUGH_RESORT_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_RESORT_FEE.TabIndex = 0
        ' GroupControl3
        GroupControl3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        GroupControl3.Controls.Add(PASS_THROUGH_PET_FEECharge_type)
        GroupControl3.Controls.Add(PASS_THROUGH_PET_FEEFeeUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_PET_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_PET_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_PET_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_PET_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_CLEANING_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_CLEANING_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_CLEANING_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_CLEANING_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_CLEANING_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_CLEANING_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_UTILITY_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_UTILITY_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_UTILITY_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_UTILITY_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_UTILITY_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_UTILITY_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_AIR_CONDITIONING_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_AIR_CONDITIONING_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_AIR_CONDITIONING_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_AIR_CONDITIONING_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_AIR_CONDITIONING_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_AIR_CONDITIONING_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_HEATING_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_HEATING_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_HEATING_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_HEATING_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_HEATING_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_HEATING_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_WATER_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_WATER_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_WATER_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_WATER_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_WATER_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_WATER_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_ELECTRICITY_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_ELECTRICITY_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_ELECTRICITY_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_ELECTRICITY_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_ELECTRICITY_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_ELECTRICITY_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_LINEN_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_LINEN_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_LINEN_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_LINEN_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_LINEN_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_LINEN_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_COMMUNITY_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_COMMUNITY_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_COMMUNITY_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_COMMUNITY_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_COMMUNITY_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_COMMUNITY_FEE)
        GroupControl3.Controls.Add(PASS_THROUGH_MANAGEMENT_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_MANAGEMENT_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_MANAGEMENT_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_MANAGEMENT_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_MANAGEMENT_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_MANAGEMENT_FEE)
        GroupControl3.Controls.Add(LabelControl10)
        GroupControl3.Controls.Add(LabelControl9)
        GroupControl3.Controls.Add(LabelControl8)
        GroupControl3.Controls.Add(LabelControl7)
        GroupControl3.Controls.Add(LabelControl6)
        GroupControl3.Controls.Add(LabelControl5)
        GroupControl3.Controls.Add(PASS_THROUGH_RESORT_FEEChargeType)
        GroupControl3.Controls.Add(PASS_THROUGH_RESORT_FEEUnitType)
        GroupControl3.Controls.Add(PASS_THROUGH_RESORT_FEEAmount)
        GroupControl3.Controls.Add(PASS_THROUGH_RESORT_FEEAmountType)
        GroupControl3.Controls.Add(PASS_THROUGH_RESORT_FEEOffline)
        GroupControl3.Controls.Add(chkPASS_THROUGH_RESORT_FEE)
        GroupControl3.Location = New System.Drawing.Point(17, 148)
        GroupControl3.Margin = New System.Windows.Forms.Padding(2)
        GroupControl3.Name = "GroupControl3"
        GroupControl3.Size = New System.Drawing.Size(784, 319)
        GroupControl3.TabIndex = 16
        GroupControl3.Text = "Standard fees"
        ' PASS_THROUGH_PET_FEECharge_type
        PASS_THROUGH_PET_FEECharge_type.Location = New System.Drawing.Point(641, 287)
        PASS_THROUGH_PET_FEECharge_type.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_PET_FEECharge_type.Name = "PASS_THROUGH_PET_FEECharge_type"
        PASS_THROUGH_PET_FEECharge_type.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_PET_FEECharge_type.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_PET_FEECharge_type.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_PET_FEECharge_type.TabIndex = 77
        ' PASS_THROUGH_PET_FEEFeeUnitType
        PASS_THROUGH_PET_FEEFeeUnitType.Location = New System.Drawing.Point(516, 287)
        PASS_THROUGH_PET_FEEFeeUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_PET_FEEFeeUnitType.Name = "PASS_THROUGH_PET_FEEFeeUnitType"
        PASS_THROUGH_PET_FEEFeeUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_PET_FEEFeeUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_PET_FEEFeeUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_PET_FEEFeeUnitType.TabIndex = 76
        ' PASS_THROUGH_PET_FEEAmount
        PASS_THROUGH_PET_FEEAmount.Location = New System.Drawing.Point(419, 287)
        PASS_THROUGH_PET_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_PET_FEEAmount.Name = "PASS_THROUGH_PET_FEEAmount"
        PASS_THROUGH_PET_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_PET_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_PET_FEEAmount.TabIndex = 75
        ' PASS_THROUGH_PET_FEEAmountType
        PASS_THROUGH_PET_FEEAmountType.Location = New System.Drawing.Point(323, 287)
        PASS_THROUGH_PET_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_PET_FEEAmountType.Name = "PASS_THROUGH_PET_FEEAmountType"
        PASS_THROUGH_PET_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_PET_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_PET_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_PET_FEEAmountType.TabIndex = 74
        ' PASS_THROUGH_PET_FEEOffline
        PASS_THROUGH_PET_FEEOffline.Location = New System.Drawing.Point(264, 287)
        PASS_THROUGH_PET_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_PET_FEEOffline.Name = "PASS_THROUGH_PET_FEEOffline"
        PASS_THROUGH_PET_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_PET_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_PET_FEEOffline.TabIndex = 73
        ' chkPASS_THROUGH_PET_FEE
        chkPASS_THROUGH_PET_FEE.Location = New System.Drawing.Point(12, 287)
        chkPASS_THROUGH_PET_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_PET_FEE.Name = "chkPASS_THROUGH_PET_FEE"
        chkPASS_THROUGH_PET_FEE.Properties.Caption = "PASS_THROUGH_PET_FEE"
        chkPASS_THROUGH_PET_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_PET_FEE.TabIndex = 72
        ' PASS_THROUGH_CLEANING_FEEChargeType
        PASS_THROUGH_CLEANING_FEEChargeType.Location = New System.Drawing.Point(641, 60)
        PASS_THROUGH_CLEANING_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_CLEANING_FEEChargeType.Name = "PASS_THROUGH_CLEANING_FEEChargeType"
        PASS_THROUGH_CLEANING_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_CLEANING_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_CLEANING_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_CLEANING_FEEChargeType.TabIndex = 71
        ' PASS_THROUGH_CLEANING_FEEUnitType
        PASS_THROUGH_CLEANING_FEEUnitType.Location = New System.Drawing.Point(516, 60)
        PASS_THROUGH_CLEANING_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_CLEANING_FEEUnitType.Name = "PASS_THROUGH_CLEANING_FEEUnitType"
        PASS_THROUGH_CLEANING_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_CLEANING_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_CLEANING_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_CLEANING_FEEUnitType.TabIndex = 70
        ' PASS_THROUGH_CLEANING_FEEAmount
        PASS_THROUGH_CLEANING_FEEAmount.Location = New System.Drawing.Point(419, 60)
        PASS_THROUGH_CLEANING_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_CLEANING_FEEAmount.Name = "PASS_THROUGH_CLEANING_FEEAmount"
        PASS_THROUGH_CLEANING_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_CLEANING_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_CLEANING_FEEAmount.TabIndex = 69
        ' PASS_THROUGH_CLEANING_FEEAmountType
        PASS_THROUGH_CLEANING_FEEAmountType.Location = New System.Drawing.Point(323, 60)
        PASS_THROUGH_CLEANING_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_CLEANING_FEEAmountType.Name = "PASS_THROUGH_CLEANING_FEEAmountType"
        PASS_THROUGH_CLEANING_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_CLEANING_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_CLEANING_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_CLEANING_FEEAmountType.TabIndex = 68
        ' PASS_THROUGH_CLEANING_FEEOffline
        PASS_THROUGH_CLEANING_FEEOffline.Location = New System.Drawing.Point(264, 60)
        PASS_THROUGH_CLEANING_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_CLEANING_FEEOffline.Name = "PASS_THROUGH_CLEANING_FEEOffline"
        PASS_THROUGH_CLEANING_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_CLEANING_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_CLEANING_FEEOffline.TabIndex = 67
        ' chkPASS_THROUGH_CLEANING_FEE
        chkPASS_THROUGH_CLEANING_FEE.Location = New System.Drawing.Point(12, 60)
        chkPASS_THROUGH_CLEANING_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_CLEANING_FEE.Name = "chkPASS_THROUGH_CLEANING_FEE"
        chkPASS_THROUGH_CLEANING_FEE.Properties.Caption = "PASS_THROUGH_CLEANING_FEE"
        chkPASS_THROUGH_CLEANING_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_CLEANING_FEE.TabIndex = 66
        ' PASS_THROUGH_UTILITY_FEEChargeType
        PASS_THROUGH_UTILITY_FEEChargeType.Location = New System.Drawing.Point(641, 263)
        PASS_THROUGH_UTILITY_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_UTILITY_FEEChargeType.Name = "PASS_THROUGH_UTILITY_FEEChargeType"
        PASS_THROUGH_UTILITY_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_UTILITY_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_UTILITY_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_UTILITY_FEEChargeType.TabIndex = 65
        ' PASS_THROUGH_UTILITY_FEEUnitType
        PASS_THROUGH_UTILITY_FEEUnitType.Location = New System.Drawing.Point(516, 263)
        PASS_THROUGH_UTILITY_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_UTILITY_FEEUnitType.Name = "PASS_THROUGH_UTILITY_FEEUnitType"
        PASS_THROUGH_UTILITY_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_UTILITY_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_UTILITY_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_UTILITY_FEEUnitType.TabIndex = 64
        ' PASS_THROUGH_UTILITY_FEEAmount
        PASS_THROUGH_UTILITY_FEEAmount.Location = New System.Drawing.Point(419, 263)
        PASS_THROUGH_UTILITY_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_UTILITY_FEEAmount.Name = "PASS_THROUGH_UTILITY_FEEAmount"
        PASS_THROUGH_UTILITY_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_UTILITY_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_UTILITY_FEEAmount.TabIndex = 63
        ' PASS_THROUGH_UTILITY_FEEAmountType
        PASS_THROUGH_UTILITY_FEEAmountType.Location = New System.Drawing.Point(323, 263)
        PASS_THROUGH_UTILITY_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_UTILITY_FEEAmountType.Name = "PASS_THROUGH_UTILITY_FEEAmountType"
        PASS_THROUGH_UTILITY_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_UTILITY_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_UTILITY_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_UTILITY_FEEAmountType.TabIndex = 62
        ' PASS_THROUGH_UTILITY_FEEOffline
        PASS_THROUGH_UTILITY_FEEOffline.Location = New System.Drawing.Point(264, 263)
        PASS_THROUGH_UTILITY_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_UTILITY_FEEOffline.Name = "PASS_THROUGH_UTILITY_FEEOffline"
        PASS_THROUGH_UTILITY_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_UTILITY_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_UTILITY_FEEOffline.TabIndex = 61
        ' chkPASS_THROUGH_UTILITY_FEE
        chkPASS_THROUGH_UTILITY_FEE.Location = New System.Drawing.Point(12, 263)
        chkPASS_THROUGH_UTILITY_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_UTILITY_FEE.Name = "chkPASS_THROUGH_UTILITY_FEE"
        chkPASS_THROUGH_UTILITY_FEE.Properties.Caption = "PASS_THROUGH_UTILITY_FEE"
        chkPASS_THROUGH_UTILITY_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_UTILITY_FEE.TabIndex = 60
        ' PASS_THROUGH_AIR_CONDITIONING_FEEChargeType
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Location = New System.Drawing.Point(641, 241)
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Name = "PASS_THROUGH_AIR_CONDITIONING_FEEChargeType"
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.TabIndex = 59
        ' PASS_THROUGH_AIR_CONDITIONING_FEEUnitType
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Location = New System.Drawing.Point(516, 241)
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Name = "PASS_THROUGH_AIR_CONDITIONING_FEEUnitType"
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.TabIndex = 58
        ' PASS_THROUGH_AIR_CONDITIONING_FEEAmount
        PASS_THROUGH_AIR_CONDITIONING_FEEAmount.Location = New System.Drawing.Point(419, 241)
        PASS_THROUGH_AIR_CONDITIONING_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_AIR_CONDITIONING_FEEAmount.Name = "PASS_THROUGH_AIR_CONDITIONING_FEEAmount"
        PASS_THROUGH_AIR_CONDITIONING_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_AIR_CONDITIONING_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_AIR_CONDITIONING_FEEAmount.TabIndex = 57
        ' PASS_THROUGH_AIR_CONDITIONING_FEEAmountType
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Location = New System.Drawing.Point(323, 241)
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Name = "PASS_THROUGH_AIR_CONDITIONING_FEEAmountType"
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.TabIndex = 56
        ' PASS_THROUGH_AIR_CONDITIONING_FEEOffline
        PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Location = New System.Drawing.Point(264, 240)
        PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Name = "PASS_THROUGH_AIR_CONDITIONING_FEEOffline"
        PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_AIR_CONDITIONING_FEEOffline.TabIndex = 55
        ' chkPASS_THROUGH_AIR_CONDITIONING_FEE
        chkPASS_THROUGH_AIR_CONDITIONING_FEE.Location = New System.Drawing.Point(12, 240)
        chkPASS_THROUGH_AIR_CONDITIONING_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_AIR_CONDITIONING_FEE.Name = "chkPASS_THROUGH_AIR_CONDITIONING_FEE"
        chkPASS_THROUGH_AIR_CONDITIONING_FEE.Properties.Caption = "PASS_THROUGH_AIR_CONDITIONING_FEE"
        chkPASS_THROUGH_AIR_CONDITIONING_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_AIR_CONDITIONING_FEE.TabIndex = 54
        ' PASS_THROUGH_HEATING_FEEChargeType
        PASS_THROUGH_HEATING_FEEChargeType.Location = New System.Drawing.Point(641, 218)
        PASS_THROUGH_HEATING_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_HEATING_FEEChargeType.Name = "PASS_THROUGH_HEATING_FEEChargeType"
        PASS_THROUGH_HEATING_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_HEATING_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_HEATING_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_HEATING_FEEChargeType.TabIndex = 53
        ' PASS_THROUGH_HEATING_FEEUnitType
        PASS_THROUGH_HEATING_FEEUnitType.Location = New System.Drawing.Point(516, 218)
        PASS_THROUGH_HEATING_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_HEATING_FEEUnitType.Name = "PASS_THROUGH_HEATING_FEEUnitType"
        PASS_THROUGH_HEATING_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_HEATING_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_HEATING_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_HEATING_FEEUnitType.TabIndex = 52
        ' PASS_THROUGH_HEATING_FEEAmount
        PASS_THROUGH_HEATING_FEEAmount.Location = New System.Drawing.Point(419, 218)
        PASS_THROUGH_HEATING_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_HEATING_FEEAmount.Name = "PASS_THROUGH_HEATING_FEEAmount"
        PASS_THROUGH_HEATING_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_HEATING_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_HEATING_FEEAmount.TabIndex = 51
        ' PASS_THROUGH_HEATING_FEEAmountType
        PASS_THROUGH_HEATING_FEEAmountType.Location = New System.Drawing.Point(323, 218)
        PASS_THROUGH_HEATING_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_HEATING_FEEAmountType.Name = "PASS_THROUGH_HEATING_FEEAmountType"
        PASS_THROUGH_HEATING_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_HEATING_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_HEATING_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_HEATING_FEEAmountType.TabIndex = 50
        ' PASS_THROUGH_HEATING_FEEOffline
        PASS_THROUGH_HEATING_FEEOffline.Location = New System.Drawing.Point(264, 218)
        PASS_THROUGH_HEATING_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_HEATING_FEEOffline.Name = "PASS_THROUGH_HEATING_FEEOffline"
        PASS_THROUGH_HEATING_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_HEATING_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_HEATING_FEEOffline.TabIndex = 49
        ' chkPASS_THROUGH_HEATING_FEE
        chkPASS_THROUGH_HEATING_FEE.Location = New System.Drawing.Point(12, 218)
        chkPASS_THROUGH_HEATING_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_HEATING_FEE.Name = "chkPASS_THROUGH_HEATING_FEE"
        chkPASS_THROUGH_HEATING_FEE.Properties.Caption = "PASS_THROUGH_HEATING_FEE"
        chkPASS_THROUGH_HEATING_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_HEATING_FEE.TabIndex = 48
        ' PASS_THROUGH_WATER_FEEChargeType
        PASS_THROUGH_WATER_FEEChargeType.Location = New System.Drawing.Point(641, 196)
        PASS_THROUGH_WATER_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_WATER_FEEChargeType.Name = "PASS_THROUGH_WATER_FEEChargeType"
        PASS_THROUGH_WATER_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_WATER_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_WATER_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_WATER_FEEChargeType.TabIndex = 47
        ' PASS_THROUGH_WATER_FEEUnitType
        PASS_THROUGH_WATER_FEEUnitType.Location = New System.Drawing.Point(516, 196)
        PASS_THROUGH_WATER_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_WATER_FEEUnitType.Name = "PASS_THROUGH_WATER_FEEUnitType"
        PASS_THROUGH_WATER_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_WATER_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_WATER_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_WATER_FEEUnitType.TabIndex = 46
        ' PASS_THROUGH_WATER_FEEAmount
        PASS_THROUGH_WATER_FEEAmount.Location = New System.Drawing.Point(419, 196)
        PASS_THROUGH_WATER_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_WATER_FEEAmount.Name = "PASS_THROUGH_WATER_FEEAmount"
        PASS_THROUGH_WATER_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_WATER_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_WATER_FEEAmount.TabIndex = 45
        ' PASS_THROUGH_WATER_FEEAmountType
        PASS_THROUGH_WATER_FEEAmountType.Location = New System.Drawing.Point(323, 196)
        PASS_THROUGH_WATER_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_WATER_FEEAmountType.Name = "PASS_THROUGH_WATER_FEEAmountType"
        PASS_THROUGH_WATER_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_WATER_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_WATER_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_WATER_FEEAmountType.TabIndex = 44
        ' PASS_THROUGH_WATER_FEEOffline
        PASS_THROUGH_WATER_FEEOffline.Location = New System.Drawing.Point(264, 195)
        PASS_THROUGH_WATER_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_WATER_FEEOffline.Name = "PASS_THROUGH_WATER_FEEOffline"
        PASS_THROUGH_WATER_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_WATER_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_WATER_FEEOffline.TabIndex = 43
        ' chkPASS_THROUGH_WATER_FEE
        chkPASS_THROUGH_WATER_FEE.Location = New System.Drawing.Point(12, 195)
        chkPASS_THROUGH_WATER_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_WATER_FEE.Name = "chkPASS_THROUGH_WATER_FEE"
        chkPASS_THROUGH_WATER_FEE.Properties.Caption = "PASS_THROUGH_WATER_FEE"
        chkPASS_THROUGH_WATER_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_WATER_FEE.TabIndex = 42
        ' PASS_THROUGH_ELECTRICITY_FEEChargeType
        PASS_THROUGH_ELECTRICITY_FEEChargeType.Location = New System.Drawing.Point(641, 173)
        PASS_THROUGH_ELECTRICITY_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_ELECTRICITY_FEEChargeType.Name = "PASS_THROUGH_ELECTRICITY_FEEChargeType"
        PASS_THROUGH_ELECTRICITY_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_ELECTRICITY_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_ELECTRICITY_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_ELECTRICITY_FEEChargeType.TabIndex = 41
        ' PASS_THROUGH_ELECTRICITY_FEEUnitType
        PASS_THROUGH_ELECTRICITY_FEEUnitType.Location = New System.Drawing.Point(516, 173)
        PASS_THROUGH_ELECTRICITY_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_ELECTRICITY_FEEUnitType.Name = "PASS_THROUGH_ELECTRICITY_FEEUnitType"
        PASS_THROUGH_ELECTRICITY_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_ELECTRICITY_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_ELECTRICITY_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_ELECTRICITY_FEEUnitType.TabIndex = 40
        ' PASS_THROUGH_ELECTRICITY_FEEAmount
        PASS_THROUGH_ELECTRICITY_FEEAmount.Location = New System.Drawing.Point(419, 173)
        PASS_THROUGH_ELECTRICITY_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_ELECTRICITY_FEEAmount.Name = "PASS_THROUGH_ELECTRICITY_FEEAmount"
        PASS_THROUGH_ELECTRICITY_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_ELECTRICITY_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_ELECTRICITY_FEEAmount.TabIndex = 39
        ' PASS_THROUGH_ELECTRICITY_FEEAmountType
        PASS_THROUGH_ELECTRICITY_FEEAmountType.Location = New System.Drawing.Point(323, 173)
        PASS_THROUGH_ELECTRICITY_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_ELECTRICITY_FEEAmountType.Name = "PASS_THROUGH_ELECTRICITY_FEEAmountType"
        PASS_THROUGH_ELECTRICITY_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_ELECTRICITY_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_ELECTRICITY_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_ELECTRICITY_FEEAmountType.TabIndex = 38
        ' PASS_THROUGH_ELECTRICITY_FEEOffline
        PASS_THROUGH_ELECTRICITY_FEEOffline.Location = New System.Drawing.Point(264, 172)
        PASS_THROUGH_ELECTRICITY_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_ELECTRICITY_FEEOffline.Name = "PASS_THROUGH_ELECTRICITY_FEEOffline"
        PASS_THROUGH_ELECTRICITY_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_ELECTRICITY_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_ELECTRICITY_FEEOffline.TabIndex = 37
        ' chkPASS_THROUGH_ELECTRICITY_FEE
        chkPASS_THROUGH_ELECTRICITY_FEE.Location = New System.Drawing.Point(12, 172)
        chkPASS_THROUGH_ELECTRICITY_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_ELECTRICITY_FEE.Name = "chkPASS_THROUGH_ELECTRICITY_FEE"
        chkPASS_THROUGH_ELECTRICITY_FEE.Properties.Caption = "PASS_THROUGH_ELECTRICITY_FEE"
        chkPASS_THROUGH_ELECTRICITY_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_ELECTRICITY_FEE.TabIndex = 36
        ' PASS_THROUGH_LINEN_FEEChargeType
        PASS_THROUGH_LINEN_FEEChargeType.Location = New System.Drawing.Point(641, 151)
        PASS_THROUGH_LINEN_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_LINEN_FEEChargeType.Name = "PASS_THROUGH_LINEN_FEEChargeType"
        PASS_THROUGH_LINEN_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_LINEN_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_LINEN_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_LINEN_FEEChargeType.TabIndex = 35
        ' PASS_THROUGH_LINEN_FEEUnitType
        PASS_THROUGH_LINEN_FEEUnitType.Location = New System.Drawing.Point(516, 151)
        PASS_THROUGH_LINEN_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_LINEN_FEEUnitType.Name = "PASS_THROUGH_LINEN_FEEUnitType"
        PASS_THROUGH_LINEN_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_LINEN_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_LINEN_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_LINEN_FEEUnitType.TabIndex = 34
        ' PASS_THROUGH_LINEN_FEEAmount
        PASS_THROUGH_LINEN_FEEAmount.Location = New System.Drawing.Point(419, 151)
        PASS_THROUGH_LINEN_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_LINEN_FEEAmount.Name = "PASS_THROUGH_LINEN_FEEAmount"
        PASS_THROUGH_LINEN_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_LINEN_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_LINEN_FEEAmount.TabIndex = 33
        ' PASS_THROUGH_LINEN_FEEAmountType
        PASS_THROUGH_LINEN_FEEAmountType.Location = New System.Drawing.Point(323, 151)
        PASS_THROUGH_LINEN_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_LINEN_FEEAmountType.Name = "PASS_THROUGH_LINEN_FEEAmountType"
        PASS_THROUGH_LINEN_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_LINEN_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_LINEN_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_LINEN_FEEAmountType.TabIndex = 32
        ' PASS_THROUGH_LINEN_FEEOffline
        PASS_THROUGH_LINEN_FEEOffline.Location = New System.Drawing.Point(264, 150)
        PASS_THROUGH_LINEN_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_LINEN_FEEOffline.Name = "PASS_THROUGH_LINEN_FEEOffline"
        PASS_THROUGH_LINEN_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_LINEN_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_LINEN_FEEOffline.TabIndex = 31
        ' chkPASS_THROUGH_LINEN_FEE
        chkPASS_THROUGH_LINEN_FEE.Location = New System.Drawing.Point(12, 150)
        chkPASS_THROUGH_LINEN_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_LINEN_FEE.Name = "chkPASS_THROUGH_LINEN_FEE"
        chkPASS_THROUGH_LINEN_FEE.Properties.Caption = "PASS_THROUGH_LINEN_FEE"
        chkPASS_THROUGH_LINEN_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_LINEN_FEE.TabIndex = 30
        ' PASS_THROUGH_COMMUNITY_FEEChargeType
        PASS_THROUGH_COMMUNITY_FEEChargeType.Location = New System.Drawing.Point(641, 128)
        PASS_THROUGH_COMMUNITY_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_COMMUNITY_FEEChargeType.Name = "PASS_THROUGH_COMMUNITY_FEEChargeType"
        PASS_THROUGH_COMMUNITY_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_COMMUNITY_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_COMMUNITY_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_COMMUNITY_FEEChargeType.TabIndex = 29
        ' PASS_THROUGH_COMMUNITY_FEEUnitType
        PASS_THROUGH_COMMUNITY_FEEUnitType.Location = New System.Drawing.Point(516, 128)
        PASS_THROUGH_COMMUNITY_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_COMMUNITY_FEEUnitType.Name = "PASS_THROUGH_COMMUNITY_FEEUnitType"
        PASS_THROUGH_COMMUNITY_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_COMMUNITY_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_COMMUNITY_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_COMMUNITY_FEEUnitType.TabIndex = 28
        ' PASS_THROUGH_COMMUNITY_FEEAmount
        PASS_THROUGH_COMMUNITY_FEEAmount.Location = New System.Drawing.Point(419, 128)
        PASS_THROUGH_COMMUNITY_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_COMMUNITY_FEEAmount.Name = "PASS_THROUGH_COMMUNITY_FEEAmount"
        PASS_THROUGH_COMMUNITY_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_COMMUNITY_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_COMMUNITY_FEEAmount.TabIndex = 27
        ' PASS_THROUGH_COMMUNITY_FEEAmountType
        PASS_THROUGH_COMMUNITY_FEEAmountType.Location = New System.Drawing.Point(323, 128)
        PASS_THROUGH_COMMUNITY_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_COMMUNITY_FEEAmountType.Name = "PASS_THROUGH_COMMUNITY_FEEAmountType"
        PASS_THROUGH_COMMUNITY_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_COMMUNITY_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_COMMUNITY_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_COMMUNITY_FEEAmountType.TabIndex = 26
        ' PASS_THROUGH_COMMUNITY_FEEOffline
        PASS_THROUGH_COMMUNITY_FEEOffline.Location = New System.Drawing.Point(264, 127)
        PASS_THROUGH_COMMUNITY_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_COMMUNITY_FEEOffline.Name = "PASS_THROUGH_COMMUNITY_FEEOffline"
        PASS_THROUGH_COMMUNITY_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_COMMUNITY_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_COMMUNITY_FEEOffline.TabIndex = 25
        ' chkPASS_THROUGH_COMMUNITY_FEE
        chkPASS_THROUGH_COMMUNITY_FEE.Location = New System.Drawing.Point(12, 127)
        chkPASS_THROUGH_COMMUNITY_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_COMMUNITY_FEE.Name = "chkPASS_THROUGH_COMMUNITY_FEE"
        chkPASS_THROUGH_COMMUNITY_FEE.Properties.Caption = "PASS_THROUGH_COMMUNITY_FEE"
        chkPASS_THROUGH_COMMUNITY_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_COMMUNITY_FEE.TabIndex = 24
        ' PASS_THROUGH_MANAGEMENT_FEEChargeType
        PASS_THROUGH_MANAGEMENT_FEEChargeType.Location = New System.Drawing.Point(641, 105)
        PASS_THROUGH_MANAGEMENT_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_MANAGEMENT_FEEChargeType.Name = "PASS_THROUGH_MANAGEMENT_FEEChargeType"
        PASS_THROUGH_MANAGEMENT_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_MANAGEMENT_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_MANAGEMENT_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_MANAGEMENT_FEEChargeType.TabIndex = 23
        ' PASS_THROUGH_MANAGEMENT_FEEUnitType
        PASS_THROUGH_MANAGEMENT_FEEUnitType.Location = New System.Drawing.Point(516, 105)
        PASS_THROUGH_MANAGEMENT_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_MANAGEMENT_FEEUnitType.Name = "PASS_THROUGH_MANAGEMENT_FEEUnitType"
        PASS_THROUGH_MANAGEMENT_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_MANAGEMENT_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_MANAGEMENT_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_MANAGEMENT_FEEUnitType.TabIndex = 22
        ' PASS_THROUGH_MANAGEMENT_FEEAmount
        PASS_THROUGH_MANAGEMENT_FEEAmount.Location = New System.Drawing.Point(419, 105)
        PASS_THROUGH_MANAGEMENT_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_MANAGEMENT_FEEAmount.Name = "PASS_THROUGH_MANAGEMENT_FEEAmount"
        PASS_THROUGH_MANAGEMENT_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_MANAGEMENT_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_MANAGEMENT_FEEAmount.TabIndex = 21
        ' PASS_THROUGH_MANAGEMENT_FEEAmountType
        PASS_THROUGH_MANAGEMENT_FEEAmountType.Location = New System.Drawing.Point(323, 105)
        PASS_THROUGH_MANAGEMENT_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_MANAGEMENT_FEEAmountType.Name = "PASS_THROUGH_MANAGEMENT_FEEAmountType"
        PASS_THROUGH_MANAGEMENT_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_MANAGEMENT_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_MANAGEMENT_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_MANAGEMENT_FEEAmountType.TabIndex = 20
        ' PASS_THROUGH_MANAGEMENT_FEEOffline
        PASS_THROUGH_MANAGEMENT_FEEOffline.Location = New System.Drawing.Point(264, 105)
        PASS_THROUGH_MANAGEMENT_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_MANAGEMENT_FEEOffline.Name = "PASS_THROUGH_MANAGEMENT_FEEOffline"
        PASS_THROUGH_MANAGEMENT_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_MANAGEMENT_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_MANAGEMENT_FEEOffline.TabIndex = 19
        ' chkPASS_THROUGH_MANAGEMENT_FEE
        chkPASS_THROUGH_MANAGEMENT_FEE.Location = New System.Drawing.Point(12, 105)
        chkPASS_THROUGH_MANAGEMENT_FEE.Margin = New System.Windows.Forms.Padding(2)
        chkPASS_THROUGH_MANAGEMENT_FEE.Name = "chkPASS_THROUGH_MANAGEMENT_FEE"
        chkPASS_THROUGH_MANAGEMENT_FEE.Properties.Caption = "PASS_THROUGH_MANAGEMENT_FEE"
        chkPASS_THROUGH_MANAGEMENT_FEE.Size = New System.Drawing.Size(237, 20)
        chkPASS_THROUGH_MANAGEMENT_FEE.TabIndex = 18
        ' LabelControl10
        LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl10.Appearance.Options.UseFont = True
        LabelControl10.Location = New System.Drawing.Point(641, 33)
        LabelControl10.Margin = New System.Windows.Forms.Padding(2)
        LabelControl10.Name = "LabelControl10"
        LabelControl10.Size = New System.Drawing.Size(72, 13)
        LabelControl10.TabIndex = 17
        LabelControl10.Text = "charge_type"
        ' LabelControl9
        LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl9.Appearance.Options.UseFont = True
        LabelControl9.Location = New System.Drawing.Point(516, 33)
        LabelControl9.Margin = New System.Windows.Forms.Padding(2)
        LabelControl9.Name = "LabelControl9"
        LabelControl9.Size = New System.Drawing.Size(80, 13)
        LabelControl9.TabIndex = 16
        LabelControl9.Text = "fee_unit_type"
        ' LabelControl8
        LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl8.Appearance.Options.UseFont = True
        LabelControl8.Location = New System.Drawing.Point(419, 33)
        LabelControl8.Margin = New System.Windows.Forms.Padding(2)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New System.Drawing.Size(44, 13)
        LabelControl8.TabIndex = 15
        LabelControl8.Text = "amount"
        ' LabelControl7
        LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl7.Appearance.Options.UseFont = True
        LabelControl7.Location = New System.Drawing.Point(321, 33)
        LabelControl7.Margin = New System.Windows.Forms.Padding(2)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New System.Drawing.Size(77, 13)
        LabelControl7.TabIndex = 14
        LabelControl7.Text = "amount_type"
        ' LabelControl6
        LabelControl6.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl6.Appearance.Options.UseFont = True
        LabelControl6.Location = New System.Drawing.Point(264, 33)
        LabelControl6.Margin = New System.Windows.Forms.Padding(2)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New System.Drawing.Size(35, 13)
        LabelControl6.TabIndex = 13
        LabelControl6.Text = "offline"
        ' LabelControl5
        LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl5.Appearance.Options.UseFont = True
        LabelControl5.Location = New System.Drawing.Point(12, 33)
        LabelControl5.Margin = New System.Windows.Forms.Padding(2)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New System.Drawing.Size(51, 13)
        LabelControl5.TabIndex = 12
        LabelControl5.Text = "fee_type"
        ' PASS_THROUGH_RESORT_FEEChargeType
        PASS_THROUGH_RESORT_FEEChargeType.Location = New System.Drawing.Point(641, 83)
        PASS_THROUGH_RESORT_FEEChargeType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_RESORT_FEEChargeType.Name = "PASS_THROUGH_RESORT_FEEChargeType"
        PASS_THROUGH_RESORT_FEEChargeType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_RESORT_FEEChargeType.Properties.Items.AddRange(New Object() {"PER_GROUP", "PER_PERSON"})
        PASS_THROUGH_RESORT_FEEChargeType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_RESORT_FEEChargeType.TabIndex = 7
        ' PASS_THROUGH_RESORT_FEEUnitType
        PASS_THROUGH_RESORT_FEEUnitType.Location = New System.Drawing.Point(516, 83)
        PASS_THROUGH_RESORT_FEEUnitType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_RESORT_FEEUnitType.Name = "PASS_THROUGH_RESORT_FEEUnitType"
        PASS_THROUGH_RESORT_FEEUnitType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_RESORT_FEEUnitType.Properties.Items.AddRange(New Object() {"PER_KILOWATT_HOUR", "PER_LITER", "PER_CUBIC_METER"})
        PASS_THROUGH_RESORT_FEEUnitType.Size = New System.Drawing.Size(111, 20)
        PASS_THROUGH_RESORT_FEEUnitType.TabIndex = 6
        ' PASS_THROUGH_RESORT_FEEAmount
        PASS_THROUGH_RESORT_FEEAmount.Location = New System.Drawing.Point(419, 83)
        PASS_THROUGH_RESORT_FEEAmount.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_RESORT_FEEAmount.Name = "PASS_THROUGH_RESORT_FEEAmount"
        PASS_THROUGH_RESORT_FEEAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_RESORT_FEEAmount.Size = New System.Drawing.Size(83, 20)
        PASS_THROUGH_RESORT_FEEAmount.TabIndex = 5
        ' PASS_THROUGH_RESORT_FEEAmountType
        PASS_THROUGH_RESORT_FEEAmountType.Location = New System.Drawing.Point(323, 83)
        PASS_THROUGH_RESORT_FEEAmountType.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_RESORT_FEEAmountType.Name = "PASS_THROUGH_RESORT_FEEAmountType"
        PASS_THROUGH_RESORT_FEEAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        PASS_THROUGH_RESORT_FEEAmountType.Properties.Items.AddRange(New Object() {"FLAT", "PERCENT"})
        PASS_THROUGH_RESORT_FEEAmountType.Size = New System.Drawing.Size(86, 20)
        PASS_THROUGH_RESORT_FEEAmountType.TabIndex = 4
        ' PASS_THROUGH_RESORT_FEEOffline
        PASS_THROUGH_RESORT_FEEOffline.Location = New System.Drawing.Point(264, 82)
        PASS_THROUGH_RESORT_FEEOffline.Margin = New System.Windows.Forms.Padding(2)
        PASS_THROUGH_RESORT_FEEOffline.Name = "PASS_THROUGH_RESORT_FEEOffline"
        PASS_THROUGH_RESORT_FEEOffline.Properties.Caption = "Offline"
        PASS_THROUGH_RESORT_FEEOffline.Size = New System.Drawing.Size(68, 20)
        PASS_THROUGH_RESORT_FEEOffline.TabIndex = 2
        ' GroupControl1
        GroupControl1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        GroupControl1.Controls.Add(LabelControl19)
        GroupControl1.Controls.Add(txtWeeklyPriceFactor)
        GroupControl1.Controls.Add(LabelControl18)
        GroupControl1.Controls.Add(txtMonthlyPriceFactor)
        GroupControl1.Controls.Add(LabelControl17)
        GroupControl1.Controls.Add(txtsecurity_deposit)
        GroupControl1.Controls.Add(LabelControl11)
        GroupControl1.Controls.Add(txtCleaning_fee)
        GroupControl1.Controls.Add(chkattestation)
        GroupControl1.Controls.Add(LabelControl4)
        GroupControl1.Controls.Add(txtprice_per_extra_person)
        GroupControl1.Controls.Add(chkno_tot_registration_id_declaration)
        GroupControl1.Controls.Add(LabelControl3)
        GroupControl1.Controls.Add(txtguests_included)
        GroupControl1.Controls.Add(LabelControl2)
        GroupControl1.Controls.Add(LabelControl15)
        GroupControl1.Controls.Add(txtweekend_price)
        GroupControl1.Controls.Add(LabelControl1)
        GroupControl1.Controls.Add(txtdefault_daily_price)
        GroupControl1.Controls.Add(txttotid)
        GroupControl1.Controls.Add(txttaxid)
        GroupControl1.Controls.Add(lbltaxid)
        GroupControl1.Controls.Add(chkno_business_tax_id_declaration)
        GroupControl1.Location = New System.Drawing.Point(17, 8)
        GroupControl1.Margin = New System.Windows.Forms.Padding(2)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New System.Drawing.Size(784, 136)
        GroupControl1.TabIndex = 14
        GroupControl1.Text = "Price"
        ' LabelControl19
        LabelControl19.Location = New System.Drawing.Point(229, 112)
        LabelControl19.Margin = New System.Windows.Forms.Padding(2)
        LabelControl19.Name = "LabelControl19"
        LabelControl19.Size = New System.Drawing.Size(97, 13)
        LabelControl19.TabIndex = 78
        LabelControl19.Text = "weekly_price_factor"
        ' txtWeeklyPriceFactor
        txtWeeklyPriceFactor.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        txtWeeklyPriceFactor.Location = New System.Drawing.Point(341, 109)
        txtWeeklyPriceFactor.Margin = New System.Windows.Forms.Padding(2)
        txtWeeklyPriceFactor.Name = "txtWeeklyPriceFactor"
        txtWeeklyPriceFactor.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        txtWeeklyPriceFactor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtWeeklyPriceFactor.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtWeeklyPriceFactor.Properties.Increment = 0.1D
        txtWeeklyPriceFactor.Properties.MaxValue = 1D
        txtWeeklyPriceFactor.Size = New System.Drawing.Size(57, 20)
        txtWeeklyPriceFactor.TabIndex = 77
        ' LabelControl18
        LabelControl18.Location = New System.Drawing.Point(229, 88)
        LabelControl18.Margin = New System.Windows.Forms.Padding(2)
        LabelControl18.Name = "LabelControl18"
        LabelControl18.Size = New System.Drawing.Size(102, 13)
        LabelControl18.TabIndex = 76
        LabelControl18.Text = "monthly_price_factor"
        ' txtMonthlyPriceFactor
        txtMonthlyPriceFactor.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        txtMonthlyPriceFactor.Location = New System.Drawing.Point(341, 85)
        txtMonthlyPriceFactor.Margin = New System.Windows.Forms.Padding(2)
        txtMonthlyPriceFactor.Name = "txtMonthlyPriceFactor"
        txtMonthlyPriceFactor.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        txtMonthlyPriceFactor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtMonthlyPriceFactor.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtMonthlyPriceFactor.Properties.Increment = 0.1D
        txtMonthlyPriceFactor.Properties.MaxValue = 1D
        txtMonthlyPriceFactor.Size = New System.Drawing.Size(57, 20)
        txtMonthlyPriceFactor.TabIndex = 75
        ' LabelControl17
        LabelControl17.Location = New System.Drawing.Point(228, 61)
        LabelControl17.Margin = New System.Windows.Forms.Padding(2)
        LabelControl17.Name = "LabelControl17"
        LabelControl17.Size = New System.Drawing.Size(79, 13)
        LabelControl17.TabIndex = 74
        LabelControl17.Text = "security_deposit"
        LabelControl17.Visible = False
        ' txtsecurity_deposit
        txtsecurity_deposit.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        txtsecurity_deposit.Location = New System.Drawing.Point(325, 60)
        txtsecurity_deposit.Margin = New System.Windows.Forms.Padding(2)
        txtsecurity_deposit.Name = "txtsecurity_deposit"
        txtsecurity_deposit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtsecurity_deposit.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtsecurity_deposit.Properties.MaxValue = 300D
        txtsecurity_deposit.Size = New System.Drawing.Size(73, 20)
        txtsecurity_deposit.TabIndex = 73
        txtsecurity_deposit.Visible = False
        ' LabelControl11
        LabelControl11.Location = New System.Drawing.Point(228, 37)
        LabelControl11.Margin = New System.Windows.Forms.Padding(2)
        LabelControl11.Name = "LabelControl11"
        LabelControl11.Size = New System.Drawing.Size(61, 13)
        LabelControl11.TabIndex = 72
        LabelControl11.Text = "cleaning_fee"
        ' txtCleaning_fee
        txtCleaning_fee.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        txtCleaning_fee.Location = New System.Drawing.Point(325, 36)
        txtCleaning_fee.Margin = New System.Windows.Forms.Padding(2)
        txtCleaning_fee.Name = "txtCleaning_fee"
        txtCleaning_fee.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtCleaning_fee.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtCleaning_fee.Properties.MaxValue = 300D
        txtCleaning_fee.Size = New System.Drawing.Size(73, 20)
        txtCleaning_fee.TabIndex = 71
        ' chkattestation
        chkattestation.Location = New System.Drawing.Point(478, 81)
        chkattestation.Margin = New System.Windows.Forms.Padding(2)
        chkattestation.Name = "chkattestation"
        chkattestation.Properties.Caption = "attestation"
        chkattestation.Size = New System.Drawing.Size(236, 20)
        chkattestation.TabIndex = 70
        ' LabelControl4
        LabelControl4.Location = New System.Drawing.Point(12, 107)
        LabelControl4.Margin = New System.Windows.Forms.Padding(2)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New System.Drawing.Size(116, 13)
        LabelControl4.TabIndex = 11
        LabelControl4.Text = "price_per_extra_person"
        ' txtprice_per_extra_person
        txtprice_per_extra_person.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        txtprice_per_extra_person.Location = New System.Drawing.Point(132, 104)
        txtprice_per_extra_person.Margin = New System.Windows.Forms.Padding(2)
        txtprice_per_extra_person.Name = "txtprice_per_extra_person"
        txtprice_per_extra_person.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtprice_per_extra_person.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtprice_per_extra_person.Properties.MaxValue = 300D
        txtprice_per_extra_person.Size = New System.Drawing.Size(68, 20)
        txtprice_per_extra_person.TabIndex = 10
        ' chkno_tot_registration_id_declaration
        chkno_tot_registration_id_declaration.Location = New System.Drawing.Point(587, 57)
        chkno_tot_registration_id_declaration.Margin = New System.Windows.Forms.Padding(2)
        chkno_tot_registration_id_declaration.Name = "chkno_tot_registration_id_declaration"
        chkno_tot_registration_id_declaration.Properties.Caption = "no_tot_registration_id_declaration"
        chkno_tot_registration_id_declaration.Size = New System.Drawing.Size(236, 20)
        chkno_tot_registration_id_declaration.TabIndex = 69
        ' LabelControl3
        LabelControl3.Location = New System.Drawing.Point(12, 83)
        LabelControl3.Margin = New System.Windows.Forms.Padding(2)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New System.Drawing.Size(77, 13)
        LabelControl3.TabIndex = 9
        LabelControl3.Text = "guests_included"
        ' txtguests_included
        txtguests_included.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        txtguests_included.Location = New System.Drawing.Point(132, 81)
        txtguests_included.Margin = New System.Windows.Forms.Padding(2)
        txtguests_included.Name = "txtguests_included"
        txtguests_included.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtguests_included.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtguests_included.Properties.MaxValue = 25000D
        txtguests_included.Properties.MinValue = 1D
        txtguests_included.Size = New System.Drawing.Size(68, 20)
        txtguests_included.TabIndex = 8
        ' LabelControl2
        LabelControl2.Location = New System.Drawing.Point(12, 60)
        LabelControl2.Margin = New System.Windows.Forms.Padding(2)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New System.Drawing.Size(72, 13)
        LabelControl2.TabIndex = 7
        LabelControl2.Text = "weekend_price"
        ' LabelControl15
        LabelControl15.Location = New System.Drawing.Point(438, 60)
        LabelControl15.Margin = New System.Windows.Forms.Padding(2)
        LabelControl15.Name = "LabelControl15"
        LabelControl15.Size = New System.Drawing.Size(25, 13)
        LabelControl15.TabIndex = 68
        LabelControl15.Text = "tot id"
        LabelControl15.Visible = False
        ' txtweekend_price
        txtweekend_price.EditValue = New Decimal(New Integer() {10, 0, 0, 0})
        txtweekend_price.Location = New System.Drawing.Point(132, 57)
        txtweekend_price.Margin = New System.Windows.Forms.Padding(2)
        txtweekend_price.Name = "txtweekend_price"
        txtweekend_price.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtweekend_price.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtweekend_price.Properties.MaxValue = 25000D
        txtweekend_price.Properties.MinValue = 10D
        txtweekend_price.Size = New System.Drawing.Size(68, 20)
        txtweekend_price.TabIndex = 6
        ' LabelControl1
        LabelControl1.Location = New System.Drawing.Point(12, 37)
        LabelControl1.Margin = New System.Windows.Forms.Padding(2)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New System.Drawing.Size(91, 13)
        LabelControl1.TabIndex = 5
        LabelControl1.Text = "default_daily_price"
        ' txtdefault_daily_price
        txtdefault_daily_price.EditValue = New Decimal(New Integer() {10, 0, 0, 0})
        txtdefault_daily_price.Location = New System.Drawing.Point(132, 34)
        txtdefault_daily_price.Margin = New System.Windows.Forms.Padding(2)
        txtdefault_daily_price.Name = "txtdefault_daily_price"
        txtdefault_daily_price.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtdefault_daily_price.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        txtdefault_daily_price.Properties.MaxValue = 25000D
        txtdefault_daily_price.Properties.MinValue = 10D
        txtdefault_daily_price.Size = New System.Drawing.Size(68, 20)
        txtdefault_daily_price.TabIndex = 4
        ' txttotid
        txttotid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        txttotid.Location = New System.Drawing.Point(478, 57)
        txttotid.Margin = New System.Windows.Forms.Padding(2)
        txttotid.Name = "txttotid"
        txttotid.Properties.MaxLength = 200
        txttotid.Size = New System.Drawing.Size(121, 20)
        txttotid.TabIndex = 67
        ' txttaxid
        txttaxid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        txttaxid.Location = New System.Drawing.Point(478, 36)
        txttaxid.Margin = New System.Windows.Forms.Padding(2)
        txttaxid.Name = "txttaxid"
        txttaxid.Properties.MaxLength = 200
        txttaxid.Size = New System.Drawing.Size(121, 20)
        txttaxid.TabIndex = 17
        ' lbltaxid
        lbltaxid.Location = New System.Drawing.Point(438, 38)
        lbltaxid.Margin = New System.Windows.Forms.Padding(2)
        lbltaxid.Name = "lbltaxid"
        lbltaxid.Size = New System.Drawing.Size(27, 13)
        lbltaxid.TabIndex = 18
        lbltaxid.Text = "tax id"
        ' chkno_business_tax_id_declaration
        chkno_business_tax_id_declaration.Location = New System.Drawing.Point(587, 36)
        chkno_business_tax_id_declaration.Margin = New System.Windows.Forms.Padding(2)
        chkno_business_tax_id_declaration.Name = "chkno_business_tax_id_declaration"
        chkno_business_tax_id_declaration.Properties.Caption = "no_business_tax_id_declaration"
        chkno_business_tax_id_declaration.Size = New System.Drawing.Size(236, 20)
        chkno_business_tax_id_declaration.TabIndex = 66
        ' GroupControl2
        GroupControl2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        GroupControl2.Controls.Add(pass_through_tourism_assessment_feeAmount)
        GroupControl2.Controls.Add(pass_through_tourism_assessment_feeAmountType)
        GroupControl2.Controls.Add(pass_through_vat_gstAmount)
        GroupControl2.Controls.Add(pass_through_vat_gstAmountType)
        GroupControl2.Controls.Add(pass_through_sales_taxAmount)
        GroupControl2.Controls.Add(pass_through_sales_taxAmountType)
        GroupControl2.Controls.Add(pass_through_transient_occupancy_taxAmount)
        GroupControl2.Controls.Add(pass_through_transient_occupancy_taxAmountType)
        GroupControl2.Controls.Add(pass_through_tourist_taxAmount)
        GroupControl2.Controls.Add(pass_through_tourist_taxAmountType)
        GroupControl2.Controls.Add(pass_through_room_taxAmount)
        GroupControl2.Controls.Add(pass_through_room_taxAmountType)
        GroupControl2.Controls.Add(pass_through_lodging_taxAmount)
        GroupControl2.Controls.Add(pass_through_lodging_taxAmountType)
        GroupControl2.Controls.Add(pass_through_hotel_taxAmount)
        GroupControl2.Controls.Add(pass_through_hotel_taxAmountType)
        GroupControl2.Controls.Add(pass_through_tourism_assessment_fee)
        GroupControl2.Controls.Add(pass_through_vat_gst)
        GroupControl2.Controls.Add(pass_through_sales_tax)
        GroupControl2.Controls.Add(pass_through_transient_occupancy_tax)
        GroupControl2.Controls.Add(pass_through_tourist_tax)
        GroupControl2.Controls.Add(pass_through_room_tax)
        GroupControl2.Controls.Add(pass_through_lodging_tax)
        GroupControl2.Controls.Add(LabelControl12)
        GroupControl2.Controls.Add(LabelControl13)
        GroupControl2.Controls.Add(LabelControl14)
        GroupControl2.Controls.Add(LabelControl16)
        GroupControl2.Controls.Add(pass_through_hotel_tax)
        GroupControl2.Controls.Add(pass_through_hotel_taxableBase)
        GroupControl2.Controls.Add(pass_through_lodging_taxableBase)
        GroupControl2.Controls.Add(pass_through_room_taxableBase)
        GroupControl2.Controls.Add(pass_through_tourist_taxableBase)
        GroupControl2.Controls.Add(pass_through_transient_occupancy_taxableBase)
        GroupControl2.Controls.Add(pass_through_sales_taxableBase)
        GroupControl2.Controls.Add(pass_through_vat_gstBase)
        GroupControl2.Controls.Add(pass_through_tourism_assessment_feeBsae)
        GroupControl2.Location = New System.Drawing.Point(17, 471)
        GroupControl2.Margin = New System.Windows.Forms.Padding(2)
        GroupControl2.Name = "GroupControl2"
        GroupControl2.Size = New System.Drawing.Size(784, 248)
        GroupControl2.TabIndex = 17
        GroupControl2.Text = "Tax fees"
        ' pass_through_tourism_assessment_feeAmount
        pass_through_tourism_assessment_feeAmount.Location = New System.Drawing.Point(325, 216)
        pass_through_tourism_assessment_feeAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourism_assessment_feeAmount.Name = "pass_through_tourism_assessment_feeAmount"
        pass_through_tourism_assessment_feeAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_tourism_assessment_feeAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_tourism_assessment_feeAmount.TabIndex = 43
        ' pass_through_tourism_assessment_feeAmountType
        pass_through_tourism_assessment_feeAmountType.Location = New System.Drawing.Point(228, 216)
        pass_through_tourism_assessment_feeAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourism_assessment_feeAmountType.Name = "pass_through_tourism_assessment_feeAmountType"
        pass_through_tourism_assessment_feeAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_tourism_assessment_feeAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_tourism_assessment_feeAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_tourism_assessment_feeAmountType.TabIndex = 42
        ' pass_through_vat_gstAmount
        pass_through_vat_gstAmount.Location = New System.Drawing.Point(325, 193)
        pass_through_vat_gstAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_vat_gstAmount.Name = "pass_through_vat_gstAmount"
        pass_through_vat_gstAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_vat_gstAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_vat_gstAmount.TabIndex = 39
        ' pass_through_vat_gstAmountType
        pass_through_vat_gstAmountType.Location = New System.Drawing.Point(228, 193)
        pass_through_vat_gstAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_vat_gstAmountType.Name = "pass_through_vat_gstAmountType"
        pass_through_vat_gstAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_vat_gstAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_vat_gstAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_vat_gstAmountType.TabIndex = 38
        ' pass_through_sales_taxAmount
        pass_through_sales_taxAmount.Location = New System.Drawing.Point(325, 170)
        pass_through_sales_taxAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_sales_taxAmount.Name = "pass_through_sales_taxAmount"
        pass_through_sales_taxAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_sales_taxAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_sales_taxAmount.TabIndex = 35
        ' pass_through_sales_taxAmountType
        pass_through_sales_taxAmountType.Location = New System.Drawing.Point(228, 170)
        pass_through_sales_taxAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_sales_taxAmountType.Name = "pass_through_sales_taxAmountType"
        pass_through_sales_taxAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_sales_taxAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_sales_taxAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_sales_taxAmountType.TabIndex = 34
        ' pass_through_transient_occupancy_taxAmount
        pass_through_transient_occupancy_taxAmount.Location = New System.Drawing.Point(325, 148)
        pass_through_transient_occupancy_taxAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_transient_occupancy_taxAmount.Name = "pass_through_transient_occupancy_taxAmount"
        pass_through_transient_occupancy_taxAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_transient_occupancy_taxAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_transient_occupancy_taxAmount.TabIndex = 31
        ' pass_through_transient_occupancy_taxAmountType
        pass_through_transient_occupancy_taxAmountType.Location = New System.Drawing.Point(228, 148)
        pass_through_transient_occupancy_taxAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_transient_occupancy_taxAmountType.Name = "pass_through_transient_occupancy_taxAmountType"
        pass_through_transient_occupancy_taxAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_transient_occupancy_taxAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_transient_occupancy_taxAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_transient_occupancy_taxAmountType.TabIndex = 30
        ' pass_through_tourist_taxAmount
        pass_through_tourist_taxAmount.Location = New System.Drawing.Point(325, 125)
        pass_through_tourist_taxAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourist_taxAmount.Name = "pass_through_tourist_taxAmount"
        pass_through_tourist_taxAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_tourist_taxAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_tourist_taxAmount.TabIndex = 27
        ' pass_through_tourist_taxAmountType
        pass_through_tourist_taxAmountType.Location = New System.Drawing.Point(228, 125)
        pass_through_tourist_taxAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourist_taxAmountType.Name = "pass_through_tourist_taxAmountType"
        pass_through_tourist_taxAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_tourist_taxAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_tourist_taxAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_tourist_taxAmountType.TabIndex = 26
        ' pass_through_room_taxAmount
        pass_through_room_taxAmount.Location = New System.Drawing.Point(325, 103)
        pass_through_room_taxAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_room_taxAmount.Name = "pass_through_room_taxAmount"
        pass_through_room_taxAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_room_taxAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_room_taxAmount.TabIndex = 23
        ' pass_through_room_taxAmountType
        pass_through_room_taxAmountType.Location = New System.Drawing.Point(228, 103)
        pass_through_room_taxAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_room_taxAmountType.Name = "pass_through_room_taxAmountType"
        pass_through_room_taxAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_room_taxAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_room_taxAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_room_taxAmountType.TabIndex = 22
        ' pass_through_lodging_taxAmount
        pass_through_lodging_taxAmount.Location = New System.Drawing.Point(325, 80)
        pass_through_lodging_taxAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_lodging_taxAmount.Name = "pass_through_lodging_taxAmount"
        pass_through_lodging_taxAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_lodging_taxAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_lodging_taxAmount.TabIndex = 19
        ' pass_through_lodging_taxAmountType
        pass_through_lodging_taxAmountType.Location = New System.Drawing.Point(228, 80)
        pass_through_lodging_taxAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_lodging_taxAmountType.Name = "pass_through_lodging_taxAmountType"
        pass_through_lodging_taxAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_lodging_taxAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_lodging_taxAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_lodging_taxAmountType.TabIndex = 18
        ' pass_through_hotel_taxAmount
        pass_through_hotel_taxAmount.Location = New System.Drawing.Point(325, 57)
        pass_through_hotel_taxAmount.Margin = New System.Windows.Forms.Padding(2)
        pass_through_hotel_taxAmount.Name = "pass_through_hotel_taxAmount"
        pass_through_hotel_taxAmount.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_hotel_taxAmount.Size = New System.Drawing.Size(83, 20)
        pass_through_hotel_taxAmount.TabIndex = 5
        ' pass_through_hotel_taxAmountType
        pass_through_hotel_taxAmountType.Location = New System.Drawing.Point(228, 57)
        pass_through_hotel_taxAmountType.Margin = New System.Windows.Forms.Padding(2)
        pass_through_hotel_taxAmountType.Name = "pass_through_hotel_taxAmountType"
        pass_through_hotel_taxAmountType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_hotel_taxAmountType.Properties.Items.AddRange(New Object() {"percent_per_reservation", "flat_per_guest", "flat_per_guest_per_night"})
        pass_through_hotel_taxAmountType.Size = New System.Drawing.Size(86, 20)
        pass_through_hotel_taxAmountType.TabIndex = 4
        ' pass_through_tourism_assessment_fee
        pass_through_tourism_assessment_fee.Location = New System.Drawing.Point(12, 215)
        pass_through_tourism_assessment_fee.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourism_assessment_fee.Name = "pass_through_tourism_assessment_fee"
        pass_through_tourism_assessment_fee.Properties.Caption = "pass_through_tourism_assessment_fee"
        pass_through_tourism_assessment_fee.Size = New System.Drawing.Size(220, 20)
        pass_through_tourism_assessment_fee.TabIndex = 41
        ' pass_through_vat_gst
        pass_through_vat_gst.Location = New System.Drawing.Point(12, 192)
        pass_through_vat_gst.Margin = New System.Windows.Forms.Padding(2)
        pass_through_vat_gst.Name = "pass_through_vat_gst"
        pass_through_vat_gst.Properties.Caption = "pass_through_vat_gst"
        pass_through_vat_gst.Size = New System.Drawing.Size(220, 20)
        pass_through_vat_gst.TabIndex = 37
        ' pass_through_sales_tax
        pass_through_sales_tax.Location = New System.Drawing.Point(12, 170)
        pass_through_sales_tax.Margin = New System.Windows.Forms.Padding(2)
        pass_through_sales_tax.Name = "pass_through_sales_tax"
        pass_through_sales_tax.Properties.Caption = "pass_through_sales_tax"
        pass_through_sales_tax.Size = New System.Drawing.Size(220, 20)
        pass_through_sales_tax.TabIndex = 33
        ' pass_through_transient_occupancy_tax
        pass_through_transient_occupancy_tax.Location = New System.Drawing.Point(12, 147)
        pass_through_transient_occupancy_tax.Margin = New System.Windows.Forms.Padding(2)
        pass_through_transient_occupancy_tax.Name = "pass_through_transient_occupancy_tax"
        pass_through_transient_occupancy_tax.Properties.Caption = "pass_through_transient_occupancy_tax"
        pass_through_transient_occupancy_tax.Size = New System.Drawing.Size(220, 20)
        pass_through_transient_occupancy_tax.TabIndex = 29
        ' pass_through_tourist_tax
        pass_through_tourist_tax.Location = New System.Drawing.Point(12, 125)
        pass_through_tourist_tax.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourist_tax.Name = "pass_through_tourist_tax"
        pass_through_tourist_tax.Properties.Caption = "pass_through_tourist_tax"
        pass_through_tourist_tax.Size = New System.Drawing.Size(220, 20)
        pass_through_tourist_tax.TabIndex = 25
        ' pass_through_room_tax
        pass_through_room_tax.Location = New System.Drawing.Point(12, 102)
        pass_through_room_tax.Margin = New System.Windows.Forms.Padding(2)
        pass_through_room_tax.Name = "pass_through_room_tax"
        pass_through_room_tax.Properties.Caption = "pass_through_room_tax"
        pass_through_room_tax.Size = New System.Drawing.Size(220, 20)
        pass_through_room_tax.TabIndex = 21
        ' pass_through_lodging_tax
        pass_through_lodging_tax.Location = New System.Drawing.Point(12, 79)
        pass_through_lodging_tax.Margin = New System.Windows.Forms.Padding(2)
        pass_through_lodging_tax.Name = "pass_through_lodging_tax"
        pass_through_lodging_tax.Properties.Caption = "pass_through_lodging_tax"
        pass_through_lodging_tax.Size = New System.Drawing.Size(220, 20)
        pass_through_lodging_tax.TabIndex = 17
        ' LabelControl12
        LabelControl12.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl12.Appearance.Options.UseFont = True
        LabelControl12.Location = New System.Drawing.Point(421, 31)
        LabelControl12.Margin = New System.Windows.Forms.Padding(2)
        LabelControl12.Name = "LabelControl12"
        LabelControl12.Size = New System.Drawing.Size(77, 13)
        LabelControl12.TabIndex = 16
        LabelControl12.Text = "taxable_base"
        LabelControl12.Visible = False
        ' LabelControl13
        LabelControl13.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl13.Appearance.Options.UseFont = True
        LabelControl13.Location = New System.Drawing.Point(325, 31)
        LabelControl13.Margin = New System.Windows.Forms.Padding(2)
        LabelControl13.Name = "LabelControl13"
        LabelControl13.Size = New System.Drawing.Size(44, 13)
        LabelControl13.TabIndex = 15
        LabelControl13.Text = "amount"
        ' LabelControl14
        LabelControl14.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl14.Appearance.Options.UseFont = True
        LabelControl14.Location = New System.Drawing.Point(227, 31)
        LabelControl14.Margin = New System.Windows.Forms.Padding(2)
        LabelControl14.Name = "LabelControl14"
        LabelControl14.Size = New System.Drawing.Size(77, 13)
        LabelControl14.TabIndex = 14
        LabelControl14.Text = "amount_type"
        ' LabelControl16
        LabelControl16.Appearance.Font = New System.Drawing.Font("Tahoma", 8F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        LabelControl16.Appearance.Options.UseFont = True
        LabelControl16.Location = New System.Drawing.Point(12, 31)
        LabelControl16.Margin = New System.Windows.Forms.Padding(2)
        LabelControl16.Name = "LabelControl16"
        LabelControl16.Size = New System.Drawing.Size(52, 13)
        LabelControl16.TabIndex = 12
        LabelControl16.Text = "tax_type"
        ' pass_through_hotel_tax
        pass_through_hotel_tax.Location = New System.Drawing.Point(12, 57)
        pass_through_hotel_tax.Margin = New System.Windows.Forms.Padding(2)
        pass_through_hotel_tax.Name = "pass_through_hotel_tax"
        pass_through_hotel_tax.Properties.Caption = "pass_through_hotel_tax"
        pass_through_hotel_tax.Size = New System.Drawing.Size(220, 20)
        pass_through_hotel_tax.TabIndex = 0
        ' pass_through_hotel_taxableBase
        pass_through_hotel_taxableBase.EditValue = ""
        pass_through_hotel_taxableBase.Location = New System.Drawing.Point(421, 57)
        pass_through_hotel_taxableBase.Margin = New System.Windows.Forms.Padding(2)
        pass_through_hotel_taxableBase.Name = "pass_through_hotel_taxableBase"
        pass_through_hotel_taxableBase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_hotel_taxableBase.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_hotel_taxableBase.Size = New System.Drawing.Size(331, 20)
        pass_through_hotel_taxableBase.TabIndex = 6
        ' pass_through_lodging_taxableBase
        pass_through_lodging_taxableBase.EditValue = ""
        pass_through_lodging_taxableBase.Location = New System.Drawing.Point(421, 80)
        pass_through_lodging_taxableBase.Margin = New System.Windows.Forms.Padding(2)
        pass_through_lodging_taxableBase.Name = "pass_through_lodging_taxableBase"
        pass_through_lodging_taxableBase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_lodging_taxableBase.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_lodging_taxableBase.Size = New System.Drawing.Size(331, 20)
        pass_through_lodging_taxableBase.TabIndex = 20
        ' pass_through_room_taxableBase
        pass_through_room_taxableBase.EditValue = ""
        pass_through_room_taxableBase.Location = New System.Drawing.Point(421, 103)
        pass_through_room_taxableBase.Margin = New System.Windows.Forms.Padding(2)
        pass_through_room_taxableBase.Name = "pass_through_room_taxableBase"
        pass_through_room_taxableBase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_room_taxableBase.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_room_taxableBase.Size = New System.Drawing.Size(331, 20)
        pass_through_room_taxableBase.TabIndex = 24
        ' pass_through_tourist_taxableBase
        pass_through_tourist_taxableBase.EditValue = ""
        pass_through_tourist_taxableBase.Location = New System.Drawing.Point(421, 125)
        pass_through_tourist_taxableBase.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourist_taxableBase.Name = "pass_through_tourist_taxableBase"
        pass_through_tourist_taxableBase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_tourist_taxableBase.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_tourist_taxableBase.Size = New System.Drawing.Size(331, 20)
        pass_through_tourist_taxableBase.TabIndex = 28
        ' pass_through_transient_occupancy_taxableBase
        pass_through_transient_occupancy_taxableBase.EditValue = ""
        pass_through_transient_occupancy_taxableBase.Location = New System.Drawing.Point(421, 148)
        pass_through_transient_occupancy_taxableBase.Margin = New System.Windows.Forms.Padding(2)
        pass_through_transient_occupancy_taxableBase.Name = "pass_through_transient_occupancy_taxableBase"
        pass_through_transient_occupancy_taxableBase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_transient_occupancy_taxableBase.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_transient_occupancy_taxableBase.Size = New System.Drawing.Size(331, 20)
        pass_through_transient_occupancy_taxableBase.TabIndex = 32
        ' pass_through_sales_taxableBase
        pass_through_sales_taxableBase.EditValue = ""
        pass_through_sales_taxableBase.Location = New System.Drawing.Point(421, 170)
        pass_through_sales_taxableBase.Margin = New System.Windows.Forms.Padding(2)
        pass_through_sales_taxableBase.Name = "pass_through_sales_taxableBase"
        pass_through_sales_taxableBase.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_sales_taxableBase.Size = New System.Drawing.Size(331, 20)
        pass_through_sales_taxableBase.TabIndex = 36
        ' pass_through_vat_gstBase
        pass_through_vat_gstBase.EditValue = ""
        pass_through_vat_gstBase.Location = New System.Drawing.Point(421, 193)
        pass_through_vat_gstBase.Margin = New System.Windows.Forms.Padding(2)
        pass_through_vat_gstBase.Name = "pass_through_vat_gstBase"
        pass_through_vat_gstBase.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_vat_gstBase.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_vat_gstBase.Size = New System.Drawing.Size(331, 20)
        pass_through_vat_gstBase.TabIndex = 40
        ' pass_through_tourism_assessment_feeBsae
        pass_through_tourism_assessment_feeBsae.EditValue = ""
        pass_through_tourism_assessment_feeBsae.Location = New System.Drawing.Point(421, 216)
        pass_through_tourism_assessment_feeBsae.Margin = New System.Windows.Forms.Padding(2)
        pass_through_tourism_assessment_feeBsae.Name = "pass_through_tourism_assessment_feeBsae"
        pass_through_tourism_assessment_feeBsae.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        pass_through_tourism_assessment_feeBsae.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("BASE_PRICE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_MANAGEMENT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_COMMUNITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_LINEN_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_RESORT_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_CLEANING_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_SERVICE_CHARGE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_DAMAGE_WAIVER"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_GRATUITY_FEE"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("PASS_THROUGH_PET_FEE")})
        pass_through_tourism_assessment_feeBsae.Size = New System.Drawing.Size(331, 20)
        pass_through_tourism_assessment_feeBsae.TabIndex = 44
        ' frmAirbnbPriceSetting
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(813, 781)
        Controls.Add(btnInstellen)
        Controls.Add(btnCancel)
        Controls.Add(GroupControl2)
        Controls.Add(GroupControl3)
        Controls.Add(GroupControl1)
        Name = "frmAirbnbPriceSetting"
        Text = "Airbnb Price settings"
        DirectCast(chkPASS_THROUGH_RESORT_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl3.ResumeLayout(False)
        GroupControl3.PerformLayout()
        DirectCast(PASS_THROUGH_PET_FEECharge_type.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_PET_FEEFeeUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_PET_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_PET_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_PET_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_PET_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_CLEANING_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_CLEANING_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_UTILITY_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_UTILITY_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_AIR_CONDITIONING_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_HEATING_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_HEATING_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_HEATING_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_HEATING_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_HEATING_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_HEATING_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_WATER_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_WATER_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_WATER_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_WATER_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_WATER_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_WATER_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_ELECTRICITY_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_ELECTRICITY_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_LINEN_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_LINEN_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_LINEN_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_LINEN_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_LINEN_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_LINEN_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_COMMUNITY_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_COMMUNITY_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_MANAGEMENT_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkPASS_THROUGH_MANAGEMENT_FEE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_RESORT_FEEChargeType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_RESORT_FEEUnitType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_RESORT_FEEAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_RESORT_FEEAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(PASS_THROUGH_RESORT_FEEOffline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        DirectCast(txtWeeklyPriceFactor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txtMonthlyPriceFactor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txtsecurity_deposit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txtCleaning_fee.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkattestation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txtprice_per_extra_person.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkno_tot_registration_id_declaration.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txtguests_included.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txtweekend_price.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txtdefault_daily_price.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txttotid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(txttaxid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(chkno_business_tax_id_declaration.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl2.ResumeLayout(False)
        GroupControl2.PerformLayout()
        DirectCast(pass_through_tourism_assessment_feeAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_tourism_assessment_feeAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_vat_gstAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_vat_gstAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_sales_taxAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_sales_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_transient_occupancy_taxAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_transient_occupancy_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_tourist_taxAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_tourist_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_room_taxAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_room_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_lodging_taxAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_lodging_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_hotel_taxAmount.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_hotel_taxAmountType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_tourism_assessment_fee.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_vat_gst.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_sales_tax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_transient_occupancy_tax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_tourist_tax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_room_tax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_lodging_tax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_hotel_tax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_hotel_taxableBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_lodging_taxableBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_room_taxableBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_tourist_taxableBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_transient_occupancy_taxableBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_sales_taxableBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_vat_gstBase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(pass_through_tourism_assessment_feeBsae.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

End Class
