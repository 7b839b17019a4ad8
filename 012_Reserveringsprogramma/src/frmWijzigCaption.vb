''' <summary>
''' Lets the user edit the reservation caption text. The box starts with
''' My.Settings.ReserveringCaption, or with ReserveringLijstItem.BeschrijvingFormatOrigional when
''' that setting is empty or whitespace. SimpleButton2 puts that default text back, and
''' SimpleButton1 closes with DialogResult.OK. The caller reads ReserveringCaption afterwards, and
''' the dialog itself never writes the setting.
''' </summary>
Public Class frmWijzigCaption

    Public ReadOnly Property ReserveringCaption As String
        Get
            Return TextEdit1.Text
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        If (String.IsNullOrWhiteSpace(My.Settings.ReserveringCaption)) Then
            TextEdit1.Text = ReserveringLijstItem.BeschrijvingFormatOrigional
        Else
            TextEdit1.Text = My.Settings.ReserveringCaption
        End If
        Me.Text = My.Resources.UIStrings.TextReserveringenWijzigen
        SimpleButton1.Text = My.Resources.UIStrings.Ok
        SimpleButton2.Text = My.Resources.UIStrings.Orgineel
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        TextEdit1.Text = ReserveringLijstItem.BeschrijvingFormatOrigional
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
