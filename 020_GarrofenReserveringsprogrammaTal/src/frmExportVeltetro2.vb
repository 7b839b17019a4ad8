' A dialog that fills in a guest registration form for one reservation, lets the user adjust it,
' and sends it as XML over HTTP POST. The constructor copies the reservation and stored settings
' into the form. Changing the person count adds or removes one guest control per person in
' pnlGasten. The send button reads those controls back in collection order and builds a gemeinde
' object with per-guest entries plus totals per guest type and per country. The object is
' serialised, posted, and the first item of the parsed reply is shown, while closing the form
' writes the connection fields back to My.Settings.
Imports DevExpress.XtraEditors
Imports System.Net
Imports System.Text
Imports System.IO
Imports Garrofen.Reserveringsprogramma.Talrora.Veltetro
Imports Garrofen.Partners.Veltetro
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Shared

Public Class frmExportVeltetro2


    Private ReadOnly _reservering As Data.Models.Reservering

    Public Sub New(reservering As Data.Models.Reservering, isNew As Boolean)

        InitializeComponent()
        ' This must be assigned before the person count is set below, because the EditValueChanged
        ' handler reads _reservering to build the guest controls.
        _reservering = reservering

        If isNew Then
            ' The "1" or "0" here is sent unchanged as meldeblatt.reservierung.
            Me.txtReservierung.Text = "1"
        Else
            Me.txtReservierung.Text = "0"
        End If

        Me.txtAnzPersonen.EditValue = _reservering.AantalPersonen

        Me.txtMCNummer.EditValue = My.Settings.mcnummer
        Me.txtBenutzername.EditValue = My.Settings.username
        Me.txtKennwort.EditValue = My.Settings.password

        Me.txtGemeindeNummer.Text = My.Settings.GemeindeNummer
        Me.txtBetriebskennzeichen.Text = My.Settings.Betriebskennzeichen
        Me.txtMeldescheinnummernkreis.Text = reservering.Vrijveld4

        Me.txtAnreise.EditValue = reservering.Aankomstdatum
        Me.txtgeplanteAbreise.EditValue = reservering.Vertrekdatum
        Me.txtAbreise.EditValue = reservering.Vertrekdatum
        Me.chkAngereist.Checked = True
        ' Reserveringnummer is read with .Value, so the reservation must carry a number.
        Me.txtlblSubobjNr.Text = reservering.Reserveringnummer.Value
    End Sub

    ''' <summary>
    ''' The form number range field is not saved, because it is refilled from Vrijveld4 each time.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.mcnummer = Me.txtMCNummer.EditValue
        My.Settings.username = Me.txtBenutzername.EditValue
        My.Settings.password = Me.txtKennwort.EditValue
        My.Settings.GemeindeNummer = Me.txtGemeindeNummer.Text
        My.Settings.Betriebskennzeichen = Me.txtBetriebskennzeichen.Text
        My.Settings.Save()
    End Sub

    Private Sub frmExportVeltetro_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    Private Sub txtAnzPersonen_EditValueChanged(sender As Object, e As EventArgs) Handles txtAnzPersonen.EditValueChanged
        Dim anzPersonen As Integer = 0
        ' If the text does not parse, anzPersonen stays 0, and every guest control is then
        ' removed.
        Int32.TryParse(Me.txtAnzPersonen.EditValue, anzPersonen)

        'add
        Dim reiziger As ReserveringReiziger
        ' The customer is fetched once and supplies country, postcode, address and place wherever
        ' a traveller's own value is empty or not above zero.
        Dim klant = KlantBeheerController.FetchByID(_reservering.KlantID)
        If Me.pnlGasten.Controls.Count < anzPersonen Then
            ' This loop runs from the number of missing controls minus one down to 0. For example,
            ' with 0 controls and 3 persons, i runs 2, 1, 0. Because each new control is brought
            ' to the front, the one created last (guest 1) ends up at collection index 0.
            For i = anzPersonen - Me.pnlGasten.Controls.Count - 1 To 0 Step -1
                ' This placeholder, with an empty name and today's birth date, is used when the
                ' reservation lists no traveller at index i.
                reiziger = New ReserveringReiziger With {.Naam = "", .Geboortedatum = DateTime.Now}

                If _reservering.ReserveringReiziger.Count > i Then
                    reiziger = _reservering.ReserveringReiziger(i)
                End If
                Dim newForm As New usrVeltetroGast(i + 1, reiziger.Naam, If(reiziger.Land.GetValueOrDefault() > 0, reiziger.Land, klant.Land), If(String.IsNullOrWhiteSpace(reiziger.Postcode) = False, reiziger.Postcode, klant.Postcode), reiziger.Geboortedatum, reiziger.Leeftijd, If(String.IsNullOrWhiteSpace(reiziger.Adres) = False, reiziger.Adres, klant.Adres), If(String.IsNullOrWhiteSpace(reiziger.Plaats) = False, reiziger.Plaats, klant.Woonplaats))
                newForm.Width = pnlGasten.Width - 40
                newForm.Height = 144
                Me.pnlGasten.Controls.Add(newForm)
                newForm.Visible = True
                newForm.BringToFront()
            Next

            'remove
        ElseIf Me.pnlGasten.Controls.Count > anzPersonen Then
            ' Surplus controls are removed from index 0. For example, 5 controls and 3 persons
            ' removes two, each time the front-most one.
            For i = 0 To Me.pnlGasten.Controls.Count - anzPersonen - 1
                Me.pnlGasten.Controls.RemoveAt(0)
            Next
        End If
    End Sub

    Private Sub btnVerzenden_Click(sender As Object, e As EventArgs) Handles btnVerzenden.Click

        Dim gemeinde As New gemeinde
        gemeinde.version = "5"
        gemeinde.oestat = My.Settings.GemeindeNummer
        gemeinde.betrieb = New List(Of gemeindeBetrieb)

        'betrieb
        Dim betrieb = gemeinde.betrieb.AddNew()
        betrieb.betriebnr = My.Settings.Betriebskennzeichen
        betrieb.meldeblatt = New gemeindeBetriebMeldeblatt

        'meldeblatt
        betrieb.meldeblatt.mblattnr = _reservering.Vrijveld4

        betrieb.meldeblatt.reservierung = Me.txtReservierung.Text

        If GebruikerBeheerController.CurrentUser IsNot Nothing Then
            betrieb.meldeblatt.bearbeiter = GebruikerBeheerController.CurrentUser.Naam
        Else
            betrieb.meldeblatt.bearbeiter = ""
        End If

        betrieb.meldeblatt.ankunft = Me.txtAnreise.DateTime.ToString("yyyy-MM-dd")
        betrieb.meldeblatt.abgeplant = Me.txtgeplanteAbreise.DateTime.ToString("yyyy-MM-dd")
        betrieb.meldeblatt.abgereist = If(Me.chkabgereist.Checked, "1", "0")
        betrieb.meldeblatt.reisegruppe = Me.RadioGroup1.EditValue

        ' The departure date is sent only when the guest has been marked as departed.
        If Me.chkabgereist.Checked Then
            betrieb.meldeblatt.abreise = txtAbreise.DateTime.ToString("yyyy-MM-dd")
        End If

        'gasten
        betrieb.meldeblatt.gast = New List(Of gemeindeBetriebMeldeblattGast)
        'rekening houden met minderjarigen en landen
        Dim dict As New Dictionary(Of String, Integer)
        dict.Add("p", 0)
        dict.Add("f", 0)

        Dim dictLand As New Dictionary(Of String, Integer)
        ' The sequence number gastlfdnr follows the collection index, so it matches the order set
        ' by BringToFront when the controls were added.
        For i = 0 To Me.pnlGasten.Controls.Count - 1
            Dim gast = DirectCast(Me.pnlGasten.Controls.Item(i), usrVeltetroGast)
            Dim land = DirectCast(gast.cmbNation.EditValue, Garrofen.Data.Models.Land)

            ' If with two arguments returns the first value that is not Nothing. The Veltetro code
            ' is preferred, then the two-letter code, then Landcode.
            Dim landcode = If(land.LandcodeVeltetro, If(land.LandcodeTweeLetterig, land.Landcode))

            Dim veltetroGast = betrieb.meldeblatt.gast.AddNew()

            veltetroGast.gastlfdnr = (i + 1).ToString
            veltetroGast.gasttyp = gast.cmbGastType.Text
            veltetroGast.anrede = gast.txtAnrede.Text
            veltetroGast.vorname = gast.txtVorname.Text
            veltetroGast.name = gast.txtNachname.Text
            veltetroGast.nation = landcode
            veltetroGast.plz = gast.txtPLZOrt.Text
            veltetroGast.ort = gast.txtOrt.Text
            veltetroGast.strasse = gast.txtStrasse.Text
            'nationen
            If gast.cmbTax.SelectedIndex = 0 Then
                dict("p") += 1
                veltetroGast.gastart = "p"
            Else
                dict("f") += 1
                veltetroGast.gastart = "f"
            End If
            veltetroGast.staatsang = landcode
            veltetroGast.gebdatum = gast.txtGebDatum.DateTime.ToString("yyyy-MM-dd")
            veltetroGast = Nothing

            ' The guests are counted per country code. For example, two guests with the same code
            ' produce a single entry with a count of 2.
            If dictLand.ContainsKey(landcode) = False Then
                dictLand.Add(landcode, 0)
            End If
            dictLand(landcode) += 1
        Next

        'gastenart
        If dict("p") > 0 Then
            Dim gastart1 = betrieb.meldeblatt.gastart.AddNew()
            gastart1.anzpers = dict("p")
            gastart1.gastart = "p"
        End If
        If dict("f") > 0 Then
            Dim gastart2 = betrieb.meldeblatt.gastart.AddNew()
            gastart2.anzpers = dict("f")
            gastart2.gastart = "f"
        End If

        'landschl

        For Each kvp In dictLand
            Dim landSchltl = betrieb.meldeblatt.landschl.AddNew()
            landSchltl.anzpers = kvp.Value.ToString
            landSchltl.lschlnr = kvp.Key

        Next

        'serialise object
        Dim xml = StringUtils.ToXmlString(gemeinde)

        'veltetro
        Dim postData As Byte() = Encoding.UTF8.GetBytes(xml)
        ' PostUrl is used as a format string. Its placeholders {0}, {1} and {2} receive the MC
        ' number, the user name and the password from the text boxes.
        Dim myHttpWebRequest As WebRequest = WebRequest.Create(
               String.Format(My.Settings.PostUrl, Me.txtMCNummer.Text, Me.txtBenutzername.Text, Me.txtKennwort.Text))
        myHttpWebRequest.Method = "POST"

        myHttpWebRequest.ContentType = "application/xml"
        ' The content length is set before GetRequestStream, because the request headers are fixed
        ' once the body stream is opened.
        myHttpWebRequest.ContentLength = postData.Length

        Using stream As Stream = myHttpWebRequest.GetRequestStream()
            stream.Write(postData, 0, postData.Length)
            stream.Close()
        End Using

        Dim result As String = ""
        Using myWebResponse As WebResponse = myHttpWebRequest.GetResponse()
            Using reader As New StreamReader(myWebResponse.GetResponseStream())
                result = reader.ReadToEnd()
                reader.Close()
            End Using
            myWebResponse.Close()
        End Using

        ' The reply is expected to deserialise to answer and to hold at least one item, because
        ' Items(0) is read without a check.
        Dim antwoord = StringUtils.FromXmlString(Of answer)(result)
        XtraMessageBox.Show(antwoord.Items(0).text)
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' PrintUrl takes a fourth placeholder, filled with the form number range. UseShellExecute
        ' lets the shell open the resulting string with its associated handler.
        Process.Start(New ProcessStartInfo(String.Format(My.Settings.PrintUrl, Me.txtMCNummer.Text, Me.txtBenutzername.Text, Me.txtKennwort.Text, Me.txtMeldescheinnummernkreis.Text)) With {.UseShellExecute = True})
    End Sub
End Class
