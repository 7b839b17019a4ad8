''' <summary>
''' Fills one guest entry on the form from the guest data passed to the constructor. The age sets
''' both the guest type and the tax choice. The name is split into first and last name. The nation
''' list is loaded from the country list controller, with the guest's country preselected.
''' </summary>
Public Class usrVeltetroGast

    Public Sub New(nummer As Integer, naam As String, landId As Integer, postCode As String, geboorteDatum As Date?, leeftijd As String, straat As String, plaats As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblGast.Text = "Gast " + nummer.ToString()
        ' Guest 1 always gets type 0. Other guests go by age: 15 or above, or 0 and below, gives
        ' type 1, and 1 to 14 gives type 2. CInt throws if the age text is not numeric.
        If nummer = 1 Then
            cmbGastType.SelectedIndex = 0
        Else
            If CInt(leeftijd) >= 15 OrElse CInt(leeftijd) <= 0 Then
                cmbGastType.SelectedIndex = 1
            Else
                cmbGastType.SelectedIndex = 2
            End If
        End If

        ' The same age rule picks tax option 0 or 1 for every guest, including guest 1.
        If CInt(leeftijd) >= 15 OrElse CInt(leeftijd) <= 0 Then
            cmbTax.SelectedIndex = 0
        Else
            cmbTax.SelectedIndex = 1
        End If

        If naam IsNot Nothing Then
            naam = naam.Trim()
        End If
        If Not String.IsNullOrWhiteSpace(naam) Then
            ' Splits only at the first space, so "A B C" gives first name "A" and last name "B C".
            If naam.Contains(" ") Then
                txtVorname.Text = naam.Substring(0, naam.IndexOf(" "))
                txtNachname.Text = naam.Substring(naam.IndexOf(" ") + 1)
            Else
                txtVorname.Text = naam
            End If
        End If
        Dim nationService = Garrofen.ReserveringsProgramma.Controllers.LandLijstController.InstanceGet()
        Dim landen = nationService.FetchAll()
        ' Stays 0 when no country matches landId, so the first country in the list is selected.
        Dim indexNation As Integer
        For Each land As Garrofen.Data.Models.Land In landen
            If landId = land.ID Then
                indexNation = cmbNation.Properties.Items.Add(land)
            Else
                cmbNation.Properties.Items.Add(land)
            End If
        Next
        cmbNation.SelectedIndex = indexNation
        txtPLZOrt.Text = postCode
        txtGebDatum.EditValue = geboorteDatum
        txtAlter.Text = leeftijd
        txtStrasse.Text = straat
        txtOrt.Text = plaats
    End Sub

End Class
