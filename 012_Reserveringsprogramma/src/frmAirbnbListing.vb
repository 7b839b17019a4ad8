' Shows a dialog for editing an Airbnb listing that belongs to an accommodation. The constructor
' fills the controls from the listing and the accommodation, and takes room counts from the
' accommodation's rooms when it has any. Clicking Instellen checks the check-in fields, writes
' every control back into the same listing object, rebuilds its amenity list from the
' accommodation's features and closes with OK. The caller reads _airbnbListing afterwards.
' Instellen is disabled when the accommodation lacks a geocode, an address or a country. Option
' Compare Text makes string "=" case-insensitive.
Option Compare Text
Imports Garrofen.Airbnb.Models
Imports Garrofen.Data.Models
Public Class frmAirbnbListing
    ''' <summary>
    ''' The listing is changed in place, so the caller's object holds the edits once the dialog
    ''' returns OK.
    ''' </summary>
    Public Property _airbnbListing As AirbnbListing
    Public Property _accommodation As Accommodatie

    ''' <summary>
    ''' The listing controls are filled only when a listing is passed, but the accommodation is used
    ''' unconditionally.
    ''' </summary>
    Public Sub New(listing As AirbnbListing, accommodation As Accommodatie)
        InitializeComponent()
        _airbnbListing = listing
        _accommodation = accommodation
        If _airbnbListing IsNot Nothing Then
            ' The sync category always starts at "Keep current", whatever value the listing held
            ' before.
            txtsynchronization_category.EditValue = "Keep current"
            txtproperty_type_group.EditValue = listing.property_type_group
            txtproperty_type_category.EditValue = listing.property_type_category
            txtroom_type_category.EditValue = listing.room_type_category
            txtBeds.EditValue = accommodation.Slaapplaatsen
            If listing.check_in_option IsNot Nothing Then
                txtCheckincategory.EditValue = listing.check_in_option.category
                txtCheckinInstructions.EditValue = listing.check_in_option.instruction
            End If
            ' Bedroom rows take priority. With three Bedroom rooms the box shows 3, and
            ' listing.bedrooms is used only when there are none.
            If accommodation.AccommodationRoom.Any(Function(r) r.AccommodationRoomType = AccommodationRoomType.Bedroom) Then
                txtbedrooms.EditValue = accommodation.AccommodationRoom.Where(Function(r) r.AccommodationRoomType = AccommodationRoomType.Bedroom).Count
            Else
                txtbedrooms.EditValue = listing.bedrooms
            End If
            If accommodation.AccommodationRoom.Any(Function(r) r.AccommodationRoomType = AccommodationRoomType.Bathroom) Then
                txtBathrooms.EditValue = accommodation.AccommodationRoom.Where(Function(r) r.AccommodationRoomType = AccommodationRoomType.Bathroom).Count
            Else
                txtBathrooms.EditValue = listing.bathrooms
            End If
            txtrequested_approval_status_category.EditValue = listing.requested_approval_status_category
            txttotal_inventory_count.EditValue = listing.total_inventory_count
            chkhas_availability.Checked = listing.has_availability
            txtdeactivation_reason.EditValue = listing.deactivation_reason
            txtdeactivation_details.EditValue = listing.deactivation_details
            chkdisplay_exact_location_to_guest.Checked = listing.display_exact_location_to_guest
            txthouse_manual.EditValue = listing.house_manual
            txtwifi_network.EditValue = listing.wifi_network
            txtwifi_password.EditValue = listing.wifi_password

            'Amenities
            For Each kenmerk In accommodation.AccommodatieKenmerk
                ' Only features with a FeatureType whose value reads "true" are listed. A Nothing
                ' value never matches.
                If kenmerk.Kenmerk.FeatureType <> FeatureType.NotSet Then
                    If kenmerk.Waarde?.ToLower = "true" Then
                        lstAmenities.Items.Add(kenmerk.Kenmerk.FeatureType)
                    End If
                End If
            Next

        End If

        ' LabelControl15 is shown instead, so the listing can't be saved until these accommodation
        ' fields exist.
        If (accommodation.GeoCode.IsNullOrEmptyOrWhiteSpace OrElse accommodation.Adres.IsNullOrEmptyOrWhiteSpace OrElse accommodation.LandID Is Nothing) Then
            btnInstellen.Enabled = False
            LabelControl15.Visible = True
        Else
            LabelControl15.Visible = False
        End If
    End Sub

    Private Sub btnInstellen_Click(sender As Object, e As EventArgs) Handles btnInstellen.Click

        ' Validation runs before any assignment, so a rejected click leaves the listing untouched.
        If Not CStr(txtCheckincategory.EditValue).IsNullOrEmptyOrWhiteSpace AndAlso CStr(txtCheckinInstructions.EditValue).IsNullOrEmptyOrWhiteSpace Then
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, "Instructions are required when defining a check-in method.")
            Return
        End If

        _airbnbListing.synchronization_category = txtsynchronization_category.EditValue
        _airbnbListing.property_type_group = txtproperty_type_group.EditValue
        _airbnbListing.property_type_category = txtproperty_type_category.EditValue
        _airbnbListing.room_type_category = txtroom_type_category.EditValue
        _airbnbListing.beds = txtBeds.EditValue
        ' Capacity mirrors the bed count, so 6 beds gives a capacity of 6.
        _airbnbListing.person_capacity = _airbnbListing.beds
        _airbnbListing.bathroom_shared = False
        _airbnbListing.common_spaces_shared = False
        _airbnbListing.bedrooms = txtbedrooms.EditValue
        _airbnbListing.bathrooms = txtBathrooms.EditValue
        _airbnbListing.requested_approval_status_category = txtrequested_approval_status_category.EditValue
        _airbnbListing.total_inventory_count = txttotal_inventory_count.EditValue
        _airbnbListing.has_availability = chkhas_availability.Checked
        _airbnbListing.deactivation_reason = txtdeactivation_reason.EditValue
        _airbnbListing.deactivation_details = txtdeactivation_details.EditValue
        _airbnbListing.display_exact_location_to_guest = chkdisplay_exact_location_to_guest.Checked
        _airbnbListing.house_manual = txthouse_manual.EditValue
        _airbnbListing.wifi_network = txtwifi_network.EditValue
        _airbnbListing.wifi_password = txtwifi_password.EditValue
        ' A fresh CheckInOption replaces the old one on every save, even when both fields are
        ' empty.
        _airbnbListing.check_in_option = New CheckInOption
        _airbnbListing.check_in_option.category = txtCheckincategory.EditValue
        _airbnbListing.check_in_option.instruction = txtCheckinInstructions.EditValue

        ' The list is rebuilt from the accommodation's features, not from lstAmenities, so
        ' features that are no longer set drop out.
        _airbnbListing.amenity_categories = New List(Of String)
        For Each kenmerk In _accommodation.AccommodatieKenmerk
            Dim amenityText As String = AirbnbListing.GetAirbnbString(kenmerk.Kenmerk.FeatureType)
            ' Features with no Airbnb string are skipped, even when their value is "true".
            If String.IsNullOrWhiteSpace(amenityText) Then
                Continue For
            End If
            If (kenmerk.Waarde?.ToLower = "true") Then
                _airbnbListing.amenity_categories.Add(amenityText)
            End If
        Next

        ' Setting OK before closing lets the caller tell a save from a cancel.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The deactivation fields are editable only while the listing is marked unavailable. Setting
    ''' Checked in the constructor raises this handler when the value changes.
    ''' </summary>
    Private Sub chkhas_availability_CheckedChanged(sender As Object, e As EventArgs) Handles chkhas_availability.CheckedChanged
        txtdeactivation_details.Enabled = Not chkhas_availability.Checked
        txtdeactivation_reason.Enabled = Not chkhas_availability.Checked
    End Sub
End Class
