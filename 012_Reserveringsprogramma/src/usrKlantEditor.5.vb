' Fills the customer editor's controls from a Klant that arrives through observer notifications,
' and keeps the reservation history grid of that customer up to date. When no customer is given,
' the controls are cleared and the editor becomes read-only. The varInViewupdate flag stays True
' for the whole control-filling pass and is reset in Finally, even on the early Return. Opening a
' history row either shows a modal settlement form with DisableNotify raised or hands the
' reservation to usrReservering. Leaving the postcode field looks up the address for that postcode
' and writes the street and city back through varController, which then notifies observers.
Imports System.Windows.Forms
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ButtonsPanelControl
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Controllers
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Dto.Responses
Imports Garrofen.Models
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraScheduler
Imports System.Drawing.Printing
Imports System.Windows.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports System.Net.Mail
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.DataProcessing
Imports Garrofen.Business.Interfaces
Imports System.Text.RegularExpressions
Imports Garrofen.Data
Imports Garrofen.Dto
Imports DevExpress.DataAccess.Native

Partial Public Class usrKlantEditor
    Inherits System.Windows.Forms.UserControl

    Implements IObserver(Of Klant, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of List(Of Land), ViewUpdateArgs)
    Implements IObserver(Of Instelling, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Observer Interface members"

    ''' <summary>
    ''' Control filling and the history refresh sit in separate Try blocks. The refresh therefore
    ''' runs after varInViewupdate is already False, and only when the CrudActie is Status.
    ''' </summary>
    Public Async Sub UpdateView(ByVal observable As Klant, ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Klant, ViewUpdateArgs).UpdateView
        varInViewupdate = True
        Try
            ' With no customer every field is blanked and IsReadOnly is set. Because of that flag,
            ' HistorieReserveringenBijwerken will not fetch history until a customer arrives
            ' again.
            If observable Is Nothing Then
                IsReadOnly = True

                txtKlantnummer.Text = ""
                txtContactpersoon.Text = ""
                txtAdres.Text = ""
                txtAdres2.Text = ""
                txtPlaats.Text = ""
                txtPostcode.Text = ""
                txtBankrekeningNummer.Text = ""
                cmbLand.EditValue = Nothing
                cmbTaal.SelectedItem = Nothing
                txtNaamRekeninghouder.Text = ""
                txtBtwnummer.Text = ""
                txtTelefoon.Text = ""
                txtTelefoonMob.Text = ""
                txtFax.Text = ""
                txtEmail.Text = ""
                txtEmail2.Text = ""
                txtMemo.Rtf = ""
                txtIBAN.Text = ""
                txtBIC.Text = ""
                txtWachtwoord.Text = ""

                txtAanhef.Text = ""
                txtVoornaam.Text = ""
                txtTussenvoegsel.Text = ""
                txtAchternaam.Text = ""
                txtBedrijfsnaam.Text = ""
                txtAlert.Text = ""
                txtVrijveld1.Text = ""
                txtVrijveld2.Text = ""
                txtVrijveld3.Text = ""
                txtVrijveld4.Text = ""
                txtVrijveld5.Text = ""
                txtKortingEigenGebruik.EditValue = Nothing
                txtDagenEigengebruik.EditValue = Nothing
                txtStraat.Text = ""
                txtHuisnummer.Text = ""
                txtHuisnummerToevoeging.Text = ""
                Return
            Else
                ' The type checkbox is enabled only when the user holds both the change right and
                ' the new right for this data.
                CheckEdit2.Enabled = GebruikerBeheerController.ActieToegestaan("Stamgegevens.Eigenaren.Wijzigen") AndAlso GebruikerBeheerController.ActieToegestaan("Stamgegevens.Eigenaren.Nieuw")

                chkGevalideerd.Checked = observable.EmailVerified
                ' Once the e-mail is verified the checkbox is locked, so verification can only be
                ' switched on here, never off.
                chkGevalideerd.Enabled = Not observable.EmailVerified

                txtKlantnummer.Text = observable.Code
                txtContactpersoon.Text = observable.Contactpersoon
                txtAdres.Text = observable.Adres
                txtAdres2.Text = observable.Adres2
                txtPlaats.Text = observable.Woonplaats
                txtPostcode.Text = observable.Postcode
                txtBankrekeningNummer.Text = observable.Bankrekeningnummer
                txtIBAN.Text = observable.IBAN
                txtBIC.Text = observable.BIC
                txtProvisie.EditValue = observable.Provisie
                chkMailen.Checked = observable.Mailen

                ' Selects the first language item whose ID equals observable.Taal. If no item
                ' matches, the previous selection is left as it was, because nothing is reset in
                ' this branch.
                For Each item As Taal In cmbTaal.Properties.Items
                    If item.ID = observable.Taal Then
                        cmbTaal.SelectedItem = item
                        Exit For
                    End If
                Next
                cmbLand.EditValue = observable.Land

                ' Upper-casing applies only when Land is 136 and the postcode is empty, matches
                ' the pattern, or the editor already uses a RegEx mask. The pattern is not
                ' anchored, so "1234 ab" matches (digit 1–9, three digits, optional space, two
                ' letters), but "0123AB" does not.
                If observable.Land = 136 AndAlso (String.IsNullOrWhiteSpace(txtPostcode.Text) OrElse Regex.IsMatch(txtPostcode.Text, "[1-9][0-9]{3}\s?[a-zA-Z]{2}") OrElse txtPostcode.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx) Then
                    txtPostcode.Properties.CharacterCasing = CharacterCasing.Upper 'Voor NL postcode de hoofdletters toevoegen
                Else
                    txtPostcode.Properties.CharacterCasing = CharacterCasing.Normal
                End If

                ' If(a, b) falls back to the global online setting only when the customer's own
                ' OmzetEigenaarTonen is Nothing.
                chkOmzetTonen.Checked = If(observable.OmzetEigenaarTonen, OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.OmzetEigenarenTonen)

                chkpersoonsgegevens.Checked = observable.NeedsPersonalData

                txtNaamRekeninghouder.Text = observable.NaamRekeninghouder
                txtBtwnummer.Text = observable.Btwnr
                txtTelefoon.Text = observable.TelefoonThuis
                txtTelefoonMob.Text = observable.TelefoonMobiel
                txtFax.Text = observable.Fax
                txtEmail.Text = observable.Email
                txtEmail2.Text = observable.Email2
                txtWachtwoord.Text = observable.Wachtwoord
                txtKortingEigenGebruik.EditValue = observable.KortingEigengebruik
                txtDagenEigengebruik.EditValue = observable.AantalDagenEigengebruik

                txtAanhef.Text = observable.Aanhef
                txtVoornaam.Text = observable.Voornaam
                txtTussenvoegsel.Text = observable.Tussenvoegsel
                txtAchternaam.Text = observable.Achternaam
                txtBedrijfsnaam.Text = observable.Bedrijfsnaam
                txtAlert.Text = observable.Alert
                txtVrijveld1.Text = observable.Vrijveld1
                txtVrijveld2.Text = observable.Vrijveld2
                txtVrijveld3.Text = observable.Vrijveld3
                txtVrijveld4.Text = observable.Vrijveld4
                txtVrijveld5.Text = observable.Vrijveld5
                ' The checkbox is driven by KlantType: it is checked only when KlantType equals 1.
                CheckEdit2.Checked = observable.KlantType = 1

                txtStraat.Text = observable.Straat
                txtHuisnummer.Text = observable.Huisnummer
                txtHuisnummerToevoeging.Text = observable.HuisnummerToevoeging

                ' Memo text that starts with the RTF header is loaded as RTF. Anything else,
                ' including Nothing, is loaded as plain text so that raw text is not parsed as
                ' RTF.
                If observable.Memo IsNot Nothing AndAlso observable.Memo.StartsWith("{\rtf1\") Then
                    txtMemo.Rtf = observable.Memo
                Else
                    txtMemo.Text = observable.Memo
                End If

                ' The memo tab header is made bold as a visual hint whenever the memo holds
                ' non-whitespace text.
                If Not String.IsNullOrWhiteSpace(txtMemo.Text) Then
                    tabMemo2.AppearanceTabPage.Header.FontStyleDelta = FontStyle.Bold
                End If

                ' KlantType 1 shows the password, provisie, accommodaties and related layout items
                ' and uses the owner captions. Every other type hides those items.
                If observable.KlantType = 1 Then
                    GroupControl1.Text = My.Resources.UIStrings.EigenaarGegevens
                    gpPersoonsgegevens.Text = My.Resources.UIStrings.GegevensEigenaar
                    lblWachtwoord.Visibility = LayoutVisibility.Always
                    lblProvisie.Visibility = LayoutVisibility.Always
                    LabelControl6.Visibility = LayoutVisibility.Always
                    tabAccommodaties.Visibility = LayoutVisibility.Always
                    LayoutControlItem44.Visibility = LayoutVisibility.Always
                    LayoutControlItem45.Visibility = LayoutVisibility.Always

                    ' The accommodaties grid is reloaded only for a saved record (ID above 0) on a
                    ' CRUD notification. Other notifications keep the grid's current data source.
                    If observable.ID > 0 AndAlso viewUpdateArgs.IsCrudActie Then
                        'Accommodaties van de eigenaar
                        GridControlAccommodaties.DataSource = AccommodatieLijstController.InstanceGet.GetFromOwner(observable.ID)
                    End If

                    LabelControl17.Text = My.Resources.UIStrings.KortingEigenGebruik        'Korting eigen gebruik (%) 
                Else
                    GroupControl1.Text = My.Resources.UIStrings.GegevensKlant
                    gpPersoonsgegevens.Text = My.Resources.UIStrings.GegevensKlant
                    lblWachtwoord.Visibility = LayoutVisibility.Never
                    lblProvisie.Visibility = LayoutVisibility.Never
                    LabelControl6.Visibility = LayoutVisibility.Never
                    tabAccommodaties.Visibility = LayoutVisibility.Never
                    LayoutControlItem44.Visibility = LayoutVisibility.Never
                    LayoutControlItem45.Visibility = LayoutVisibility.Never

                    LabelControl17.Text = My.Resources.UIStrings.Korting     'Korting (%)
                End If

                ReFillBrieven()
            End If
        Finally
            varInViewupdate = False
        End Try

        ' The history refresh is run only for status changes, and its errors are swallowed so they
        ' never reach the notifier.
        Try
            If viewUpdateArgs.CrudActie = CrudActie.Status Then
                Await HistorieReserveringenBijwerken()
            End If
        Catch ex As Exception
            'killswitch dit mag nooit het opslaan van de klant tegenwerken
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the history only when the editor is editable and the controller holds a Klant. The
    ''' list is fetched by that Klant's ID and handed to SetList.
    ''' </summary>
    Private Async Function HistorieReserveringenBijwerken() As Task
        If Not IsReadOnly AndAlso varController IsNot Nothing AndAlso varController.Klant IsNot Nothing Then
            Dim reserveringen As List(Of Reservering) = Await ReserveringLijstController.GetHistorieLijstReserveringenKlantAsync(varController.Klant.ID)
            SetList(reserveringen)
        End If
    End Function

    ''' <summary>
    ''' Reads the focused history row. Any exception, such as no usable focused row, ends the method
    ''' without a message.
    ''' </summary>
    Private Async Sub OpenItem()
        Try
            Dim item As Reservering = GridViewHistorie.GetRow(GridViewHistorie.FocusedRowHandle)
            ' Status 11 rows open the settlement form modally. DisableNotify is True while the
            ' dialog is open and is reset in Finally, even if the dialog or the refresh throws.
            If item.Status = 11 Then
                Using frm As New frmEindafrekening(varController.Klant.ID, item.ID)
                    DisableNotify = True
                    Try
                        frm.ShowDialog(Me)
                        'Reserveringstatus lijst eventueel aanpassen
                        Await HistorieReserveringenBijwerken()
                    Finally
                        DisableNotify = False
                    End Try
                End Using
            Else
                ' All other statuses are opened through usrReservering, with this control's
                ' ParentForm as owner.
                usrReservering.OpenItem(item.ID, ParentForm, False)
            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' The list content is ignored. Any reservation list notification just re-fetches the history
    ''' of the current customer.
    ''' </summary>
    Public Async Sub UpdateView(ByVal observable As List(Of ReserveringLijstItem), ByVal viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).UpdateView
        Try
            Await HistorieReserveringenBijwerken()
        Catch
        End Try
    End Sub
#End Region


#Region "Postcode Events"
    ''' <summary>
    ''' Handles Leave, so the lookup runs when focus leaves the field, not on every keystroke.
    ''' </summary>
    Private Async Sub txtPostcode_EditValueChanged(sender As Object, e As EventArgs) Handles txtPostcode.Leave
        Try
            If Regex.IsMatch(txtPostcode.Text, "[1-9][0-9]{3}\s?[a-zA-Z]{2}") Then
                ' Spaces are removed before the lookup, so "1234 AB" is sent as "1234AB".
                Dim data As GetAdresByPostcodeResponse = Await GarrofenServices.GetAdresByPostcode(txtPostcode.Text.Replace(" ", ""))

                ' Acts only when the lookup returned an area with at least one street and the
                ' current street is not one of them. A street that already matches is kept as the
                ' user entered it.
                If Not data.PostcodeArea Is Nothing AndAlso data.PostcodeArea.Streets.Any AndAlso Not data.PostcodeArea.Streets.Contains(txtStraat.Text) Then
                    ' The first returned street and the city label are written through the
                    ' controller rather than into the text boxes, so the Klant itself holds the
                    ' new address before WijzigVolledigeAdres runs.
                    varController.WijzigStraat(data.PostcodeArea.Streets(0))
                    varController.WijzigWoonPlaats(data.PostcodeArea.City.Label)
                    WijzigVolledigeAdres()

                    ' The list is cleared first, so the street dropdown offers only the streets of
                    ' the postcode just looked up.
                    txtStraat.Properties.Items.Clear()
                    For Each s As String In data.PostcodeArea.Streets
                        txtStraat.Properties.Items.Add(s)
                    Next

                    ' Notifies observers with the changed Klant as an edit action, so views redraw
                    ' from the updated street and city.
                    varController.Notify(varController.Klant, New ViewUpdateArgs(True, CrudActie.Edit, "WijzigWoonPlaats()", ""))
                End If
            End If
        Catch

        End Try
    End Sub
#End Region


End Class
