' Lets the user pick a host cancellation reason and one of its sub-reasons for an Airbnb
' reservation. The constructor parses a fixed JSON list of reasons into the reason list, and
' choosing a reason refills the sub-reason list from that reason's own entries. The two buttons
' close the form with OK or Cancel, which the caller reads from DialogResult.
Imports DevExpress.XtraEditors
Imports Garrofen.Data.Models
Imports ServiceStack

Public Class frmAirbnbCancel

  ''' <summary>
  ''' Fixed JSON in the shape of cancellation_by_host; several reasons carry an empty sub_reasons
  ''' array, so choosing them leaves the sub-reason list empty.
  ''' </summary>
  Private _reasons As String = "{   ""penalty_amount_usd_accurate"":50.00,   ""applicable_reasons"":[      {         ""reason"":""DECLINE_REASON_HOST_DOUBLE"",         ""sub_reasons"":[            ""DECLINE_REASON_HOST_EMERGENCY"",            ""DECLINE_REASON_HOST_HOST_UNAVAILABLE"",            ""DECLINE_REASON_HOST_DOUBLE_BOOKED""         ]      },      {         ""reason"":""DECLINE_REASON_HOST_CHANGE"",         ""sub_reasons"":[            ""DECLINE_REASON_HOST_RESERVATION_LENGTH"",            ""DECLINE_REASON_HOST_DIFFERENT_PRICE""         ]      },      {         ""reason"":""DECLINE_REASON_HOST_BAD_REVIEWS_SPARSE_PROFILE"",         ""sub_reasons"":[                     ]      },      {         ""reason"":""DECLINE_REASON_HOST_UNAUTHORIZED_PARTY"",         ""sub_reasons"":[            ""DECLINE_REASON_HOST_PARTY_REVIEWS"",            ""DECLINE_REASON_HOST_PARTY_INDICATION""         ]      },      {         ""reason"":""DECLINE_REASON_HOST_BEHAVIOR"",         ""sub_reasons"":[            ""DECLINE_REASON_HOST_BEHAVIOR_REVIEWS"",            ""DECLINE_REASON_HOST_BEHAVIOR_INDICATION""         ]      },      {         ""reason"":""DECLINE_REASON_HOST_BAD_FIT"",         ""sub_reasons"":[                     ]      },      {         ""reason"":""DECLINE_REASON_HOST_ASKED"",         ""sub_reasons"":[                     ]      },      {         ""reason"":""DECLINE_REASON_HOST_OTHER"",         ""sub_reasons"":[                     ]      }   ]}"

  Public Sub New(ByVal settings As ChannelReservationLog)

    ' This call is required by the designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.

    Dim reservation As Garrofen.Airbnb.Models.Reservation = settings.OriginalXml.FromJson(Of Garrofen.Airbnb.Models.Reservation)()
    ' Parsed with ServiceStack's FromJson; the JSON property names must match the model's member
    ' names for the lists to fill.
    Dim cancelReason As Garrofen.Airbnb.Models.cancellation_by_host = _reasons.FromJson(Of Garrofen.Airbnb.Models.cancellation_by_host)()
    For Each item In cancelReason.applicable_reasons
      ' The ApplicableReason object itself is added, not its text, so the selection handler can
      ' cast SelectedItem back to it.
      txtReason.Properties.Items.Add(item)
    Next
  End Sub

  Private Sub btnInstellen_Click(sender As System.Object, e As System.EventArgs) Handles btnInstellen.Click
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub txtReason_SelectedValueChanged(sender As Object, e As EventArgs) Handles txtReason.SelectedValueChanged
    ' TypeOf is False when nothing is selected, so a cleared selection skips the refill.
    If TypeOf txtReason.SelectedItem Is Garrofen.Airbnb.Models.ApplicableReason Then
      Dim item As Garrofen.Airbnb.Models.ApplicableReason = txtReason.SelectedItem
      ' Clearing first keeps sub-reasons from the previously chosen reason from piling up.
      txtSubReason.Properties.Items.Clear()
      For Each subreason In item.sub_reasons
        txtSubReason.Properties.Items.Add(subreason)
      Next
    End If
  End Sub
End Class
