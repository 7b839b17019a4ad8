' Holds the Airbnb listing buttons of the accommodation editor and the action that disables a
' booking selected in the scheduler. Each Airbnb handler reads a listing id from txtAirbnbRoomid.
' Its EditValue holds either an AirbnbListing picked from the dropdown or typed text. The handler
' then calls GarrofenServices to fetch, connect, edit or price that listing, and shows any
' exception in a message box. The disable path changes the first selected appointment's
' Boekingstabel row, saves it through the controller and then refreshes rates and prices. Option
' Compare Text makes string comparisons here case-insensitive, including the id check after a
' listing is saved.
Option Compare Text
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports Garrofen.Data
Imports System.Transactions
Imports System.Data.Entity
Imports System.Data.Entity.Validation
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports DevExpress.Utils
Imports Garrofen.Models
Imports AtLeisureClasses
Imports System.Runtime.Hosting
Imports Garrofen.BusinessKwantyum
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Dto
Imports DevExpress.XtraScheduler

Partial Public Class usrAccommodatieEditor
    Inherits XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Accommodatie, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Taal), ViewUpdateArgs)

    ''' <summary>
    ''' Acts only when the clicked menu item carries a Tag. The Tag's value is not read, and this
    ''' path always passes True.
    ''' </summary>
    Private Async Sub SetUitgeschakeld(sender As Object, e As EventArgs)
        If CType(sender, SchedulerMenuItem).Tag IsNot Nothing Then
            Await UitSchakelen(True)
        End If

    End Sub
    Private Async Function UitSchakelen(ByVal uitgeschakeld As Boolean) As Task
        ' Count is an Integer converted to Boolean, so any selection runs the block, but only the
        ' first selected appointment is changed.
        If SchedulerControl2.SelectedAppointments.Count Then
            Dim boeking As DevExpress.XtraScheduler.Appointment = SchedulerControl2.SelectedAppointments(0)
            Dim b = CType(Me.SchedulerStorage1.GetObjectRow(boeking), Boekingstabel)
            ' Drops the time parts of the start and end dates so the saved row covers whole days.
            b.Datum = b.Datum.Date
            b.EindDatum = b.EindDatum.Date
            b.Uitgeschakeld = uitgeschakeld
            Await _controller.BoekingTabelAanpassen(b)
            ' The row is saved before the rates are pushed and the prices refilled, so both steps
            ' see the updated row.
            UpdateChannelManagerRates(b)
            FillPrijzen()
        End If
    End Function

    Private Async Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles btnListings.Click
        Try
            Dim listingId As String = Nothing
            ' listingId stays Nothing when the box is empty or whitespace, and the service is then
            ' called without an id.
            If String.IsNullOrWhiteSpace(txtAirbnbRoomid.EditValue) = False Then
                If TypeOf txtAirbnbRoomid.EditValue Is Garrofen.Airbnb.Models.AirbnbListing Then
                    listingId = CType(txtAirbnbRoomid.EditValue, Garrofen.Airbnb.Models.AirbnbListing).id
                Else
                    listingId = txtAirbnbRoomid.EditValue
                End If
            End If



            ' Holding Ctrl while clicking asks for 1 listing instead of 20. Results are appended
            ' to the existing dropdown items, so the list grows with each click.
            Dim aantal As Integer = If(My.Computer.Keyboard.CtrlKeyDown = True, 1, 20)
            Dim listings = Await Garrofen.ReserveringsProgramma.GarrofenServices.GetListingsAsync(listingId, aantal)
            For Each l In listings
                txtAirbnbRoomid.Properties.Items.Add(l)
            Next
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    Private Async Sub SimpleButton2_Click_1(sender As Object, e As EventArgs)
        Try
            ' Both branches pass False as the second argument and show the same message. They
            ' differ only in where the id comes from.
            If TypeOf txtAirbnbRoomid.EditValue Is Garrofen.Airbnb.Models.AirbnbListing Then
                Dim isChanged = Await Garrofen.ReserveringsProgramma.GarrofenServices.ConnectListingAsync(CType(txtAirbnbRoomid.EditValue, Garrofen.Airbnb.Models.AirbnbListing).id, False)
                If isChanged Then
                    XtraMessageBox.Show(Me, "Listing connection adjusted", "Listing connected")
                End If

            Else
                Dim isChanged = Await Garrofen.ReserveringsProgramma.GarrofenServices.ConnectListingAsync(txtAirbnbRoomid.EditValue, False)
                If isChanged Then
                    XtraMessageBox.Show(Me, "Listing connection adjusted", "Listing connected")
                End If

            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Async Sub SimpleButton6_Click(sender As Object, e As EventArgs) Handles SimpleButton6.Click
        Try
            Dim aListing As Garrofen.Airbnb.Models.AirbnbListing
            Dim listingId As String
            If TypeOf txtAirbnbRoomid.EditValue Is Garrofen.Airbnb.Models.AirbnbListing Then
                listingId = CType(txtAirbnbRoomid.EditValue, Garrofen.Airbnb.Models.AirbnbListing).id
            Else
                listingId = txtAirbnbRoomid.EditValue
            End If
            ' With an id, that single listing is fetched, and aListing is Nothing if the service
            ' returns none. Without an id, a blank listing is handed to the dialog.
            If String.IsNullOrEmpty(listingId) = False Then
                Dim listings = Await Garrofen.ReserveringsProgramma.GarrofenServices.GetListingsAsync(listingId, 1)
                aListing = listings.FirstOrDefault()
            Else
                aListing = New Garrofen.Airbnb.Models.AirbnbListing()
            End If

            Using f As New frmAirbnbListing(aListing, _controller.Accommomodatie)
                If f.ShowDialog(Me) = DialogResult.OK Then
                    Dim id = Await Garrofen.ReserveringsProgramma.GarrofenServices.CreateUpdateAirbnbListingContent(_controller.Accommomodatie.ID, f._airbnbListing, True)
                    ' When the returned id differs from the box's value, the accommodation is
                    ' reread so the box shows the new id.
                    If id <> CStr(txtAirbnbRoomid.EditValue) Then
                        _controller.Read(_controller.GetObservableObject.ID)
                    End If
                End If
            End Using

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
            ' After a failure the accommodation is reread so the editor matches the stored data
            ' again.
            _controller.Read(_controller.GetObservableObject.ID)

        End Try
    End Sub
    Private Async Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Try
            Dim listingId As String
            If TypeOf txtAirbnbRoomid.EditValue Is Garrofen.Airbnb.Models.AirbnbListing Then
                listingId = CType(txtAirbnbRoomid.EditValue, Garrofen.Airbnb.Models.AirbnbListing).id
            Else
                listingId = txtAirbnbRoomid.EditValue
            End If
            ' With False the call only reads the current settings. The same call with True further
            ' down writes the edited settings back.
            Dim priceSettings As Garrofen.Airbnb.Models.ListingPriceSettings = Await Garrofen.ReserveringsProgramma.GarrofenServices.ListingPriceSettings(listingId, New Garrofen.Airbnb.Models.ListingPriceSettings, False)
            ' When no settings come back, an empty object is built with empty fee and tax lists
            ' and the listing id, so the dialog gets non-null collections.
            If priceSettings Is Nothing Then
                priceSettings = New Garrofen.Airbnb.Models.ListingPriceSettings
                priceSettings.pricing_setting = New Garrofen.Airbnb.Models.PricingSetting()
                priceSettings.pricing_setting.standard_fees = New List(Of Garrofen.Airbnb.Models.StandardFee)
                priceSettings.pricing_setting.pass_through_taxes = New List(Of Garrofen.Airbnb.Models.PassThroughTax)
                priceSettings.pricing_setting.listing_id = listingId
            End If
            Using f As New frmAirbnbPriceSetting(priceSettings)
                If f.ShowDialog(Me) = DialogResult.OK Then
                    Await Garrofen.ReserveringsProgramma.GarrofenServices.ListingPriceSettings(listingId, f.PriceSettings, True)
                End If
            End Using

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)

        End Try
    End Sub
End Class
