' Collects the reservation's guest registration data in a form and posts it as XML to a web
' endpoint configured in settings. The constructor fills the nation dropdown, remembers which Land
' each entry came from, and prefills fields from the reservation, the current user and saved
' settings. Changing the person count rebuilds the guest panel, with one usrThalerGast per person
' seeded from the reservation's travellers or the customer. Sending reads every guest control into
' a gemeinde/betrieb/meldeblatt object tree, adds per-category and per-country tallies, serializes
' and POSTs it, and shows the first answer text. Closing the form writes the header fields back to
' settings.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml.Serialization
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Reserveringsprogramma.Talrora.Thaler
Imports DevExpress.XtraEditors

Public Class frmExportThaler
    Private ReadOnly _reservering As Reservering
    ''' <summary>
    ''' Maps each nation dropdown entry to its Land. The constructor fills it, and sending reads it
    ''' to get Landcode. Add raises ArgumentException if one configured string matches descriptions
    ''' of two countries.
    ''' </summary>
    Private ReadOnly _landen As Dictionary(Of String, Land) = New Dictionary(Of String, Land)()

    ''' <summary>
    ''' isNew is not read here. The dropdown and _reservering must be set before txtAnzPersonen
    ''' changes, because its EditValueChanged handler reads both.
    ''' </summary>
    Sub New(reservering As Reservering, isNew As Boolean)
        MyBase.New()

        InitializeComponent()

        ' Add your form's controls and initial setup here

        ' Populate the Nation dropdown
        For Each land As Land In LandLijstController.InstanceGet().FetchAll()
            For Each landomschrijving As LandOmschrijving In land.LandOmschrijving
                For Each nationNumber As String In My.Settings.CountryNumbers
                    ' A configured entry is kept when it contains any non-blank description of the
                    ' country, ignoring case. For example, the description "ita" matches the entry
                    ' "380,Italia".
                    If (Not String.IsNullOrWhiteSpace(landomschrijving.Omschrijving)) AndAlso nationNumber.ToLower().Contains(landomschrijving.Omschrijving.ToLower()) Then
                        cmbNation.Properties.Items.Add(nationNumber)
                        _landen.Add(nationNumber, land)
                    End If
                Next
            Next
        Next


        _reservering = reservering
        ' Setting EditValue raises EditValueChanged, which selects the customer's nation and
        ' builds the guest panel for this many persons.
        txtAnzPersonen.EditValue = _reservering.AantalPersonen

        ' The logged-in user's name takes priority; the stored Bearbeiter is used only without a
        ' user or name.
        If GebruikerBeheerController.CurrentUser IsNot Nothing AndAlso GebruikerBeheerController.CurrentUser.Naam IsNot Nothing Then
            txtBearbeiter.EditValue = GebruikerBeheerController.CurrentUser.Naam
        Else
            txtBearbeiter.EditValue = My.Settings.Bearbeiter
        End If

        txtMblattnr.Text = reservering.Vrijveld3
        txtGemeindeoestat.Text = My.Settings.GemeindeNummer
        txtBetriebnr.Text = My.Settings.Betriebskennzeichen
        txtUsername.Text = My.Settings.username
        txtPassword.Text = My.Settings.password
        txtAnreise.EditValue = reservering.Aankomstdatum
        txtgeplanteAbreise.EditValue = reservering.Vertrekdatum
    End Sub

    ''' <summary>
    ''' Persists the editable header and credential fields so the next form instance prefills them.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.Bearbeiter = CStr(txtBearbeiter.EditValue)
        My.Settings.GemeindeNummer = txtGemeindeoestat.Text
        My.Settings.Betriebskennzeichen = txtBetriebnr.Text
        My.Settings.username = txtUsername.Text
        My.Settings.password = txtPassword.Text
        My.Settings.Save()
    End Sub

    Private Sub frmExportVeltetro_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    Private Sub txtAnzPersonen_EditValueChanged(sender As Object, e As EventArgs) Handles txtAnzPersonen.EditValueChanged
        Dim aantalPersonen As Integer = 0
        ' A value that does not parse leaves the count at 0, so every existing guest control falls
        ' into the removal branch.
        Integer.TryParse(CStr(txtAnzPersonen.EditValue), aantalPersonen)

        Dim klant As Klant = KlantBeheerController.FetchByID(_reservering.KlantID)
        Dim klantLand As Land = LandLijstController.FindByiD(klant.Land, Nothing)
        ' Finds the first dropdown entry that contains any description of the customer's country.
        ' The inner Exit For leaves only the description loop, so the check below also breaks the
        ' outer loop. If nothing matches, -1 clears the selection.
        Dim selectIndex As Integer = -1
        For x As Integer = 0 To cmbNation.Properties.Items.Count - 1
            For Each landOmschrijving In klantLand.LandOmschrijving
                If Not String.IsNullOrWhiteSpace(landOmschrijving.Omschrijving) Then
                    If cmbNation.Properties.Items.Item(x).ToLower().Contains(landOmschrijving.Omschrijving.ToLower()) Then
                        selectIndex = x
                        Exit For
                    End If
                End If
            Next
            If selectIndex > -1 Then
                Exit For
            End If
        Next

        cmbNation.SelectedIndex = selectIndex

        If (pnlGasten.Controls.Count < aantalPersonen) Then
            ' Counts down over the missing controls. With 0 controls and 3 persons, i runs 2, 1, 0
            ' and creates guests numbered 3, 2, 1. Each guest uses traveller i when the
            ' reservation has one; otherwise it gets an empty name and the current date of birth.
            For i As Integer = aantalPersonen - pnlGasten.Controls.Count - 1 To 0 Step -1
                Dim reisender As ReserveringReiziger = New ReserveringReiziger() With {.Naam = "", .Geboortedatum = DateTime.Now}

                If _reservering.ReserveringReiziger.Count > i Then
                    reisender = _reservering.ReserveringReiziger(i)
                End If

                ' Country falls back to the customer's when the traveller's is 0 or less.
                ' Postcode, address and place fall back to the customer's when blank.
                Dim minderjarige As usrThalerGast = New usrThalerGast(i + 1,
                                                                              reisender.Naam,
                                                                              If(reisender.Land > 0, reisender.Land, klant.Land),
                                                                              If(Not String.IsNullOrWhiteSpace(reisender.Postcode), reisender.Postcode, klant.Postcode),
                                                                              reisender.Geboortedatum,
                                                                              reisender.Leeftijd,
                                                                              If(Not String.IsNullOrWhiteSpace(reisender.Adres), reisender.Adres, klant.Adres),
                                                                              If(Not String.IsNullOrWhiteSpace(reisender.Plaats), reisender.Plaats, klant.Woonplaats))
                minderjarige.Width = pnlGasten.Width - 40
                minderjarige.Height = 144

                pnlGasten.Controls.Add(minderjarige)
                minderjarige.Visible = True
                minderjarige.BringToFront()
            Next
        ElseIf pnlGasten.Controls.Count > aantalPersonen Then
            For i As Integer = 0 To pnlGasten.Controls.Count - aantalPersonen - 1
                pnlGasten.Controls.RemoveAt(i)
            Next
        End If
    End Sub

    Private Sub btnVerzenden_Click(sender As Object, e As EventArgs) Handles btnVerzenden.Click

        ' The header's oestat and betriebnr come from stored settings, not from the text boxes.
        Dim xmlGemeinde As New Thaler.gemeinde()
        xmlGemeinde.version = "1"
        xmlGemeinde.oestat = My.Settings.GemeindeNummer

        xmlGemeinde.betrieb = New List(Of gemeindeBetrieb)()
        Dim xmlBetrieb As gemeindeBetrieb = xmlGemeinde.betrieb.AddNew()
        xmlBetrieb.betriebnr = My.Settings.Betriebskennzeichen


        xmlBetrieb.meldeblatt = New gemeindeBetriebMeldeblatt()
        xmlBetrieb.meldeblatt.mblattnr = txtMblattnr.Text
        xmlBetrieb.meldeblatt.bearbeiter = txtBearbeiter.Text
        xmlBetrieb.meldeblatt.ankunft = txtAnreise.DateTime.ToString("yyyy-MM-dd")
        xmlBetrieb.meldeblatt.abgeplant = txtgeplanteAbreise.DateTime.ToString("yyyy-MM-dd")
        xmlBetrieb.meldeblatt.reisegruppe = "0"
        xmlBetrieb.meldeblatt.gast = New List(Of gemeindeBetriebMeldeblattGast)()

        ' Tallies guests by tax category. cmbTax index 0 counts as p, index 1 as f, and any other
        ' index, including -1 for no selection, as e.
        Dim vollgast As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
        vollgast.Add("p", 0)
        vollgast.Add("f", 0)
        vollgast.Add("e", 0)

        ' Counts guests per origin key, which is the text after the first comma of the nation
        ' entry. Two guests with "x,AB" give AB → 2.
        Dim landschl As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()

        For i As Integer = 0 To pnlGasten.Controls.Count - 1
            Dim gast As usrThalerGast = pnlGasten.Controls(i)
            ' The guest's nation EditValue must be a key filled by the constructor; otherwise the
            ' lookup throws KeyNotFoundException.
            Dim land As Land = _landen(gast.cmbNation.EditValue)

            Dim xmlGast As gemeindeBetriebMeldeblattGast = xmlBetrieb.meldeblatt.gast.AddNew()
            xmlGast.gastlfdnr = (i + 1).ToString()
            xmlGast.gasttyp = gast.cmbGastType.Text
            xmlGast.anrede = gast.txtAnrede.Text
            xmlGast.vorname = gast.txtVorname.Text
            xmlGast.name = gast.txtNachname.Text
            xmlGast.nation = land.Landcode
            xmlGast.plz = gast.txtPLZOrt.Text
            xmlGast.ort = gast.txtOrt.Text
            xmlGast.strasse = gast.txtStrasse.Text
            ' Index 1 of the comma split requires at least one comma in the entry text; without
            ' one it throws IndexOutOfRangeException.
            xmlGast.herkunftsland = gast.cmbNation.Text.Split(",")(1)
            xmlGast.staatsang = land.Landcode
            xmlGast.gebdatum = gast.txtGebDatum.DateTime.ToString("yyyy-MM-dd")

            If gast.cmbTax.SelectedIndex = 0 Then
                vollgast("p") += 1
            ElseIf gast.cmbTax.SelectedIndex = 1 Then
                vollgast("f") += 1
            Else
                vollgast("e") += 1
            End If


            If Not landschl.ContainsKey(gast.cmbNation.Text.Split(",")(1)) Then landschl.Add(gast.cmbNation.Text.Split(",")(1), 0)
            landschl(gast.cmbNation.Text.Split(",")(1)) += 1
        Next

        ' Only non-empty categories are emitted. Two guests at index 0 and one at index 2 yield
        ' PFL with 2 and EM1 with 1, and no FREI entry.
        If vollgast("p") > 0 Then
            Dim xmlGastart As gemeindeBetriebMeldeblattGastart = xmlBetrieb.meldeblatt.gastart.AddNew()
            xmlGastart.anzpers = vollgast("p")
            xmlGastart.gastart = "PFL"
        End If

        If vollgast("f") > 0 Then
            Dim xmlGastart As gemeindeBetriebMeldeblattGastart = xmlBetrieb.meldeblatt.gastart.AddNew()
            xmlGastart.anzpers = vollgast("f")
            xmlGastart.gastart = "FREI"
        End If

        If vollgast("e") > 0 Then
            Dim xmlGastart As gemeindeBetriebMeldeblattGastart = xmlBetrieb.meldeblatt.gastart.AddNew()
            xmlGastart.anzpers = vollgast("e")
            xmlGastart.gastart = "EM1"
        End If

        ' One landschl element is written per distinct origin key, in the dictionary's enumeration
        ' order.
        For Each land As KeyValuePair(Of String, Integer) In landschl
            Dim xmlLandschl As gemeindeBetriebMeldeblattLandschl = xmlBetrieb.meldeblatt.landschl.AddNew()
            xmlLandschl.anzpers = land.Value.ToString()
            xmlLandschl.lschlnr = land.Key
        Next


        Dim postData = StringUtils.ToXmlString(xmlGemeinde)
        ' ContentLength uses the UTF-8 byte count, which differs from the string length when
        ' non-ASCII names are present. The URL format fills {0}, {1} and {2} with the municipality
        ' number, username and password text boxes.
        Dim byteArray() As Byte = Encoding.UTF8.GetBytes(postData)

        ' Create webRequest.    
        Dim webRequest As WebRequest = WebRequest.Create(String.Format(My.Settings.PostUrlThaler, txtGemeindeoestat.Text, txtUsername.Text, txtPassword.Text))

        ' Set the Method property of the request to POST.    
        webRequest.Method = "POST"
        ' Set the ContentType property of the WebRequest.    
        webRequest.ContentType = "application/xml"
        ' Set the ContentLength property of the WebRequest.    
        webRequest.ContentLength = byteArray.Length
        ' Get the request stream.    
        Using dataStream As Stream = webRequest.GetRequestStream()
            ' Write the data to the request stream.    
            dataStream.Write(byteArray, 0, byteArray.Length)
            ' Close the Stream object.    
            dataStream.Close()
        End Using

        ' A non-success HTTP status makes GetResponse throw WebException, so this only receives a
        ' body from a successful reply.
        Dim result As String = ""

        ' Get the response.    
        Using webResponse As WebResponse = webRequest.GetResponse()
            ' Get the stream containing content returned by the Server.    
            Using srReader As StreamReader = New StreamReader(webResponse.GetResponseStream())
                result = srReader.ReadToEnd()
                srReader.Close()
            End Using
            'Close the response.    
            webResponse.Close()
        End Using


        ' The reply is deserialized as answer, and only the text of its first item is shown; an
        ' empty Items list throws here.
        XtraMessageBox.Show(StringUtils.FromXmlString(Of answer)(result).Items(0).text)
    End Sub
End Class
