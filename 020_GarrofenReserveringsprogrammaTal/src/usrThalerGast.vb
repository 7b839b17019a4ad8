' Builds the input panel for one guest on a reservation and fills it from the guest data passed to
' the constructor. Age sets the guest type and tax category. The full name is split into first and
' last name. The country is matched by its descriptions against the country list in the settings.
' Address, postcode and birth date are copied straight into their fields.
Imports Garrofen.Reserveringsprogramma.Controllers
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models

Public Class usrThalerGast
    Public Sub New(ByVal nummer As Integer, naam As String,
                   landId As Integer,
                   postCode As String,
                   geboorteDatum As Date,
                   leeftijd As String,
                   straat As String,
                   plaats As String)

        ' Dit aanroep is vereist door de ontwerper.
        InitializeComponent()

        ' Voeg initialisaties toe na de InitializeComponent() aanroep.

        lblGast.Text = "Gast " & nummer.ToString
        ' Guest 1 always gets the first type whatever its age, and leeftijd must be a numeric
        ' string or CInt fails.
        If nummer = 1 Then
            cmbGastType.SelectedIndex = 0
        ElseIf CInt(leeftijd) >= 15 Then
            cmbGastType.SelectedIndex = 1
        Else
            cmbGastType.SelectedIndex = 2
        End If

        ' Ages 15 and up give index 0, below 7 give 1, and 7 through 14 give 2; for example, age
        ' 10 gives 2.
        If CInt(leeftijd) >= 15 Then
            cmbTax.SelectedIndex = 0
        ElseIf CInt(leeftijd) < 7 Then
            cmbTax.SelectedIndex = 1
        Else
            cmbTax.SelectedIndex = 2
        End If
        'naam bestaat uit meerdere delen met als scheidingsteken een spatie
        'het eerste gedeelte is dan de voornaam, de rest is de achternaam
        If naam IsNot Nothing Then naam = naam.Trim
        If Not String.IsNullOrWhiteSpace(naam) Then
            ' Splits at the first space only: "Jan van Dam" gives "Jan" and "van Dam".
            If naam.Contains(" ") Then
                txtVorname.Text = naam.Substring(0, naam.IndexOf(" "))
                txtNachname.Text = naam.Substring(naam.IndexOf(" ") + 1)
            Else
                txtVorname.Text = naam
            End If
        End If

        Dim landEntity As Land = LandLijstController.FindByiD(landId, Nothing)
        Dim nationId As Integer = -1
        For Each country As String In My.Settings.CountryNumbers
            cmbNation.Properties.Items.Add(country)
        Next
        ' The first list item whose lowercase text contains any non-blank description is chosen;
        ' nationId stays -1 when none match.
        For i As Integer = 0 To cmbNation.Properties.Items.Count - 1
            For Each landOmschrijving As LandOmschrijving In landEntity.LandOmschrijving
                If Not String.IsNullOrWhiteSpace(landOmschrijving.Omschrijving) AndAlso
                   cmbNation.Properties.Items(i).ToLower.Contains(landOmschrijving.Omschrijving.ToLower) Then
                    nationId = i
                    Exit For
                End If
            Next
            If nationId > -1 Then
                Exit For
            End If
        Next

        cmbNation.SelectedIndex = nationId
        txtPLZOrt.Text = postCode
        txtGebDatum.EditValue = geboorteDatum
        txtAlter.Text = leeftijd

        txtStrasse.Text = straat
        txtOrt.Text = plaats

    End Sub
End Class
