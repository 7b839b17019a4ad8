' Lets the accommodation editor edit the Airbnb listing settings for the linked listing and fill
' two lookup lists. Both button handlers take the listing id from txtAirbnbRoomid. They read the
' current settings through GarrofenServices, show them in a modal dialog, and write them back only
' when the user confirms with OK. The other two methods fill the rental-unit combo and the
' agreements lookup, blocking until their service calls return. The rental-unit fill shares the
' varInViewUpdate flag and reads the accommodation held by _controller.
Option Compare Text

Imports Garrofen.Airbnb.Models
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)


    ''' <summary>
    ''' Any exception from reading the id, the service calls or the dialog is shown in a message
    ''' box. If the dialog is cancelled, nothing is sent back.
    ''' </summary>
    Private Async Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Try
            Dim airbnbListingId As String
            ' EditValue can hold either a selected AirbnbListing object or typed text, so the id
            ' comes from whichever one is present.
            If TypeOf txtAirbnbRoomid.EditValue Is AirbnbListing Then
                airbnbListingId = DirectCast(txtAirbnbRoomid.EditValue, AirbnbListing).id
            Else
                airbnbListingId = CType(txtAirbnbRoomid.EditValue, String)
            End If
            ' With False and an empty object, this call returns the current settings. The same
            ' call with True then sends the edited settings.
            Dim listingBookingSettings As ListingBookingSettings = Await GarrofenServices.ListingBookingSettings(airbnbListingId, New ListingBookingSettings(), False)
            Using form_Airbnb_bookingSettings As New frmAirbnbBookingSettings(listingBookingSettings)
                If form_Airbnb_bookingSettings.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' The settings write runs between ConnectListingAsync with True and
                ' ConnectListingAsync with False. If the write throws, the second connect call is
                ' skipped.
                Await GarrofenServices.ConnectListingAsync(airbnbListingId, True)
                Await GarrofenServices.ListingBookingSettings(airbnbListingId, form_Airbnb_bookingSettings.BookingSettings, True)
                Await GarrofenServices.ConnectListingAsync(airbnbListingId, False)

            End Using

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Follows the same pattern as the booking settings handler, but the write is not wrapped in
    ''' ConnectListingAsync calls.
    ''' </summary>
    Private Async Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        Try
            Dim airbnbListingId As String
            If TypeOf txtAirbnbRoomid.EditValue Is AirbnbListing Then
                airbnbListingId = DirectCast(txtAirbnbRoomid.EditValue, AirbnbListing).id
            Else
                airbnbListingId = CType(txtAirbnbRoomid.EditValue, String)
            End If
            Dim listingAvailabilitySettings As AvailabilitySetting = Await GarrofenServices.ListingAvailabilitySettings(airbnbListingId, New AvailabilitySetting(), False)
            Using form_Airbnb_bookingSettings As New frmAirbnbAvailabilitySettings(listingAvailabilitySettings)
                If form_Airbnb_bookingSettings.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                Await GarrofenServices.ListingAvailabilitySettings(airbnbListingId, form_Airbnb_bookingSettings.AvailabilitySetting, True)

            End Using

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try

    End Sub


    Private Sub FillAccommodationsTorV3()
        ' The previous flag value is saved so that Finally can restore it, even after an early
        ' Exit Sub or an exception.
        Dim varInViewUpdateX As Boolean = varInViewUpdate
        Try
            varInViewUpdate = True
            ' Only type indexes above 3 load units. For example, index 3 exits and index 4
            ' continues.
            If cmbTorType.SelectedIndex <= 3 Then Exit Sub
            If tabIcal.SelectedTabPage IsNot tabTor Then Exit Sub

            Dim selectedRUIndex As Integer = -1

            txtTorAccommodatie.Properties.Items.Clear()
            ' RunSync blocks the UI thread until the service responds.
            Dim resp = AsyncHelpers.RunSync(Async Function() Await GarrofenServices.GetAccommodationsTor(DatabaseController.DatabaseName, cmbTorType.SelectedIndex))

            For Each partner In resp.AccommodationsTor
                For Each Accommodation In partner.Accommodations
                    For Each ru In Accommodation.RentalUnits
                        ' Items.Add returns the new item's index, which is kept for the unit
                        ' matching the accommodation's TorCode. If several units match, the last
                        ' one is selected.
                        If ru.Id = _controller.Accommomodatie.TorCode Then
                            selectedRUIndex = txtTorAccommodatie.Properties.Items.Add(ru)
                        Else
                            txtTorAccommodatie.Properties.Items.Add(ru)
                        End If

                    Next
                Next
            Next
            If selectedRUIndex >= 0 Then
                txtTorAccommodatie.SelectedIndex = selectedRUIndex
            End If
        Catch ex As Exception
            ' On any failure the list is left empty and the error is not reported.
            txtTorAccommodatie.Properties.Items.Clear()
        Finally
            varInViewUpdate = varInViewUpdateX
        End Try
    End Sub

    ''' <summary>
    ''' The agreements are stored in _agreements as well as bound to the combo. Columns are cleared
    ''' before being added, so calling this again does not duplicate them.
    ''' </summary>
    Private Sub FillAgreements()
        _agreementsCombo.AllowNullInput = DevExpress.Utils.DefaultBoolean.True
        _agreementsCombo.NullText = ""
        _agreements = AsyncHelpers.RunSync(Async Function() Await _commissionAgreementsController.GetAgreements())
        _agreementsCombo.DataSource = _agreements
        _agreementsCombo.View.OptionsFilter.AllowFilterEditor = False
        _agreementsCombo.View.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        _agreementsCombo.View.Columns.Clear()
        _agreementsCombo.View.Columns.AddField("Name").Visible = True
        _agreementsCombo.View.Columns.AddField("CommissionPercentage").Visible = True
        _agreementsCombo.View.Columns.AddField("CommissionPercentageWeek").Visible = True
        _agreementsCombo.View.Columns.AddField("CommissionPercentageWeekend").Visible = True
        _agreementsCombo.View.Columns.AddField("CommissionPercentageWeekendShort").Visible = True
        _agreementsCombo.View.Columns.AddField("CommissionPercentageMidweek").Visible = True
        _agreementsCombo.View.Columns.AddField("CommissionPercentageReturningCustomer").Visible = True

    End Sub


End Class
