' Copies the values entered on the price-setting form into the shared pricing_setting object when
' the set button is clicked, then closes the form with an OK result. The handler fills the object
' in a fixed order: base prices, the weekly and monthly long-stay discount rules, the optional
' standard fees and the pass-through taxes, each rebuilt from its checkbox and editors. Fees and
' taxes are cleared first, so after a save they hold only what is checked now, while pricing rules
' other than the 7- and 28-night ones are kept. Option Compare Text makes every string =
' comparison here case-insensitive, including the rule_type and amount_type checks.
Option Compare Text

Imports Garrofen.Data.Models

Imports Garrofen.Airbnb.Models

Partial Class frmAirbnbPriceSetting
	Inherits DevExpress.XtraEditors.XtraForm


#Region "Form Events"

	''' <summary>
	''' Does no validation of its own: an editor holding text that cannot be converted makes an
	''' implicit conversion, CDec or Convert.ToInt32 throw, which leaves the setting partly updated
	''' and the form still open.
	''' </summary>
	Private Sub btnInstellen_Click(sender As Object, e As EventArgs) Handles btnInstellen.Click

		' Every later step writes into this one object; the fields are filled in the order prices,
		' discounts, fees, taxes.
		Dim setting = PriceSettings.pricing_setting


		' Prijs
		setting.default_daily_price = txtdefault_daily_price.EditValue
		' EditValue is typed Object, so each of these assignments is converted at run time to the
		' type of the target property.
		setting.guests_included = txtguests_included.EditValue
		setting.weekend_price = txtweekend_price.EditValue
		setting.price_per_extra_person = txtprice_per_extra_person.EditValue
		setting.cleaning_fee = txtCleaning_fee.EditValue
		setting.security_deposit = txtsecurity_deposit.EditValue

		' The currency is blanked on every save, whatever value it held before.
		setting.listing_currency = Nothing

		' RemoveAll and Add below need a list instance, so a missing list is replaced by an empty
		' one rather than skipped.
		If setting.default_pricing_rules Is Nothing Then setting.default_pricing_rules = New List(Of DefaultPricingRule)


		setting.default_pricing_rules.Where(Function(p) p.rule_type = "STAYED_AT_LEAST_X_DAYS" AndAlso p.threshold_one = 7).FirstOrDefault()
		setting.default_pricing_rules.Where(Function(p) p.rule_type = "STAYED_AT_LEAST_X_DAYS" AndAlso p.threshold_one = 28).FirstOrDefault()


		' in all cases remove old rules
		setting.default_pricing_rules.RemoveAll(Function(p) p.rule_type = "STAYED_AT_LEAST_X_DAYS" AndAlso p.threshold_one = 28)
		' Both thresholds are removed before either is re-added, so repeated saves never stack
		' duplicate 7- or 28-night rules; rules of any other type or threshold stay untouched.
		setting.default_pricing_rules.RemoveAll(Function(p) p.rule_type = "STAYED_AT_LEAST_X_DAYS" AndAlso p.threshold_one = 7)

		' AndAlso keeps CDec from running on an empty editor; a factor of zero or below counts as
		' unset and adds no 28-night rule.
		If txtMonthlyPriceFactor.EditValue IsNot Nothing AndAlso CDec(txtMonthlyPriceFactor.EditValue) > 0 Then
			' The factor is a multiplier on the nightly price turned into a signed percentage:
			' 0.85 gives (100 - 85) * -1 = -15, a 15 percent discount, while 1.10 gives +10, a
			' surcharge.
			Dim discount = New DefaultPricingRule With {
				.price_change = ((100 - (CDec(txtMonthlyPriceFactor.EditValue) * 100)) * -1),
					.price_change_type = "PERCENT",
					.rule_type = "STAYED_AT_LEAST_X_DAYS",
					.threshold_one = 28
				}
			setting.default_pricing_rules.Add(discount)
			' The raw factor is stored next to the rule, so the setting carries both forms of the
			' same value.
			setting.monthly_price_factor = CDec(txtMonthlyPriceFactor.EditValue)
		Else
			' A factor of 1 means no monthly change and matches the absence of a 28-night rule.
			setting.monthly_price_factor = 1
		End If
		' Same conversion as the monthly block but for 7 nights: a factor of 0.95 becomes a
		' price_change of -5 percent.
		If txtWeeklyPriceFactor.EditValue IsNot Nothing AndAlso CDec(txtWeeklyPriceFactor.EditValue) > 0 Then
			Dim dicount = New DefaultPricingRule With {
				.price_change = ((100 - (CDec(txtWeeklyPriceFactor.EditValue) * 100)) * -1),
				.price_change_type = "PERCENT",
				.rule_type = "STAYED_AT_LEAST_X_DAYS",
				.threshold_one = 7
				}
			setting.default_pricing_rules.Add(dicount)
			setting.weekly_price_factor = CDec(txtWeeklyPriceFactor.EditValue)
		Else
			setting.weekly_price_factor = 1
		End If


		'standard_fees
		setting.standard_fees.Clear
		' Each fee block has the same shape: a checked box adds one entry built from that fee's
		' own editors, and an unchecked box leaves the fee out of the freshly cleared list.
		If chkPASS_THROUGH_RESORT_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_RESORT_FEEOffline.Checked
				' amount_type must be set before the next line, which reads it back to choose the
				' scale; an empty amount-type editor makes ToLower fail there.
				.amount_type = PASS_THROUGH_RESORT_FEEAmountType.EditValue
				' Flat amounts are scaled by 1,000,000 and other types are kept as entered, then
				' rounded to an Int32: 12.50 flat becomes 12,500,000, while a percent of 5.5
				' becomes 6 under banker's rounding. Flat amounts above about 2147.48 exceed Int32
				' and throw OverflowException.
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_RESORT_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_RESORT_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_RESORT_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_RESORT_FEE"
			End With
		End If
		If chkPASS_THROUGH_PET_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_PET_FEEOffline.Checked
				.amount_type = PASS_THROUGH_PET_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_PET_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_PET_FEEFeeUnitType.EditValue
				.charge_type = PASS_THROUGH_PET_FEECharge_type.EditValue
				.fee_type = "PASS_THROUGH_PET_FEE"
			End With
		End If
		If chkPASS_THROUGH_MANAGEMENT_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_MANAGEMENT_FEEOffline.Checked
				.amount_type = PASS_THROUGH_MANAGEMENT_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_MANAGEMENT_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_MANAGEMENT_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_MANAGEMENT_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_MANAGEMENT_FEE"
			End With
		End If
		If chkPASS_THROUGH_CLEANING_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_CLEANING_FEEOffline.Checked
				.amount_type = PASS_THROUGH_CLEANING_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_CLEANING_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_CLEANING_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_CLEANING_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_CLEANING_FEE"
			End With
		End If
		If chkPASS_THROUGH_COMMUNITY_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_COMMUNITY_FEEOffline.Checked
				.amount_type = PASS_THROUGH_COMMUNITY_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_COMMUNITY_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_COMMUNITY_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_COMMUNITY_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_COMMUNITY_FEE"
			End With
		End If
		If chkPASS_THROUGH_LINEN_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_LINEN_FEEOffline.Checked
				.amount_type = PASS_THROUGH_LINEN_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_LINEN_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_LINEN_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_LINEN_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_LINEN_FEE"
			End With
		End If
		' Utility-style fees follow the identical pattern; only the editors and the fee_type
		' string differ.
		If chkPASS_THROUGH_ELECTRICITY_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_ELECTRICITY_FEEOffline.Checked
				.amount_type = PASS_THROUGH_ELECTRICITY_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_ELECTRICITY_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_ELECTRICITY_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_ELECTRICITY_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_ELECTRICITY_FEE"
			End With
		End If
		If chkPASS_THROUGH_WATER_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_WATER_FEEOffline.Checked
				.amount_type = PASS_THROUGH_WATER_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_WATER_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_WATER_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_WATER_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_WATER_FEE"
			End With
		End If
		If chkPASS_THROUGH_HEATING_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_HEATING_FEEOffline.Checked
				.amount_type = PASS_THROUGH_HEATING_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_HEATING_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_HEATING_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_HEATING_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_HEATING_FEE"
			End With
		End If
		If chkPASS_THROUGH_AIR_CONDITIONING_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_AIR_CONDITIONING_FEEOffline.Checked
				.amount_type = PASS_THROUGH_AIR_CONDITIONING_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_AIR_CONDITIONING_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_AIR_CONDITIONING_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_AIR_CONDITIONING_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_AIR_CONDITIONING_FEE"
			End With
		End If
		' Last fee block; after it standard_fees holds exactly one entry per checked fee, in the
		' order the blocks appear.
		If chkPASS_THROUGH_UTILITY_FEE.Checked Then
			With setting.standard_fees.AddNew
				.offline = PASS_THROUGH_UTILITY_FEEOffline.Checked
				.amount_type = PASS_THROUGH_UTILITY_FEEAmountType.EditValue
				.amount = New Decimal(Convert.ToInt32(CDec(PASS_THROUGH_UTILITY_FEEAmount.EditValue) * If(.amount_type.ToLower = "flat", 1000000, 1)))
				.fee_unit_type = PASS_THROUGH_UTILITY_FEEUnitType.EditValue
				.charge_type = PASS_THROUGH_UTILITY_FEEChargeType.EditValue
				.fee_type = "PASS_THROUGH_UTILITY_FEE"
			End With
		End If

		' Taxes are rebuilt from scratch like the fees, so unchecking a tax removes it on the next
		' save.
		setting.pass_through_taxes.Clear
		' Every tax entry receives the same business tax ID, registration ID, the two no-ID
		' declarations and the attestation flag, taken from shared controls rather than per-tax
		' editors.
		If pass_through_hotel_tax.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_hotel_taxAmountType.EditValue
				' Unlike fee amounts, tax amounts are passed through unscaled and unrounded.
				.amount = pass_through_hotel_taxAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_hotel_tax"
				.attestation = chkattestation.Checked
				' Only the percent_per_reservation type carries a taxable base; for any other type
				' the base is set to Nothing so stale values do not remain.
				If .amount_type = "percent_per_reservation" Then
					' The comma-separated base text is split and trimmed: "a , b" gives the
					' two-element array {"a", "b"}.
					.taxable_base = CStr(pass_through_hotel_taxableBase.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If
			End With

		End If
		If pass_through_lodging_tax.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_lodging_taxAmountType.EditValue
				.amount = pass_through_lodging_taxAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_lodging_tax"
				.attestation = chkattestation.Checked
				If .amount_type = "percent_per_reservation" Then
					.taxable_base = CStr(pass_through_lodging_taxableBase.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If

			End With
		End If
		If pass_through_room_tax.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_room_taxAmountType.EditValue
				.amount = pass_through_room_taxAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_room_tax"
				.attestation = chkattestation.Checked
				If .amount_type = "percent_per_reservation" Then
					.taxable_base = CStr(pass_through_room_taxableBase.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If
			End With
		End If
		If pass_through_tourist_tax.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_tourist_taxAmountType.EditValue
				.amount = pass_through_tourist_taxAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_tourist_tax"
				.attestation = chkattestation.Checked
				If .amount_type = "percent_per_reservation" Then
					.taxable_base = CStr(pass_through_tourist_taxableBase.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If
			End With
		End If
		If pass_through_transient_occupancy_tax.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_transient_occupancy_taxAmountType.EditValue
				.amount = pass_through_transient_occupancy_taxAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_transient_occupancy_tax"
				.attestation = chkattestation.Checked
				If .amount_type = "percent_per_reservation" Then
					.taxable_base = CStr(pass_through_transient_occupancy_taxableBase.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If
			End With
		End If
		If pass_through_sales_tax.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_sales_taxAmountType.EditValue
				.amount = pass_through_sales_taxAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_sales_tax"
				.attestation = chkattestation.Checked
				If .amount_type = "percent_per_reservation" Then
					.taxable_base = CStr(pass_through_sales_taxableBase.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If
			End With

		End If
		If pass_through_vat_gst.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_vat_gstAmountType.EditValue
				.amount = pass_through_vat_gstAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_vat_gst"
				.attestation = chkattestation.Checked
				If .amount_type = "percent_per_reservation" Then
					' The VAT/GST entry reads its base from its own base editor but otherwise
					' matches the other taxes.
					.taxable_base = CStr(pass_through_vat_gstBase.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If
			End With
		End If
		If pass_through_tourism_assessment_fee.Checked Then
			With setting.pass_through_taxes.AddNew()
				.amount_type = pass_through_tourism_assessment_feeAmountType.EditValue
				.amount = pass_through_tourism_assessment_feeAmount.EditValue
				.business_tax_id = txttaxid.Text
				.tot_registration_id = txttotid.Text
				.no_business_tax_id_declaration = chkno_business_tax_id_declaration.Checked
				.no_tot_registration_id_declaration = chkno_tot_registration_id_declaration.Checked
				.tax_type = "pass_through_tourism_assessment_fee"
				.attestation = chkattestation.Checked
				If .amount_type = "percent_per_reservation" Then
					' Last tax block; entries are appended in block order, one per checked tax.
					.taxable_base = CStr(pass_through_tourism_assessment_feeBsae.EditValue).Split(","c).Select(Function(s) s.Trim()).ToArray()
				Else
					.taxable_base = Nothing
				End If
			End With

		End If

		' The setting object has already been changed in place above, so the OK result is the only
		' signal returned to whoever opened the form.
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

#End Region


End Class
