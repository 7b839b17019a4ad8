' Builds one guest's entry form from values the caller passes in. The constructor fills the tax
' combo with the given guest types and preselects the one whose age range covers the age. It
' splits the name, loads all countries through the country controller and preselects the matching
' ID. The display handler shows each guest type by its name.
Imports DevExpress.XtraEditors.Controls
Imports visitortax.galsaren.net
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers


Public Class usrVeltetroGast2

    Public Sub New(ByVal groep As Boolean, ByVal nummer As Integer, ByVal naam As String, ByVal landId As Integer, ByVal postCode As String, ByVal geboorteDatum As Date, ByVal leeftijd As Integer, ByVal straat As String, ByVal plaats As String, ByVal gastList As List(Of GetVTInfoResultBetriebGastartlistGastart))

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        cmbTax.Properties.Items.Clear()

        Dim bestGast As GetVTInfoResultBetriebGastartlistGastart
        For Each gast As GetVTInfoResultBetriebGastartlistGastart In gastList
            cmbTax.Properties.Items.Add(gast)
            ' Both bounds are inclusive, and a later match replaces an earlier one. For age 10
            ' with ranges 0–17 and then 6–12, the 6–12 entry wins; with no match, nothing is
            ' selected.
            If gast.altervon <= leeftijd AndAlso gast.alterbis >= leeftijd Then
                bestGast = gast
            End If
        Next

        ' Group mode replaces the type choices; otherwise the existing items stay.
        If groep Then
            cmbGastType.Properties.Items.Clear()
            cmbGastType.Properties.Items.Add("RL")
            cmbGastType.Properties.Items.Add("RG")
        End If
        lblGast.Text = "Gast " + nummer.ToString
        If nummer = 1 Then
            cmbGastType.SelectedIndex = 0
        Else
            cmbGastType.SelectedIndex = 1
        End If
        cmbTax.SelectedItem = bestGast
        If naam IsNot Nothing Then
            naam = naam.Trim()
        End If
        If Not String.IsNullOrWhiteSpace(naam) Then
            ' Splits at the first space: "Anna Maria Jansen" gives first name "Anna" and last name
            ' "Maria Jansen".
            If naam.Contains(" ") Then
                txtVorname.Text = naam.Substring(0, naam.IndexOf(" "))
                txtNachname.Text = naam.Substring(naam.IndexOf(" ") + 1)
            Else
                txtVorname.Text = naam
            End If
        End If

        ' Landen ophalen
        Dim landLijst As List(Of Land) = LandLijstController.InstanceGet().FetchAll()
        ' Add returns the new item's position; if no country matches, index stays 0 and the first
        ' country is selected.
        Dim index As Integer

        For Each l As Land In landLijst
            If landId = l.ID Then
                index = cmbNation.Properties.Items.Add(l)
            Else
                cmbNation.Properties.Items.Add(l)
            End If
        Next

        cmbNation.SelectedIndex = index

        txtPLZOrt.Text = postCode
        txtGebDatum.EditValue = geboorteDatum
        txtAlter.Text = CStr(leeftijd)
        txtStrasse.Text = straat
        txtOrt.Text = plaats

    End Sub

    Private Sub cmbTax_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles cmbTax.CustomDisplayText
        ' Values of other types keep their default display text.
        If (e.Value Is Nothing) Then
            e.DisplayText = ""
        ElseIf TypeOf (e.Value) Is GetVTInfoResultBetriebGastartlistGastart Then
            e.DisplayText = CType(e.Value, GetVTInfoResultBetriebGastartlistGastart).name
        End If
    End Sub

End Class
