' Loads an existing Airbnb pricing configuration into the form's editors so it can be viewed or
' edited. The constructor stores the settings and calls UpdateView, which reads
' PriceSettings.pricing_setting and fills the editors in four groups: base prices, weekly and
' monthly factors taken from length-of-stay rules, standard pass-through fees, and pass-through
' taxes. UpdateView only ever sets checkboxes to True, so it expects freshly initialised controls
' and will not clear a fee or tax from an earlier call. Option Compare Text makes every "=" string
' comparison below case-insensitive.
Option Compare Text

Imports Garrofen.Airbnb.Models

Partial Public Class frmAirbnbPriceSetting
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Holds the settings object passed to the constructor. UpdateView reads from it and can also
    ''' write to it, replacing a Nothing taxable_base on a tax with an empty array, so callers see
    ''' that change on the same object.
    ''' </summary>
    Public Property PriceSettings As ListingPriceSettings
    ''' <summary>
    ''' Expects settings and its pricing_setting to be non-Nothing, because UpdateView dereferences
    ''' both straight away.
    ''' </summary>
    Sub New(settings As ListingPriceSettings)
        ' This call is required by the designer.
        InitializeComponent()
        ' Must be assigned after InitializeComponent creates the editors and before UpdateView,
        ' which reads this property.
        PriceSettings = settings
        ' Add any initialization after the InitializeComponent() call.

        txtdefault_daily_price.Properties.MinValue = 0D
        UpdateView()
    End Sub
    ''' <summary>
    ''' Copies values from the model into the controls only; nothing here reads values back from the
    ''' controls.
    ''' </summary>
    Sub UpdateView()
        ' Every dotted member up to the matching End With refers to pricing_setting, except inside
        ' the nested With tax blocks further down.
        With PriceSettings.pricing_setting
            txtdefault_daily_price.EditValue = .default_daily_price
            txtguests_included.EditValue = .guests_included
            txtweekend_price.EditValue = .weekend_price
            txtprice_per_extra_person.EditValue = .price_per_extra_person
            txtCleaning_fee.EditValue = .cleaning_fee
            txtsecurity_deposit.EditValue = .security_deposit
            ' Only the rules list is checked for Nothing; standard_fees and pass_through_taxes are
            ' looped over without a check and must not be Nothing.
            If .default_pricing_rules IsNot Nothing Then
                ' Takes the first length-of-stay rule whose threshold is exactly 7 days. A rule at
                ' any other threshold, such as 14, is ignored, and the rule_type match ignores
                ' case under Option Compare Text.
                Dim wp As DefaultPricingRule = .default_pricing_rules.Where(Function(p) p.rule_type = "STAYED_AT_LEAST_X_DAYS" AndAlso p.threshold_one = 7).FirstOrDefault()
                If wp IsNot Nothing Then
                    ' Works out to (100 + price_change) / 100, so a price_change of -10 gives (100
                    ' - 10) / 100 = 0.9. VB's "/" keeps the fraction. If no matching rule exists,
                    ' the editor keeps its designer value.
                    txtWeeklyPriceFactor.EditValue = (100 - (wp.price_change * -1)) / 100
                End If
                ' Same lookup as the weekly rule, but for an exact 28-day threshold.
                Dim mp As DefaultPricingRule = .default_pricing_rules.Where(Function(p) p.rule_type = "STAYED_AT_LEAST_X_DAYS" AndAlso p.threshold_one = 28).FirstOrDefault()
                If mp IsNot Nothing Then
                    txtMonthlyPriceFactor.EditValue = (100 - (mp.price_change * -1)) / 100
                End If
            End If
            ' Each fee_type is tested by an independent If, so a fee type not listed is skipped.
            ' If a type appears twice, the later entry overwrites the editors filled by the
            ' earlier one.
            For Each fee As StandardFee In .standard_fees
                ' Each fee block has the same shape: tick the fee, then fill its offline flag,
                ' amount type, amount, unit type and charge type.
                If fee.fee_type = "PASS_THROUGH_CLEANING_FEE" Then
                    chkPASS_THROUGH_CLEANING_FEE.Checked = True
                    PASS_THROUGH_CLEANING_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_CLEANING_FEEAmountType.EditValue = fee.amount_type
                    ' Flat amounts are divided by 1,000,000, so a stored 25000000 shows as 25. Any
                    ' other amount type is divided by 1 and shown as stored. Calling ToLower makes
                    ' no difference here, because Option Compare Text already ignores case.
                    PASS_THROUGH_CLEANING_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_CLEANING_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_CLEANING_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_RESORT_FEE" Then
                    chkPASS_THROUGH_RESORT_FEE.Checked = True
                    PASS_THROUGH_RESORT_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_RESORT_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_RESORT_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_RESORT_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_RESORT_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_MANAGEMENT_FEE" Then
                    chkPASS_THROUGH_MANAGEMENT_FEE.Checked = True
                    PASS_THROUGH_MANAGEMENT_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_MANAGEMENT_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_MANAGEMENT_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_MANAGEMENT_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_MANAGEMENT_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_COMMUNITY_FEE" Then
                    chkPASS_THROUGH_COMMUNITY_FEE.Checked = True
                    PASS_THROUGH_COMMUNITY_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_COMMUNITY_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_COMMUNITY_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_COMMUNITY_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_COMMUNITY_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_LINEN_FEE" Then
                    chkPASS_THROUGH_LINEN_FEE.Checked = True
                    PASS_THROUGH_LINEN_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_LINEN_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_LINEN_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_LINEN_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_LINEN_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_ELECTRICITY_FEE" Then
                    chkPASS_THROUGH_ELECTRICITY_FEE.Checked = True
                    PASS_THROUGH_ELECTRICITY_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_ELECTRICITY_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_ELECTRICITY_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_ELECTRICITY_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_ELECTRICITY_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_WATER_FEE" Then
                    chkPASS_THROUGH_WATER_FEE.Checked = True
                    PASS_THROUGH_WATER_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_WATER_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_WATER_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_WATER_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_WATER_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_HEATING_FEE" Then
                    chkPASS_THROUGH_HEATING_FEE.Checked = True
                    PASS_THROUGH_HEATING_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_HEATING_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_HEATING_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_HEATING_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_HEATING_FEEChargeType.EditValue = fee.charge_type
                End If

                ' Follows the same pattern and scaling as the fees above.
                If fee.fee_type = "PASS_THROUGH_AIR_CONDITIONING_FEE" Then
                    chkPASS_THROUGH_AIR_CONDITIONING_FEE.Checked = True
                    PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_AIR_CONDITIONING_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.EditValue = fee.charge_type
                End If
                If fee.fee_type = "PASS_THROUGH_UTILITY_FEE" Then
                    chkPASS_THROUGH_UTILITY_FEE.Checked = True
                    PASS_THROUGH_UTILITY_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_UTILITY_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_UTILITY_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_UTILITY_FEEUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_UTILITY_FEEChargeType.EditValue = fee.charge_type
                End If
                ' The pet fee's unit-type and charge-type editors are named
                ' PASS_THROUGH_PET_FEEFeeUnitType and PASS_THROUGH_PET_FEECharge_type, which
                ' breaks the naming pattern of the other fees.
                If fee.fee_type = "PASS_THROUGH_PET_FEE" Then
                    chkPASS_THROUGH_PET_FEE.Checked = True
                    PASS_THROUGH_PET_FEEOffline.Checked = fee.offline
                    PASS_THROUGH_PET_FEEAmountType.EditValue = fee.amount_type
                    PASS_THROUGH_PET_FEEAmount.EditValue = fee.amount / (If(fee.amount_type.ToLower() = "flat", 1000000, 1))
                    PASS_THROUGH_PET_FEEFeeUnitType.EditValue = fee.fee_unit_type
                    PASS_THROUGH_PET_FEECharge_type.EditValue = fee.charge_type
                End If
            Next
            ' Taxes are matched the same way as fees, one independent If per tax_type, and a type
            ' not listed is skipped.
            For Each tax As PassThroughTax In .pass_through_taxes
                ' Writes an empty array back into the model object so the String.Join calls below
                ' get an array rather than Nothing.
                If tax.taxable_base Is Nothing Then tax.taxable_base = {}
                If tax.tax_type = "pass_through_hotel_tax" Then
                    ' The inner With shadows the outer one, so dotted members here refer to tax,
                    ' not pricing_setting.
                    With tax
                        pass_through_hotel_tax.Checked = True
                        pass_through_hotel_taxAmountType.EditValue = .amount_type
                        ' Tax amounts are shown exactly as stored, without the 1,000,000 division
                        ' applied to flat fees.
                        pass_through_hotel_taxAmount.EditValue = .amount
                        ' The tax ID, registration ID, attestation and both declaration controls
                        ' are shared by all taxes, so the last matching tax in the list sets their
                        ' final values.
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        ' Joins the taxable base entries with commas and upper-cases the result,
                        ' so {"a","b"} becomes "A,B".
                        pass_through_hotel_taxableBase.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
                If tax.tax_type = "pass_through_lodging_tax" Then
                    With tax
                        pass_through_lodging_tax.Checked = True
                        pass_through_lodging_taxAmountType.EditValue = .amount_type
                        pass_through_lodging_taxAmount.EditValue = .amount
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        pass_through_lodging_taxableBase.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
                If tax.tax_type = "pass_through_room_tax" Then
                    With tax
                        pass_through_room_tax.Checked = True
                        pass_through_room_taxAmountType.EditValue = .amount_type
                        pass_through_room_taxAmount.EditValue = .amount
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        pass_through_room_taxableBase.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
                If tax.tax_type = "pass_through_tourist_tax" Then
                    With tax
                        pass_through_tourist_tax.Checked = True
                        pass_through_tourist_taxAmountType.EditValue = .amount_type
                        pass_through_tourist_taxAmount.EditValue = .amount
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        pass_through_tourist_taxableBase.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
                If tax.tax_type = "pass_through_transient_occupancy_tax" Then
                    With tax
                        pass_through_transient_occupancy_tax.Checked = True
                        pass_through_transient_occupancy_taxAmountType.EditValue = .amount_type
                        pass_through_transient_occupancy_taxAmount.EditValue = .amount
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        pass_through_transient_occupancy_taxableBase.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
                If tax.tax_type = "pass_through_sales_tax" Then
                    With tax
                        pass_through_sales_tax.Checked = True
                        pass_through_sales_taxAmountType.EditValue = .amount_type
                        pass_through_sales_taxAmount.EditValue = .amount
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        pass_through_sales_taxableBase.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
                ' Same pattern as the other taxes, but its taxable base goes into
                ' pass_through_vat_gstBase.
                If tax.tax_type = "pass_through_vat_gst" Then
                    With tax
                        pass_through_vat_gst.Checked = True
                        pass_through_vat_gstAmountType.EditValue = .amount_type
                        pass_through_vat_gstAmount.EditValue = .amount
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        pass_through_vat_gstBase.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
                ' Same pattern again, with its taxable base written to
                ' pass_through_tourism_assessment_feeBsae, the editor's name as it stands.
                If tax.tax_type = "pass_through_tourism_assessment_fee" Then
                    With tax
                        pass_through_tourism_assessment_fee.Checked = True
                        pass_through_tourism_assessment_feeAmountType.EditValue = .amount_type
                        pass_through_tourism_assessment_feeAmount.EditValue = .amount
                        txttaxid.Text = .business_tax_id
                        txttotid.Text = .tot_registration_id
                        chkattestation.Checked = .attestation
                        chkno_business_tax_id_declaration.Checked = .no_business_tax_id_declaration
                        chkno_tot_registration_id_declaration.Checked = .no_tot_registration_id_declaration
                        pass_through_tourism_assessment_feeBsae.EditValue = String.Join(",", .taxable_base).ToUpper
                    End With
                End If
            Next

        End With
    End Sub
End Class
