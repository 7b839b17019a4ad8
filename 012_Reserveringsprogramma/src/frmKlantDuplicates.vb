' Shows one customer taken from a reservation next to a grid of candidate existing customers, and
' highlights each field whose trimmed text is equal on both sides. The constructor binds the
' candidates to the grid. The grid's DataSourceChanged handler limits the visible columns. Its
' FocusedRowChanged handler stores the focused candidate and calls UpdateView to redraw the
' comparison. The copy button writes the reservation's data onto the focused candidate through
' KlantBeheerController, swaps in the saved object and redraws. The two choice buttons close the
' dialog with OK or Cancel. Option Compare Text makes the = test on "Alert" below
' case-insensitive, but it does not change String.Compare.
Option Compare Text

Imports System.Windows.Forms
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.Controllers

''' <summary>
''' Dialog that puts one reservation customer beside possible duplicates; the caller reads
''' DialogResult and either KlantGarrofen (OK) or KlantReservering (Cancel).
''' </summary>
Public Class frmKlantDuplicates

#Region " Declarations "

    ''' <summary>
    ''' Customer from the new reservation; it is only read after the constructor and feeds the
    ''' left-hand labels and the copy action.
    ''' </summary>
    Private _KlantReservering As Klant
    ''' <summary>
    ''' Candidate shown on the system side; set by the focused-row handler and replaced by the
    ''' controller's saved Klant after a copy.
    ''' </summary>
    Private _BestaandeKlantGarrofen As Klant
    Private ReadOnly _duplicates As List(Of Klant)

#End Region

    Public Sub New(klant As Klant, duplicates As List(Of Klant))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _duplicates = duplicates
        _KlantReservering = klant
        ' Assigning the data source raises the view's DataSourceChanged, which trims the columns
        ' before the dialog is shown.
        GridControlKlanten.DataSource = duplicates
        ' The grid is bound first because UpdateView reads _BestaandeKlantGarrofen, which only the
        ' focused-row handler assigns. With an empty list no row gets focus, so it stays Nothing.
        UpdateView()

        ' Captions for the existing-customer group; the reservation group below reuses the same
        ' resource strings so both columns read alike.
        LabelControl1.Text = ResourceStrings.GuestAlreadyInsystem
        GroupControl2.Text = ResourceStrings.ExistingCustomerInGarrofen
        LabelControl4.Text = ResourceStrings.ContactpersoonLabel
        LabelControl3.Text = ResourceStrings.AdresLabel
        LabelControl5.Text = ResourceStrings.PostalCode
        LabelControl6.Text = ResourceStrings.City
        LabelControl7.Text = ResourceStrings.Phone
        LabelControl8.Text = ResourceStrings.TelefoonMobielLabel
        LabelControl9.Text = ResourceStrings.IbanLabel
        LabelControl10.Text = ResourceStrings.EMail

        GroupControl1.Text = ResourceStrings.GuestFromBooking
        LabelControl25.Text = ResourceStrings.ContactpersoonLabel
        LabelControl23.Text = ResourceStrings.AdresLabel
        LabelControl22.Text = ResourceStrings.PostalCode
        LabelControl21.Text = ResourceStrings.City
        LabelControl20.Text = ResourceStrings.Phone
        LabelControl19.Text = ResourceStrings.TelefoonMobielLabel
        LabelControl18.Text = ResourceStrings.IbanLabel
        LabelControl17.Text = ResourceStrings.EMail

        btnKlantUitGarrofen.Text = ResourceStrings.SelectCustomerFromGarrofen
        ' SimpleButton1 is the copy-changes button handled by SimpleButton1_Click.
        SimpleButton1.Text = ResourceStrings.CopyChanges

        btnKlantUitReservering.Text = ResourceStrings.SelectCustomerFromNewBooking
    End Sub

    ''' <summary>
    ''' Fills both label columns and then colours each pair yellow when they match and transparent
    ''' when they differ, so a refresh after a row change also clears old highlights.
    ''' </summary>
    Private Sub UpdateView()

        lblNaamReservering.Text = _KlantReservering.Contactpersoon
        lblAdresReservering.Text = _KlantReservering.Adres
        lblPostcodeReservering.Text = _KlantReservering.Postcode
        lblPlaatsReservering.Text = _KlantReservering.Woonplaats
        lblTelefoonReservering.Text = _KlantReservering.TelefoonThuis
        lblMobielReservering.Text = _KlantReservering.TelefoonMobiel
        lblRekeningnummerReservering.Text = _KlantReservering.Bankrekeningnummer
        lblEmailReservering.Text = _KlantReservering.Email

        ' Reads the focused candidate, so this half depends on the focused-row handler or the copy
        ' action having set it.
        lblNaamSysteem.Text = _BestaandeKlantGarrofen.Contactpersoon
        lblAdresSysteem.Text = _BestaandeKlantGarrofen.Adres
        lblPostcodeSysteem.Text = _BestaandeKlantGarrofen.Postcode
        lblPlaatsSysteem.Text = _BestaandeKlantGarrofen.Woonplaats
        lblTelefoonSysteem.Text = _BestaandeKlantGarrofen.TelefoonThuis
        lblMobielSysteem.Text = _BestaandeKlantGarrofen.TelefoonMobiel
        lblRekeningnummerSysteem.Text = _BestaandeKlantGarrofen.Bankrekeningnummer
        lblEmailSysteem.Text = _BestaandeKlantGarrofen.Email

        ' String.Compare with two arguments is case-sensitive and culture-sensitive. Trim only
        ' removes outer spaces, so "Jansen " against "Jansen" gives 0 and both turn yellow, while
        ' "jansen" against "Jansen" does not give 0 and both stay transparent.
        If String.Compare(lblNaamReservering.Text.Trim(), lblNaamSysteem.Text.Trim()) = 0 Then
            lblNaamReservering.BackColor = Drawing.Color.Yellow
            lblNaamSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblNaamReservering.BackColor = Drawing.Color.Transparent
            lblNaamSysteem.BackColor = Drawing.Color.Transparent
        End If

        If String.Compare(lblAdresReservering.Text.Trim(), lblAdresSysteem.Text.Trim()) = 0 Then
            lblAdresReservering.BackColor = Drawing.Color.Yellow
            lblAdresSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblAdresReservering.BackColor = Drawing.Color.Transparent
            lblAdresSysteem.BackColor = Drawing.Color.Transparent
        End If

        If String.Compare(lblPostcodeReservering.Text.Trim(), lblPostcodeSysteem.Text.Trim()) = 0 Then
            lblPostcodeReservering.BackColor = Drawing.Color.Yellow
            lblPostcodeSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblPostcodeReservering.BackColor = Drawing.Color.Transparent
            lblPostcodeSysteem.BackColor = Drawing.Color.Transparent
        End If

        If String.Compare(lblPlaatsReservering.Text.Trim(), lblPlaatsSysteem.Text.Trim()) = 0 Then
            lblPlaatsReservering.BackColor = Drawing.Color.Yellow
            lblPlaatsSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblPlaatsReservering.BackColor = Drawing.Color.Transparent
            lblPlaatsSysteem.BackColor = Drawing.Color.Transparent
        End If

        If String.Compare(lblTelefoonReservering.Text.Trim(), lblTelefoonSysteem.Text.Trim()) = 0 Then
            lblTelefoonReservering.BackColor = Drawing.Color.Yellow
            lblTelefoonSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblTelefoonReservering.BackColor = Drawing.Color.Transparent
            lblTelefoonSysteem.BackColor = Drawing.Color.Transparent
        End If

        If String.Compare(lblMobielReservering.Text.Trim(), lblMobielSysteem.Text.Trim()) = 0 Then
            lblMobielReservering.BackColor = Drawing.Color.Yellow
            lblMobielSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblMobielReservering.BackColor = Drawing.Color.Transparent
            lblMobielSysteem.BackColor = Drawing.Color.Transparent
        End If

        If String.Compare(lblRekeningnummerReservering.Text.Trim(), lblRekeningnummerSysteem.Text.Trim()) = 0 Then
            lblRekeningnummerReservering.BackColor = Drawing.Color.Yellow
            lblRekeningnummerSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblRekeningnummerReservering.BackColor = Drawing.Color.Transparent
            lblRekeningnummerSysteem.BackColor = Drawing.Color.Transparent
        End If

        If String.Compare(lblEmailReservering.Text.Trim(), lblEmailSysteem.Text.Trim()) = 0 Then
            lblEmailReservering.BackColor = Drawing.Color.Yellow
            lblEmailSysteem.BackColor = Drawing.Color.Yellow
        Else
            lblEmailReservering.BackColor = Drawing.Color.Transparent
            lblEmailSysteem.BackColor = Drawing.Color.Transparent
        End If
    End Sub

    Private Sub GridViewKlanten_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewKlanten.DataSourceChanged
        ' Whitelist of bound properties kept visible. Any other column, such as ID, is hidden.
        Dim fields() = {"Alert", "Contactpersoon", "Adres", "Postcode", "Woonplaats", "TelefoonThuis", "TelefoonMobiel", "Bankrekeningnummer", "Email"}

        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridViewKlanten.Columns
            If Not fields.Contains(col.FieldName) Then
                col.Visible = False
            End If

            ' The Alert column gets the caption "*", bold red text and VisibleIndex 0, so it shows
            ' as the first column.
            If col.FieldName = "Alert" Then
                col.Caption = "*"
                col.AppearanceCell.ForeColor = Drawing.Color.Red
                col.AppearanceCell.FontStyleDelta = Drawing.FontStyle.Bold
                col.AppearanceCell.BackColor = Drawing.Color.White
                col.VisibleIndex = 0
            End If

        Next
        ' Resizes the remaining visible columns to their content once the hidden ones are out.
        GridViewKlanten.BestFitColumns()
    End Sub

    Private Sub GridViewKlanten_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridViewKlanten.FocusedRowChanged
        ' GetRow returns the bound object for the focused handle, which here is an item of the
        ' duplicates list.
        _BestaandeKlantGarrofen = GridViewKlanten.GetRow(GridViewKlanten.FocusedRowHandle)
        UpdateView()
    End Sub

    ''' <summary>
    ''' OK tells the caller to use KlantGarrofen, which after a copy holds the controller's saved
    ''' record rather than the grid's row object.
    ''' </summary>
    Private Sub btnKlantUitGarrofen_Click(sender As System.Object, e As System.EventArgs) Handles btnKlantUitGarrofen.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnKlantUitReservering_Click(sender As Object, e As EventArgs) Handles btnKlantUitReservering.Click
        ' For a modal dialog, closing the window by other means also ends with Cancel, so that
        ' path behaves the same as this button.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The reservation customer as passed in; this class never replaces it.
    ''' </summary>
    Public ReadOnly Property KlantReservering() As Klant
        Get
            Return _KlantReservering
        End Get
    End Property

    ''' <summary>
    ''' Whatever candidate was last focused or saved; it is Nothing only if no row ever got focus.
    ''' </summary>
    Public ReadOnly Property KlantGarrofen() As Klant
        Get
            Return _BestaandeKlantGarrofen
        End Get
    End Property

    ''' <summary>
    ''' After a Yes answer, copies every reservation field onto the focused existing customer and
    ''' saves it. This includes Aanhef, Voornaam, Tussenvoegsel and Achternaam, which are not part
    ''' of the on-screen comparison.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        If DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDeKlantgegevensWiltOvernemen, My.Resources.UIStrings.KlantgegevensOvernemen, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            ' Disabling the grid stops later row changes, which would reassign
            ' _BestaandeKlantGarrofen from the grid's row objects and drop the saved Klant set
            ' below. No code in this class turns it back on.
            GridControlKlanten.Enabled = False

            Using controller As New KlantBeheerController
                ' The controller loads the record by the candidate's ID, so the Wijzig calls act
                ' on that stored record and not on the grid object.
                controller.Read(_BestaandeKlantGarrofen.ID)
                controller.WijzigAanhef(_KlantReservering.Aanhef)
                controller.WijzigVoornaam(_KlantReservering.Voornaam)
                controller.WijzigTussenvoegsel(_KlantReservering.Tussenvoegsel)
                controller.WijzigAchternaam(_KlantReservering.Achternaam)
                controller.WijzigContactpersoon(_KlantReservering.Contactpersoon)
                controller.WijzigAdres(_KlantReservering.Adres)
                controller.WijzigPostcode(_KlantReservering.Postcode)
                controller.WijzigWoonPlaats(_KlantReservering.Woonplaats)
                controller.WijzigTelefoonnummer(_KlantReservering.TelefoonThuis)
                controller.WijzigMobielnummer(_KlantReservering.TelefoonMobiel)
                controller.WijzigRekeningnummer(_KlantReservering.Bankrekeningnummer)
                controller.WijzigEmail(_KlantReservering.Email)
                controller.Update(False)
                ' Replaces the grid's object so KlantGarrofen and the comparison show the saved
                ' values. The dialog stays open for a final choice.
                _BestaandeKlantGarrofen = controller.Klant
            End Using
            ' Redraws after the save, so every field that was copied now matches and shows yellow
            ' unless the saved values differ from what was sent.
            UpdateView()
        End If
    End Sub
End Class
