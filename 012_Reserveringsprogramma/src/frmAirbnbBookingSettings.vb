' A dialog that edits a listing's booking settings object in place. The constructor stores the
' object and UpdateView copies its values into editors and checkboxes. The set button writes the
' edited values back into that same object and closes with OK, while cancel closes with Cancel and
' writes nothing. Guest expectations map to four fixed type strings, each with a checkbox and a
' details box. Option Compare Text makes those type string comparisons case-insensitive.
Option Compare Text
Public Class frmAirbnbBookingSettings
  ''' <summary>
  ''' Shared by reference with the caller, so edits made by the set button are visible to whoever
  ''' passed it in.
  ''' </summary>
  Property BookingSettings As Garrofen.Airbnb.Models.ListingBookingSettings

  Sub New(settings As Garrofen.Airbnb.Models.ListingBookingSettings)
    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    BookingSettings = settings
    ' Runs after InitializeComponent because it fills controls that only exist once the designer
    ' code has created them.
    UpdateView()
  End Sub

  Sub UpdateView()
    With BookingSettings.booking_setting
      txtCancelationCategory.EditValue = .cancellation_policy_settings.cancellation_policy_category
      txtCancelationPriceFactor.EditValue = .cancellation_policy_settings.non_refundable_price_factor
      txtCheckinEnd.EditValue = .check_in_time_end
      txtCheckinStart.EditValue = .check_in_time_start
      txtCheckoutTime.EditValue = .check_out_time
      txtChildrenNotAllowedDetails.EditValue = .guest_controls.children_not_allowed_details
      txtInstantBookingAllowedCat.EditValue = .instant_booking_allowed_category
      txtInstantBookWelcomeMessage.EditValue = .instant_book_welcome_message

      chkAllowChildren.Checked = .guest_controls.allows_children_as_host
      chkAllowInfants.Checked = .guest_controls.allows_infants_as_host
      chkAllowParties.Checked = .guest_controls.allows_events_as_host
      chkAllowPets.Checked = .guest_controls.allows_pets_as_host
      chkAllowSmoking.Checked = .guest_controls.allows_smoking_as_host

      ' Checkboxes are only ever set to True here, so types missing from the list keep their
      ' designer state. Unknown types are ignored, and if a type appears twice, the later entry's
      ' details win.
      For Each item In .listing_expectations_for_guests
        If item.type = "requires_stairs" Then
          chkrequires_stairs.Checked = True
          txtrequires_stairs.Text = item.added_details
        End If
        If item.type = "potential_noise" Then
          chkpotential_noise.Checked = True
          txtpotential_noise.Text = item.added_details
        End If
        If item.type = "limited_parking" Then
          chklimited_parking.Checked = True
          txtlimited_parking.Text = item.added_details
        End If
        If item.type = "surveillance" Then
          chksurveillance.Checked = True
          txtsurveillance.Text = item.added_details
        End If
      Next
    End With
  End Sub

  Private Sub btnInstellen_Click(sender As Object, e As EventArgs) Handles btnInstellen.Click
    With BookingSettings.booking_setting
      .cancellation_policy_settings.cancellation_policy_category = txtCancelationCategory.EditValue
      ' An empty editor becomes Nothing instead of going through CDec. Otherwise CDec converts the
      ' editor's value, so a value of 0.9 is stored as the decimal 0.9.
      If txtCancelationPriceFactor.EditValue Is Nothing Then
        .cancellation_policy_settings.non_refundable_price_factor = Nothing
      Else
        .cancellation_policy_settings.non_refundable_price_factor = CDec(txtCancelationPriceFactor.EditValue)
      End If
      .check_in_time_end = txtCheckinEnd.EditValue
      .check_in_time_start = txtCheckinStart.EditValue
      .check_out_time = txtCheckoutTime.EditValue
      .guest_controls.children_not_allowed_details = txtChildrenNotAllowedDetails.EditValue
      .instant_booking_allowed_category = txtInstantBookingAllowedCat.EditValue
      .instant_book_welcome_message = txtInstantBookWelcomeMessage.EditValue

      .guest_controls.allows_children_as_host = chkAllowChildren.Checked
      .guest_controls.allows_infants_as_host = chkAllowInfants.Checked
      .guest_controls.allows_events_as_host = chkAllowParties.Checked
      .guest_controls.allows_pets_as_host = chkAllowPets.Checked
      .guest_controls.allows_smoking_as_host = chkAllowSmoking.Checked
      ' The list is replaced rather than edited, so any type not checked below, including unknown
      ' types loaded earlier, is dropped. New items are added in the order stairs, noise, parking,
      ' surveillance.
      .listing_expectations_for_guests = New List(Of Garrofen.Airbnb.Models.ListingExpectationsForGuest)
      If chkrequires_stairs.Checked = True Then
        .listing_expectations_for_guests.Add(New Garrofen.Airbnb.Models.ListingExpectationsForGuest With {.type = "requires_stairs", .added_details = txtrequires_stairs.Text})
      End If
      If chkpotential_noise.Checked = True Then
        .listing_expectations_for_guests.Add(New Garrofen.Airbnb.Models.ListingExpectationsForGuest With {.type = "potential_noise", .added_details = txtpotential_noise.Text})
      End If
      If chklimited_parking.Checked = True Then
        .listing_expectations_for_guests.Add(New Garrofen.Airbnb.Models.ListingExpectationsForGuest With {.type = "limited_parking", .added_details = txtlimited_parking.Text})
      End If
      If chksurveillance.Checked = True Then
        .listing_expectations_for_guests.Add(New Garrofen.Airbnb.Models.ListingExpectationsForGuest With {.type = "surveillance", .added_details = txtsurveillance.Text})
      End If
    End With
    ' The OK result tells a ShowDialog caller that BookingSettings now holds the edited values.
    DialogResult = DialogResult.OK
    Close()
  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    ' Nothing has been written back at this point, so the caller's object keeps its original
    ' values.
    DialogResult = DialogResult.Cancel
    Close()
  End Sub
End Class
