' A dialog that assigns access cards for one reservation, or for a batch of reservation ids,
' through an external card service. The constructor used picks the mode: the list-of-ids
' constructor hides the date, plate and number inputs, while the controller constructor prefills
' them from the reservation. On Shown, the card types are fetched from the service into
' cmbCardTypes. The assign button then, per reservation, looks up an existing card from the stored
' codes and updates it, or inserts a new one. The resulting card number goes into CatCardNumber
' and is appended to the reservation's CatCodes, which are then saved.
Option Compare Text

Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports CatControlSystems

Public Class frmCatControl

    ''' <summary>
    ''' Set only by the single-reservation constructor and Nothing in batch mode, which is why
    ''' cmbCardTypes_SelectedValueChanged tests it before use.
    ''' </summary>
    Private ReadOnly _controller As ReserveringBeheerController
    ''' <summary>
    ''' A non-Nothing list means batch mode; UpdateCard and InsertCard test it to take dates and pin
    ''' from the reservation instead of from the form fields.
    ''' </summary>
    Private _ids As List(Of Integer)

    ''' <summary>
    ''' Batch mode: the per-reservation inputs make no sense for many reservations, so they are
    ''' hidden, the form shrinks to 180 pixels high and the progress bar is shown.
    ''' </summary>
    Public Sub New(ids As List(Of Integer))
        MyBase.New
        InitializeComponent()
        txtNummer.Visible = False
        VanafDate.Visible = False
        TotEnMetDate.Visible = False
        chkAllPlates.Visible = False
        cmbKenteken.Visible = False
        ProgressBarControl1.Visible = True
        Me.Height = 180
        _ids = ids
    End Sub

    ''' <summary>
    ''' Single mode: the date editors get only the date part of arrival and departure, and the plate
    ''' list gets each traveller whose plate is not blank.
    ''' </summary>
    Public Sub New(controller As ReserveringBeheerController)
        MyBase.New
        InitializeComponent()
        With controller.Reservering
            VanafDate.EditValue = .Aankomstdatum.Date
            TotEnMetDate.EditValue = .Vertrekdatum.Date
            For Each plate In controller.Reservering.ReserveringReiziger
                If Not String.IsNullOrWhiteSpace(plate.Kenteken) Then
                    ' Each item keeps the traveller ID with the plate, so the selected item can be
                    ' copied into the plate list on assign.
                    cmbKenteken.Properties.Items.Add(New Kenteken With {.Id = plate.ID, .KentekenNr = plate.Kenteken})
                End If
            Next

            If cmbKenteken.Properties.Items.Count = 0 Then
                chkAllPlates.Visible = False
                cmbKenteken.Enabled = True
            End If

            cmbKenteken.SelectedIndex = 0
            ProgressBarControl1.Visible = False
            PictureBox1.Image = My.Resources.CAT_Logo3__1_
            _controller = controller
        End With
    End Sub

    Private Sub btnToekennen_Click(sender As Object, e As EventArgs) Handles btnToekennen.Click
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

        If (instelling.CatUrl.IsNullOrEmptyOrWhiteSpace() Or instelling.CatRelationApiKey.IsNullOrEmptyOrWhiteSpace()) Then
            XtraMessageBox.Show(Me, "CAT Control instellingen missen.", "Instellingen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Kept in a property because InsertCard reads its Id without taking it as a parameter.
        SelectedCardType = CType(cmbCardTypes.SelectedItem, Cardtype)
        Dim catcontroller = New CatControlSystems.CatControlSystemsController

        If _ids IsNot Nothing Then
            With ProgressBarControl1
                .Properties.Minimum = 0
                .Properties.Step = 1
                .Properties.ShowTitle = True
                ' Maximum equals the number of ids, so one PerformStep per reservation fills the
                ' bar exactly.
                .Properties.Maximum = _ids.Count
            End With
            For Each id In _ids
                ' Each reservation is read into its own controller, which is disposed at the end
                ' of the iteration.
                Using controller = New ReserveringBeheerController()

                    controller.Read(id)

                    Dim plates As New List(Of Kenteken)
                    For Each plate In controller.Reservering.ReserveringReiziger
                        If Not String.IsNullOrWhiteSpace(plate.Kenteken) Then
                            plates.Add(New Kenteken With {.Id = plate.ID, .KentekenNr = plate.Kenteken})
                        End If
                    Next

                    If Not String.IsNullOrWhiteSpace(controller.Reservering.CatCodes) Then

                        ' Only the first non-blank entry of the comma-separated codes is looked
                        ' up; for ",123,456" the lookup uses "123".
                        Dim res = catcontroller.SelectCard(instelling.CatUrl, instelling.CatRelationApiKey, controller.Reservering.CatCodes.Split(",")?.Where(Function(c) Not String.IsNullOrWhiteSpace(c)).FirstOrDefault())

                        ' Any error in the lookup result is taken to mean there is no usable card,
                        ' so a new one is inserted instead.
                        If res.Commandresult.Any(Function(x) x.Error IsNot Nothing) Then
                            'InsertCard
                            InsertCard(plates, instelling, catcontroller, controller)
                        Else
                            'UpdateCard

                            Dim card As Card = res.Commandresult.First().Card
                            ' The found card is switched to the card type chosen in the form
                            ' before it is sent back.
                            card.Cardtypeid = SelectedCardType.Id

                            UpdateCard(plates, instelling, catcontroller, card, controller)

                            ' In the update path the card number is the looked-up code, so the
                            ' check below finds it already stored and skips the save.
                            CatCardNumber = controller.Reservering.CatCodes.Split(",")?.Where(Function(c) Not String.IsNullOrWhiteSpace(c))?.FirstOrDefault()
                        End If
                    Else
                        'InsertCard
                        InsertCard(plates, instelling, catcontroller, controller)
                    End If
                    ' New numbers are appended with a leading comma; an empty CatCodes becomes
                    ' ",987", which the blank-filtering split at lookup tolerates.
                    If Not controller.Reservering.CatCodes.Contains(CatCardNumber) Then
                        controller.Reservering.CatCodes += "," & CatCardNumber.ToString()
                        controller.Update(UpdateCheckAction.None, False, True, False)
                    End If
                End Using
                ProgressBarControl1.PerformStep()
                ' The loop runs on the UI thread, so DoEvents lets the progress bar repaint
                ' between reservations.
                Windows.Forms.Application.DoEvents()
            Next
            XtraMessageBox.Show(Me, "Kaarten zijn toegekend", "CAT gelukt", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Disabled after success so the same assignment cannot be sent a second time from this
            ' dialog.
            btnToekennen.Enabled = False
        Else
            Try
                Dim plates As New List(Of Kenteken)
                ' Either every traveller plate of the reservation or only the plate picked in the
                ' combo is sent.
                If chkAllPlates.Checked Then
                    For Each plate In _controller.Reservering.ReserveringReiziger
                        If Not String.IsNullOrWhiteSpace(plate.Kenteken) Then
                            plates.Add(New Kenteken With {.Id = plate.ID, .KentekenNr = plate.Kenteken})
                        End If
                    Next
                Else
                    Dim plate As Kenteken = cmbKenteken.SelectedItem
                    plates.Add(New Kenteken With {.Id = plate.Id, .KentekenNr = plate.KentekenNr})
                End If

                ' Fixed-key card types use the card number typed in txtNummer: that card is looked
                ' up and updated, never inserted, and CatCardNumber is not set on this path.
                If SelectedCardType.Fixedkey = "true" Then
                    Dim res = catcontroller.SelectCard(instelling.CatUrl, instelling.CatRelationApiKey, $"{CType(txtNummer.EditValue, String)}")

                    ' The service reports Blocked as text, so it is compared with "false".
                    If res.Commandresult.First().Card.Blocked = "false" Then
                        Dim card As Card = res.Commandresult.First().Card
                        card.Cardtypeid = SelectedCardType.Id
                        UpdateCard(plates, instelling, catcontroller, card, _controller)
                    Else
                        XtraMessageBox.Show(Me, "Kaart geblokkeerd, neem contact op met CAT Control Systems.", "Kaart geblokkeerd", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                Else
                    ' Non-fixed-key types follow the same lookup, insert or update rules as the
                    ' batch loop.
                    If Not String.IsNullOrWhiteSpace(_controller.Reservering.CatCodes) Then

                        Dim res = catcontroller.SelectCard(instelling.CatUrl, instelling.CatRelationApiKey, _controller.Reservering.CatCodes.Split(",")?.Where(Function(c) Not String.IsNullOrWhiteSpace(c)).FirstOrDefault())

                        If res.Commandresult.Any(Function(x) x.Error IsNot Nothing) Then
                            'InsertCard
                            InsertCard(plates, instelling, catcontroller, _controller)
                        Else
                            'UpdateCard

                            Dim card As Card = res.Commandresult.First().Card
                            card.Cardtypeid = SelectedCardType.Id

                            UpdateCard(plates, instelling, catcontroller, card, _controller)

                            CatCardNumber = _controller.Reservering.CatCodes.Split(",")?.Where(Function(c) Not String.IsNullOrWhiteSpace(c))?.FirstOrDefault()
                        End If
                    Else
                        'InsertCard
                        InsertCard(plates, instelling, catcontroller, _controller)
                    End If
                End If
                If Not _controller.Reservering.CatCodes.Contains(CatCardNumber) Then
                    _controller.Reservering.CatCodes += "," & CatCardNumber.ToString()
                    _controller.Update(UpdateCheckAction.None, False, True, False)
                End If
                XtraMessageBox.Show(Me, "Kaart toegekend", "CAT gelukt", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnToekennen.Enabled = False
            Catch ex As Exception
                ' Errors, including those thrown by UpdateCard and InsertCard, are reported to the
                ' exception service and shown, and the button stays enabled.
                RayGun.SendException(ex)
                XtraMessageBox.Show(Me, ex.Message, "Fout", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub UpdateCard(plates As List(Of Kenteken), instelling As Instelling, catController As CatControlSystemsController, cardtoUpdate As Card, controller As ReserveringBeheerController)
        ' The pin starts as HcontrolPin and may be replaced per setting, falling back to it when
        ' the chosen number is empty. Example: with setting ReservationNumber, no reservation
        ' number and HcontrolPin "4321", the pin is 4321.
        Dim pinnummer As Integer = Integer.Parse(controller.Reservering.HcontrolPin)
        If instelling.CatPinNumberType = CatPinNumberType.ReservationNumber Then
            pinnummer = controller.Reservering.Reserveringnummer.GetValueOrDefault(pinnummer)
        ElseIf instelling.CatPinNumberType = CatPinNumberType.InvoiceNumber Then
            pinnummer = controller.Reservering.Factuurnummer.GetValueOrDefault(pinnummer)
        End If

        ' The customer reference sent is the invoice number, else the reservation number, else 0.
        ' In single mode the dates and pin come from the form instead of the reservation.
        Dim res = catController.UpdateCard(instelling.CatUrl, instelling.CatRelationApiKey, cardtoUpdate, If(_ids Is Nothing, CDate(VanafDate.EditValue), controller.Reservering.Aankomstdatum), If(_ids Is Nothing, CDate(TotEnMetDate.EditValue), controller.Reservering.Vertrekdatum), controller.Reservering.Klant.Aanhef, controller.Reservering.Klant.Voornaam, controller.Reservering.Klant.Achternaam, controller.Reservering.Factuurnummer.GetValueOrDefault(controller.Reservering.Reserveringnummer.GetValueOrDefault()).ToString(), plates.ToArray, If(_ids Is Nothing, txtNummer.Text, pinnummer.ToString))
        If res.Commandresult.Any(Function(x) x.Error IsNot Nothing) Then
            ' All result messages are joined line by line into one exception, which the click
            ' handler catches in single mode.
            Throw New Exception("Foutmelding van CAT:" & vbCrLf & String.Join(vbCrLf, res.Commandresult.Select(Function(x) x.Error.Message)))
        End If
    End Sub

    ''' <summary>
    ''' Mirrors UpdateCard, but sends the selected card type id rather than an existing card, and
    ''' records the number of the created card.
    ''' </summary>
    Private Sub InsertCard(plates As List(Of Kenteken), instelling As Instelling, catController As CatControlSystemsController, controller As ReserveringBeheerController)

        Dim pinnummer As Integer = Integer.Parse(controller.Reservering.HcontrolPin)
        If instelling.CatPinNumberType = CatPinNumberType.ReservationNumber Then
            pinnummer = controller.Reservering.Reserveringnummer.GetValueOrDefault(pinnummer)
        ElseIf instelling.CatPinNumberType = CatPinNumberType.InvoiceNumber Then
            pinnummer = controller.Reservering.Factuurnummer.GetValueOrDefault(pinnummer)
        End If

        Dim res = catController.InsertCard(instelling.CatUrl, instelling.CatRelationApiKey, SelectedCardType.Id, If(_ids Is Nothing, CDate(VanafDate.EditValue), controller.Reservering.Aankomstdatum), If(_ids Is Nothing, CDate(TotEnMetDate.EditValue), controller.Reservering.Vertrekdatum), controller.Reservering.Klant.Aanhef, controller.Reservering.Klant.Voornaam, controller.Reservering.Klant.Achternaam, controller.Reservering.Factuurnummer.GetValueOrDefault(controller.Reservering.Reserveringnummer.GetValueOrDefault()).ToString(), plates.ToArray, If(_ids Is Nothing, txtNummer.Text, pinnummer.ToString))
        If res.Commandresult.Any(Function(x) x.Error IsNot Nothing) Then
            Throw New Exception("Foutmelding van CAT:" & vbCrLf & String.Join(vbCrLf, res.Commandresult.Select(Function(x) x.Error.Message)))
        End If
        ' Read by the click handler, which appends this number to the reservation's CatCodes.
        CatCardNumber = res.Commandresult.FirstOrDefault().Card.Cardnr
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        ' Closing with Cancel lets the caller tell an aborted dialog apart from one closed
        ' otherwise.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Card types are loaded only once the form is visible, so a failing service call can show its
    ''' message box over the dialog.
    ''' </summary>
    Private Sub frmCatControl_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim catcontroller = New CatControlSystems.CatControlSystemsController
        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()

        Try
            If (instelling.CatUrl.IsNullOrEmptyOrWhiteSpace() Or instelling.CatRelationApiKey.IsNullOrEmptyOrWhiteSpace()) Then
                XtraMessageBox.Show(Me, "CAT Control instellingen missen.", "Instellingen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim selectedIndex As Integer = 0
            Dim res = catcontroller.GetCardTypes(instelling.CatUrl, instelling.CatRelationApiKey)
            For Each cardt In res.Commandresult.First().Cardtype
                ' Batch mode has no card number input, so fixed-key types are left out of the
                ' list.
                If _ids Is Nothing OrElse cardt.Fixedkey = "false" Then

                    If instelling.CatCardTypeId = cardt.Id Then
                        ' Items.Add returns the new index, which marks the configured default type
                        ' for preselection; without a match, index 0 is chosen.
                        selectedIndex = cmbCardTypes.Properties.Items.Add(cardt)
                    Else
                        cmbCardTypes.Properties.Items.Add(cardt)
                    End If
                End If
            Next
            ' Setting the index raises SelectedValueChanged, which sets whether txtNummer is
            ' editable.
            cmbCardTypes.SelectedIndex = selectedIndex
        Catch ex As Exception
            RayGun.SendException(ex)
            XtraMessageBox.Show(Me, ex.Message, "Fout", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbCardTypes_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbCardTypes.SelectedValueChanged
        ' Only fixed-key types need a typed card number. Other types make the field read-only and,
        ' in single mode, fill it with HcontrolPin, which then serves as the pin.
        If CType(cmbCardTypes.SelectedItem, Cardtype).Fixedkey = "true" Then
            txtNummer.ReadOnly = False
        Else
            txtNummer.ReadOnly = True

            If _controller IsNot Nothing Then
                txtNummer.Text = _controller.Reservering.HcontrolPin
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filled by InsertCard or the update path of the click handler, and compared against CatCodes
    ''' before saving.
    ''' </summary>
    Public Property CatCardNumber As String
    Public Property SelectedCardType As CatControlSystems.Cardtype

    Private Sub chkAllPlates_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllPlates.CheckedChanged
        ' When all plates are sent, the single-plate choice is irrelevant and is disabled.
        cmbKenteken.Enabled = Not chkAllPlates.Checked
    End Sub
End Class
