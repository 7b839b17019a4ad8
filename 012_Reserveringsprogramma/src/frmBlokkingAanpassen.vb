' Dialog for editing an AccommodatieBlokkering. The constructor keeps the passed blocking in
' Blokkering and fills the from, until-and-including and reason fields and the time checkbox from
' it. The checkbox decides through ChangeMetTijd whether both date fields edit a date with time or
' a date only. The two buttons only set DialogResult and close the form.
Imports Garrofen.Data.Models

''' <summary> Formulier t.b.v. het aanpasssen van blokkeringen </summary>
Public Class frmBlokkingAanpassen

    Public Property Blokkering() As AccommodatieBlokkering

    Public Sub New(ByVal blokkering As AccommodatieBlokkering)
        InitializeComponent()
        Me.Blokkering = blokkering
        txtVanaf.EditValue = blokkering.Vanaf
        txtTotEnMet.EditValue = blokkering.TotEnMet
        txtReden.EditValue = blokkering.Reden
        chkBlokkeringenMetTijd.Checked = blokkering.MetTijd
        ' Called explicitly because CheckedChanged does not fire when Checked keeps its default
        ' value, which would leave the date formats unset.
        ChangeMetTijd()

        If blokkering.CreatedOn.HasValue Then
            ' Only shown when a creation time is known; "f" gives the long date with short time,
            ' converted to local time first.
            GroupControl1.Text = String.Format("Blokkering gemaakt op {0:f} door {1}", blokkering.CreatedOn.Value.ToLocalTime(), blokkering.CreatedBy)
        End If
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmBlokkingAanpassen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary> Stelt de datumvelden in op datum met tijd of alleen datum </summary>
    Private Sub ChangeMetTijd()
        ' Mask and display format use the same pattern, "g" for date plus short time and "d" for
        ' short date, so typed and shown values agree.
        If chkBlokkeringenMetTijd.Checked Then
            txtVanaf.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.True
            txtVanaf.Properties.DisplayFormat.FormatString = "g"
            txtVanaf.Properties.EditMask = "g"
            txtTotEnMet.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.True
            txtTotEnMet.Properties.DisplayFormat.FormatString = "g"
            txtTotEnMet.Properties.EditMask = "g"
        Else
            txtVanaf.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.False
            txtVanaf.Properties.DisplayFormat.FormatString = "d"
            txtVanaf.Properties.EditMask = "d"
            txtTotEnMet.Properties.CalendarTimeEditing = DevExpress.Utils.DefaultBoolean.False
            txtTotEnMet.Properties.DisplayFormat.FormatString = "d"
            txtTotEnMet.Properties.EditMask = "d"
        End If
    End Sub

    Private Sub chkBlokkeringenMetTijd_CheckedChanged(sender As Object, e As EventArgs) Handles chkBlokkeringenMetTijd.CheckedChanged
        ChangeMetTijd()
    End Sub
End Class
