' Builds a guest-registration sheet for one reservation and sends it to the Veltetro service. The
' constructor loads the settings, fetches the guest-type list through GetVTInfo and prefills dates
' and person count from the reservation. FillReizigers keeps pnlGasten holding one
' usrVeltetroGast2 control per person, seeded from the reservation's travellers or the customer's
' address. btnVerzenden_Click reads those controls into a gemeinde request with a single betrieb
' and meldeblatt, then saves the reservation after an "OK" answer if the sheet number changed. The
' print buttons open service URLs keyed by the reservation's current sheet number.
Imports Garrofen.Partners.Veltetro
Imports Garrofen.ReserveringsProgramma.Controllers
Imports visitortax.galsaren.net
Imports DevExpress.XtraEditors
Imports Garrofen.Data.Models

Public Class frmExportVeltetro

    Private ReadOnly _reserveringController As ReserveringBeheerController
    Private ReadOnly _reservering As Data.Models.Reservering
    Private ReadOnly _instelling As Data.Models.Instelling

    ''' <summary>
    ''' Replaced in the constructor by the guest types of the first betrieb returned by GetVTInfo,
    ''' and handed to every guest control that FillReizigers creates.
    ''' </summary>
    Private ReadOnly _gastArtList As New List(Of GetVTInfoResultBetriebGastartlistGastart)
    ''' <summary>
    ''' Set by btnVerzenden_Click when the sheet number was changed or newly assigned, and cleared
    ''' after an "OK" answer, so the reservation is saved only when there is something new to store.
    ''' </summary>
    Private _mustSave As Boolean

    ''' <summary>
    ''' GetVTInfo is called during construction, so the form cannot open without that call; First()
    ''' throws if the answer lists no betrieb.
    ''' </summary>
    Public Sub New(ByVal reservering As ReserveringBeheerController, ByVal isNew As Boolean)
        InitializeComponent()
        _instelling = DirectCast(reservering._settings.Value, Instelling)

        ' Once the reservation holds a positive sheet number, the reservation-type choice is
        ' locked.
        If (reservering.Reservering.VeltetroMeldescheinnummer > 0) Then
            txtReservierung.Enabled = False
        Else
            txtReservierung.Enabled = True
        End If

        Dim x = VeltetroController.GetVTInfo(_instelling)
        _gastArtList = x.betrieb.First().gastartlist.gastart.ToList()

        _reservering = reservering.Reservering
        _reserveringController = reservering

        txtAnreise.EditValue = _reservering.Aankomstdatum
        txtgeplanteAbreise.EditValue = _reservering.Vertrekdatum
        txtAbreise.EditValue = _reservering.Vertrekdatum

        ' For these two status values the actual departure defaults to the arrival date instead of
        ' the planned departure.
        If _reservering.Status = 3 OrElse _reservering.Status = 8 Then
            txtAbreise.EditValue = _reservering.Aankomstdatum
        End If

        If _reservering.Aankomstdatum.Date <= Date.Now.Date Then
            txtReservierung.SelectedIndex = 0
        End If

        txtAnzPersonen.EditValue = _reservering.AantalPersonen
        chkAngereist.Checked = True
        ' Compares against the current time, not the date alone, so a departure later today stays
        ' unchecked.
        chkabgereist.Checked = _reservering.Vertrekdatum <= Date.Now

        txtlblSubobjNr.Text = _reservering.Reserveringnummer
    End Sub


    ''' <summary>
    ''' Each guest control takes the group flag in its constructor, so a change rebuilds every
    ''' control rather than adjusting only the count.
    ''' </summary>
    Private Sub RadioGroup1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RadioGroup1.SelectedIndexChanged
        pnlGasten.Controls.Clear()
        FillReizigers()
    End Sub

    Private Sub txtAnzPersonen_EditValueChanged(sender As Object, e As EventArgs) Handles txtAnzPersonen.EditValueChanged
        FillReizigers()
    End Sub

    ''' <summary>
    ''' Adds or removes guest controls until their number matches the person count; existing
    ''' controls are kept.
    ''' </summary>
    Private Sub FillReizigers()
        Try
            SuspendLayout()
            Dim aanzPers As Integer = 0
            ' When parsing fails, aanzPers stays 0, so every control is removed.
            Integer.TryParse(txtAnzPersonen.EditValue, aanzPers)
            Dim gast As ReserveringReiziger

            Dim klant = KlantBeheerController.FetchByID(_reservering.KlantID)

            If pnlGasten.Controls.Count < aanzPers Then
                ' Counts down to index 0; with no controls and 3 persons, i runs 2, 1, 0 and the
                ' controls get the numbers 3, 2, 1.
                For i As Integer = aanzPers - pnlGasten.Controls.Count - 1 To 0 Step -1
                    gast = New ReserveringReiziger() With {.Naam = "", .Geboortedatum = Date.Now}
                    ' Starts from a blank guest dated today and uses the reservation's traveller
                    ' at index i when one exists.
                    If _reservering.ReserveringReiziger.Count > i Then gast = _reservering.ReserveringReiziger(i)
                    ' Country, postcode, address and place fall back to the customer's values when
                    ' the traveller has none.
                    Dim feratGast = New usrVeltetroGast2(RadioGroup1.SelectedIndex = 1, i + 1, gast.Naam, If(gast.Land > 0, gast.Land, CInt(klant.Land)), If(Not String.IsNullOrWhiteSpace(gast.Postcode), gast.Postcode, klant.Postcode), gast.Geboortedatum.Value, gast.Leeftijd, If(Not String.IsNullOrWhiteSpace(gast.Adres), gast.Adres, klant.Adres), If(Not String.IsNullOrWhiteSpace(gast.Plaats), gast.Plaats, klant.Woonplaats), _gastArtList)
                    feratGast.Width = pnlGasten.Width - 40
                    feratGast.Height = 144
                    pnlGasten.Controls.Add(feratGast)
                    feratGast.Visible = True
                    feratGast.BringToFront()
                Next
            ElseIf pnlGasten.Controls.Count > aanzPers Then
                ' Always removes the control at index 0; with 5 controls and 3 persons it runs
                ' twice, leaving the last 3.
                For i As Integer = 0 To pnlGasten.Controls.Count - aanzPers - 1
                    pnlGasten.Controls.RemoveAt(0)
                Next
            End If
        Finally
            ResumeLayout()
        End Try

    End Sub

    Private Sub btnVerzenden_Click(sender As Object, e As EventArgs) Handles btnVerzenden.Click

        'start versen


        Dim request = New gemeinde With {.version = 1, .oestat = _instelling.VeltetroGemeindenummer}
        Dim betriebList = New List(Of gemeindeBetrieb)
        Dim betrieb = betriebList.AddNew()

        Dim blattItem As New gemeindeBetriebMeldeblatt()

        betrieb.betriebnr = _instelling.VeltetroBetriebsKennzeichen

        With blattItem

            .reservierung = txtReservierung.SelectedIndex.ToString

            ' Index 1 marks the sheet with -1, and a save is needed only if the stored number was
            ' not already -1.
            If (txtReservierung.SelectedIndex = 1) Then
                .mblattnr = -1
                _mustSave = _reservering.VeltetroMeldescheinnummer <> -1
                _reservering.VeltetroMeldescheinnummer = -1
            ElseIf (txtReservierung.SelectedIndex = 0 AndAlso _reservering.VeltetroMeldescheinnummer = -1) Then
                _reservering.VeltetroMeldescheinnummer = VeltetroController.GetNextMeldescheinnummer(_instelling)
                .guid = _reservering.VeltetroGuid
                _mustSave = True
            End If

            ' Whichever branch ran, the number sent is the reservation's current value.
            .mblattnr = _reservering.VeltetroMeldescheinnummer
            .mblattnrSpecified = True
            .bearbeiter = If(GebruikerBeheerController.CurrentUser IsNot Nothing, GebruikerBeheerController.CurrentUser.Naam, "")
            .ankunft = txtAnreise.DateTime.ToString("yyyy-MM-dd")
            .abgeplant = txtgeplanteAbreise.DateTime.ToString("yyyy-MM-dd")
            .abgereist = If(chkabgereist.Checked, "1", "0")
            .reisegruppe = RadioGroup1.EditValue
            If (chkabgereist.Checked) Then
                .abreise = txtAbreise.DateTime.ToString("yyyy-MM-dd")
            End If

        End With


        request.betrieb = betriebList.ToArray()

        ' Guests are tallied as "p" when the tax box is on its first entry and as "f" otherwise.
        Dim gastCountGrouped = New Dictionary(Of String, Integer)()
        gastCountGrouped.Add("p", 0)
        gastCountGrouped.Add("f", 0)

        Dim gastAantalAandNAtionsCodes = New Dictionary(Of String, Integer)()
        Dim gastList = New List(Of gast)
        For i As Integer = 0 To pnlGasten.Controls.Count - 1

            ' Relies on FillReizigers being the only source of panel controls, since every one
            ' must be a usrVeltetroGast2.
            Dim gast As usrVeltetroGast2 = DirectCast(pnlGasten.Controls(i), usrVeltetroGast2)

            Dim gastLand = DirectCast(gast.cmbNation.EditValue, Land)


            ' Uses the Veltetro country code, then the two-letter code, then Landcode, whichever is
            ' first non-null.
            Dim nationCode As String = If(gastLand.LandcodeVeltetro, If(gastLand.LandcodeTweeLetterig, gastLand.Landcode))

            With gastList.AddNew
                ' The running number is the control's position in the panel plus one, not the
                ' number shown on the control.
                .gastlfdnr = (i + 1).ToString
                .gasttyp = gast.cmbGastType.Text

                .anrede = gast.txtAnrede.Text
                .vorname = gast.txtVorname.Text
                .name = gast.txtNachname.Text
                .nation = nationCode
                .plz = gast.txtPLZOrt.Text
                .ort = gast.txtOrt.Text
                .strasse = gast.txtStrasse.Text
                .geschlecht = "0"

                If chkGuestdata.Checked Then
                    .zustimmungkartenprod = "1"
                    .zustimmungkartenprodSpecified = True
                End If
                If (gast.cmbTax.SelectedIndex = 0) Then
                    gastCountGrouped("p") += 1
                    .gastart = "p"
                Else
                    gastCountGrouped("f") += 1
                    .gastart = "f"
                End If


                .staatsang = nationCode
                .gebdatum = gast.txtGebDatum.DateTime.ToString("yyyy-MM-dd")
            End With

            ' Guests of the same nation add to one counter, giving one landschl entry per distinct
            ' code.
            If Not gastAantalAandNAtionsCodes.ContainsKey(nationCode) Then
                gastAantalAandNAtionsCodes.Add(nationCode, 0)
            End If

            gastAantalAandNAtionsCodes(nationCode) += 1
        Next


        'end gasten

        'start gastarten
        Dim gastartList = New List(Of gastart)

        ' A guest type is sent only when at least one guest has it.
        If gastCountGrouped("p") > 0 Then
            Dim itm = gastartList.AddNew()
            itm.anzpers = gastCountGrouped("p")
            itm.gastart1 = "p"
        End If
        If gastCountGrouped("f") > 0 Then
            Dim itm = gastartList.AddNew()
            itm.anzpers = gastCountGrouped("f")
            itm.gastart1 = "f"
        End If

        'end guestarten

        'start landen
        Dim landList = New List(Of landschl)
        For Each item In gastAantalAandNAtionsCodes
            Dim landItem = landList.AddNew()
            landItem.anzpers = item.Value
            landItem.land = item.Key
        Next

        ' Items are ordered with guest-type totals first, then nation totals, then the individual
        ' guests.
        Dim itemList = New List(Of Object)
        itemList.AddRange(gastartList)
        itemList.AddRange(landList)
        itemList.AddRange(gastList)

        blattItem.Items = itemList.ToArray


        'end landen

        betrieb.meldeblatt = {blattItem}

        ' Only the first entry of the answer's error list is read, for both the status text and
        ' the guid.
        Dim result As answer1 = VeltetroController.PMSImport(request, _instelling)

        If result.error.First().text = "OK" Then
            ' The guid is stored and the reservation saved only when the sheet number changed in
            ' this send.
            If _mustSave Then
                _reservering.VeltetroGuid = result.error.First().guid
                _reserveringController.Update(UpdateCheckAction.Save, False, True, False)
            End If
            _mustSave = False
        End If

        ' The answer text is shown whether or not it was "OK".
        XtraMessageBox.Show(result.error.First().text)

    End Sub


    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Uses the sheet number held on the reservation at click time, which may come from a send
        ' whose answer was not "OK".
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(String.Format("{0}Services.asmx/PrintVTForm?betriebnr={1}&oestat={2}&companyCode={3}&sheetNumber={4}", VeltetroController.Baseurl, _instelling.VeltetroBetriebsKennzeichen, _instelling.VeltetroGemeindenummer, _instelling.VeltetroMCNummer, _reservering.VeltetroMeldescheinnummer)) With {.UseShellExecute = True})

    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Builds the same query as the sheet print, with printMainGuestOnly=false added.
        System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo(String.Format("{0}Services.asmx/PrintGuestCard?betriebnr={1}&oestat={2}&companyCode={3}&sheetNumber={4}&printMainGuestOnly=false", VeltetroController.Baseurl, _instelling.VeltetroBetriebsKennzeichen, _instelling.VeltetroGemeindenummer, _instelling.VeltetroMCNummer, _reservering.VeltetroMeldescheinnummer)) With {.UseShellExecute = True})
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
