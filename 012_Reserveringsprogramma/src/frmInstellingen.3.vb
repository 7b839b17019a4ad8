' Copies the stored settings from the controller's observable object into the editors of the
' settings form. varInViewUpdate stays set while this runs. FillInstellingen first rebuilds the
' VAT combo boxes and tabs. It then copies the values, turning some into combo indices or
' defaults, splitting a combined journal field and decrypting several passwords. Next it builds
' one tab per language and shows the print-field texts for the selected language. A single
' OmschrijvingenPanel is moved onto whichever language tab is being selected, and its five text
' boxes are refilled from the cached _Printfields list.
Imports System.IO
Imports System.Windows.Forms
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Snap.Extensions
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab

Partial Public Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Fills every settings control from varController.GetObservableObject. The early exit stops a
    ''' second fill from starting while one is already in progress. The Finally block clears the
    ''' flag even if an assignment throws.
    ''' </summary>
    Private Sub FillInstellingen()
        If varInViewUpdate Then Exit Sub
        varInViewUpdate = True
        Try
            ' Must run before the two VAT loops further down, because those loops search the combo
            ' items that this call adds.
            FillBtwTarieven()
            Dim observable = varController.GetObservableObject
            txtNaam.Text = observable.Naam
            txtAdres.Text = observable.Adres
            txtPostcodePlaats.Text = observable.PostcodePlaats
            txtVrijveld1.Text = observable.Vrijveld1
            txtVrijveld2.Text = observable.Vrijveld2
            txtVrijveld3.Text = observable.Vrijveld3
            txtVrijveld4.Text = observable.Vrijveld4
            txtVrijveld5.Text = observable.Vrijveld5
            txtIban.Text = observable.Iban
            txtBic.Text = observable.Bic
            ComboBoxEdit6.SelectedIndex = observable.CatPinNumberType
            chkCatOnlineSync.Checked = observable.CatSyncOnline
            cmbCatCardType.EditValue = observable.CatCardTypeId
            txtHousekeeping1.Text = observable.HouseKeeping1Naam
            txtHousekeeping2.Text = observable.HouseKeeping2Naam
            txtHousekeeping3.Text = observable.HouseKeeping3Naam
            txtHousekeeping4.Text = observable.HouseKeeping4Naam
            txtHousekeeping5.Text = observable.HouseKeeping5Naam
            txtVrijveld1Naam.Text = observable.Vrijveld1Naam
            txtVrijveld2Naam.Text = observable.Vrijveld2Naam
            txtVrijveld3Naam.Text = observable.Vrijveld3Naam
            txtVrijveld4Naam.Text = observable.Vrijveld4Naam
            txtVrijveld5Naam.Text = observable.Vrijveld5Naam
            txtVolgendreserveringsnummer.EditValue = observable.VolgendReserveringnummer
            txtVolgendFactuurnummer.EditValue = observable.VolgendFactuurnummer
            chkPrijzen.Checked = observable.PrijzenInclusiefBtw
            txtAankomsttijd.EditValue = observable.Aankomsttijd
            txtVertrektijd.EditValue = observable.Vertrektijd
            txtTemplateText.Text = observable.TemplateText
            txtAanbetalingsbedrag.EditValue = observable.AanbetalingsBedrag
            txtStEnDUsername.Text = observable.StEnDUsername
            txtStEnDPassword.Text = observable.StEnDPassword
            txtStenDUrl.Text = observable.StEnDCustomFields
            txtCubilisGebruiker.EditValue = observable.CubilisEmail
            txtCubilisWachtwoord.EditValue = observable.CubilisPassword
            chkCubilis.Checked = observable.CubilisBijwerken
            txtNuvoposApiKey.Text = observable.NuvoposAccessToken
            txtNuvoposApiUrl.Text = observable.NuvoposUrl
            txtPercentageVooruitbetalingen.EditValue = observable.PercentageVooruitBetalingen
            txtGrootboekVooruitbetalingen.EditValue = observable.GrootboekRekeningVooruitbetalingen
            txtSmartHotelAgentSine.Text = observable.SmartHotelAgentSine
            txtSmartHotelHotelcode.Text = observable.SmartHotelHotelCode
            txtSmartHotelUrl.Text = observable.SmartHotelUrl
            ' The stored SmartHotel password and API key are decrypted for display. Nothing is
            ' passed as the second argument, as in the other Decrypt calls here.
            txtSmartHotelWachtwoord.Text = Cryptography.Decrypt(observable.SmartHotelPassword, Nothing)
            txtApiKey.Text = Cryptography.Decrypt(observable.SmartHotelAPIKey, Nothing)
            ' Whether the invoice prefix field and its label are shown depends on whether Ctrl is
            ' held down at the moment the form is filled. The prefix text is loaded below either
            ' way.
            If My.Computer.Keyboard.CtrlKeyDown Then
                txtPrefixFactuurnummer.Visible = True
                LabelControl116.Visible = True
            Else
                txtPrefixFactuurnummer.Visible = False
                LabelControl116.Visible = False
            End If
            txtPrefixFactuurnummer.Text = observable.InvoicePrefix
            cmbNewPricingFromArrival.EditValue = observable.UseNewPricingFromArrival
            chkAccommodatieRegelsStandaardOpSlot.Checked = observable.AccommodatieRegelsOpSlotBijOpslaan
            chkBlokkeringenMetTijd.Checked = observable.BlokkeringenOpTijd
            txtFacility2Username.Text = observable.Facility2Username
            txtFacility2Password.Text = Cryptography.Decrypt(observable.Facility2Password, Nothing)
            txtKeyplayUsername.Text = observable.KeyplanUsername
            txtKeyplanPassword.Text = Cryptography.Decrypt(observable.KeyplanPassword, Nothing)
            txtKeyplanCompanyID.EditValue = observable.KeyplanCompanyId
            chkKeyplanSynchroniseren.Checked = observable.EnableKeyplanSync
            chkKeyplanV2.Checked = observable.KeyplanV2
            chkRateplanRequired.Checked = observable.RateplanRequired
            txtWebhotelierUsername.Text = observable.WebhotelierUsername
            txtWebhotelierPassword.Text = Cryptography.Decrypt(observable.WebhotelierPassword, Nothing)
            txtWebhotelierPropertyCode.EditValue = observable.WebhotelierPropertyCode
            chkWebhotelierVoorraadNaarPms.Checked = observable.WebhotelierToPMS
            ' Both Cubilis processing settings are numeric, so any value other than 0 checks the
            ' box.
            chkCubilisVerwerkModifications.Checked = observable.CubilisModificationsVerwerken <> 0
            chkCubilisVerwerkCancellations.Checked = observable.CubilisCancellationsVerwerken <> 0
            LabelControl49.Text = Garrofen.Dto.Resources.ResourceStrings.TemplateText
            cmbCashRegisterBetalingen.EditValue = observable.CashRegisterBetalingen
            chkArrangementKeuze.Checked = observable.ShowArrangementChooser
            observable.EnableKeyplanSync = chkKeyplanSynchroniseren.Checked
            chkBerekendeProvisieIsExBtw.Checked = observable.BerekendeProvisieIsExclusiefBtw
            txtOmzetgroepGeen.EditValue = observable.CashRegisterGeen
            txtOmzetgroepLaag.EditValue = observable.CashRegisterLaag
            txtOmzetgroepHoog.EditValue = observable.CashRegisterHoog
            txtOmzetgroepOverig.EditValue = observable.CashRegisterOverig
            CashRegisterSplitTicketsPerTravelerCheckBox.Checked = observable.CashRegisterSplitTicketsPerTraveler
            CashRegisterTicketsToNewInvoiceCheckBox.Checked = observable.CashRegisterTicketsToNewInvoice
            NuvoposExportOnCheckinCheckbox.Checked = observable.NuvoposExportOnCheckin
            NuvoposImportOnCheckoutCheckBox.Checked = observable.NuvoposImportOnCheckout
            txtMijnSnelStartGebruikersnaam.EditValue = observable.KoppelingLoginName
            txtMijnSnelStartWachtwoord.EditValue = Cryptography.Decrypt(observable.KoppelingLoginPassword, Nothing)
            ' Only a stored value of exactly 1 checks chkJetOfSQL or CheckEdit1. Any other number
            ' leaves the box unchecked.
            chkJetOfSQL.Checked = observable.KoppelingDBType = 1
            txtServer.EditValue = observable.KoppelingServer
            txtAdministratie.EditValue = observable.KoppelingAdministratie
            txtSnelStartGebruiker.EditValue = observable.KoppelingGebruiker
            txtSnelStartWachtwoord.EditValue = observable.KoppelingWachtwoord
            CheckEdit1.Checked = observable.BoekhoudKoppelingType = 1
            txtBetriebskennzeichen.EditValue = observable.VeltetroBetriebsKennzeichen
            txtGemeindeNummer.EditValue = observable.VeltetroGemeindenummer
            txtKennwort.EditValue = observable.VeltetroKennwort
            txtBenutzername.EditValue = observable.VeltetroBenutzername
            txtMCNummer.EditValue = observable.VeltetroMCNummer
            ' The Koppeling fields are shared by several link tabs: KoppelingServer,
            ' KoppelingAdministratie, KoppelingGebruiker and KoppelingWachtwoord each fill more
            ' than one control under different captions.
            txtCashAdministratie.EditValue = observable.KoppelingAdministratie
            txtCashEmail.EditValue = observable.KoppelingGebruiker
            txtCashWachtwoord.EditValue = observable.KoppelingWachtwoord
            txtCashRelatie.EditValue = observable.KoppelingServer
            txtCatRelationApiKey.Text = observable.CatRelationApiKey
            txtCatUrl.Text = observable.CatUrl
            txtDivision.EditValue = observable.KoppelingAdministratie
            txtEmailLogin.EditValue = observable.KoppelingServer
            txtClientID.EditValue = observable.KoppelingGebruiker
            txtClientSecret.EditValue = observable.KoppelingWachtwoord

            ' Maps the rounding amount to a combo index: 0.5 gives 1, 1 gives 2 and 5 gives 3. Any
            ' other amount, for example 0 or 2.5, falls to index 0.
            Select Case observable.RoundPricesTo
                Case 0.5D
                    ComboBoxEdit4.SelectedIndex = 1
                Case 1D
                    ComboBoxEdit4.SelectedIndex = 2
                Case 5D
                    ComboBoxEdit4.SelectedIndex = 3
                Case Else
                    ComboBoxEdit4.SelectedIndex = 0
            End Select

            ' BoekhoudDagboekVerkoop holds journal and account as "journal;account". For
            ' "700;8000" the journal box gets "700" and the account box gets "8000". A value
            ' without ';' fills only the journal box. A blank value leaves both boxes as they
            ' were.
            If Not String.IsNullOrWhiteSpace(observable.BoekhoudDagboekVerkoop) Then
                Dim spl = observable.BoekhoudDagboekVerkoop.Split(";"c)
                txtDagboekVerkoop.Text = spl(0)
                If spl.Length > 1 Then txtRekeningVerkoop.Text = spl(1)
            End If

            ' The same stored value is split again to fill the second pair of journal and account
            ' boxes.
            If Not String.IsNullOrWhiteSpace(observable.BoekhoudDagboekVerkoop) Then
                Dim spl = observable.BoekhoudDagboekVerkoop.Split(";"c)
                txtDagboekVerkoopExact.Text = spl(0)
                If spl.Length > 1 Then txtRekeningVerkoopExact.Text = spl(1)
            End If

            TextEdit5.EditValue = observable.Algemenevoorwaarden
            txtAanbetalingspercentage.EditValue = observable.Aanbetalingspercentage
            txtAanbetalingsperiode.EditValue = observable.Aanbetalingsperiode
            txtBetalingPeriode.EditValue = observable.Betaalperiode
            ' The If(x, default) forms apply defaults when a value is Nothing: 14 for the option
            ' period, index 1 for OptieVoorNa, index 2 for OptieDatumsoort and index 0 for the
            ' rest.
            txtOptiePeriode.EditValue = If(observable.Optieperiode, 14)
            cmbAanbetalingVoorNa.SelectedIndex = If(observable.AanbetalingsVoorNa, 0)
            cmbBetalingVoorNa.SelectedIndex = If(observable.BetaalVoorNa, 0)
            cmbOptieVoorNa.SelectedIndex = If(observable.OptieVoorNa, 1)
            cmbAanbetalingDatum.SelectedIndex = If(observable.AanbetalingsDatumsoort, 0)
            cmbBetalingDatum.SelectedIndex = If(observable.BetaalDatumsoort, 0)
            cmbOptieDatum.SelectedIndex = If(observable.OptieDatumsoort, 2)
            ComboBoxEdit1.SelectedIndex = observable.BepaalFactuurDatum
            ComboBoxEdit2.SelectedIndex = observable.BepaalAanvullendeFactuurDatum
            ComboBoxEdit5.SelectedIndex = observable.BepaalAnulleringFactuurDatum
            ComboBoxEdit3.SelectedIndex = observable.PrijsTypeAccommodaties
            txtGrootboekEindafrekening.EditValue = observable.GrootboekrekeningEindafrekening

            ' Called only once the connection fields and chkJetOfSQL hold the loaded values.
            EnableDisableSqlAuthentication()

            ' One stored BlokkerenTotEnMet value sets all three blocking combos.
            cmbFacturenVanaf.EditValue = observable.BlokkerenTotEnMet
            cmbBlokkeringCash.EditValue = observable.BlokkerenTotEnMet
            cmbBlokkeringExact.EditValue = observable.BlokkerenTotEnMet

            txtBabyJaren.EditValue = observable.Baby
            txtKindJaren.EditValue = observable.Kind
            txtJongeren.EditValue = observable.Jongeren
            txtSenior.EditValue = observable.Senior

            chkPayonArrival.Checked = observable.SubtractPayOnArrivalAccoringToPercentage

            cmbKostenNuvoposGeen.EditValue = observable.NuvoposGeen
            cmbKostenNuvoposLaag.EditValue = observable.NuvoposLaag
            cmbKostenNuvoposHoog.EditValue = observable.NuvoposHoog
            cmbKostenNuvoposOverig.EditValue = observable.NuvoposOverig
            txtTextRegel.Text = observable.NuvopoDescription
            chkBedragenVerzamelen.Checked = observable.NuvoposVerzamelen

            ' Selects the combo item whose BtwPercentage.ID equals the stored ID. If no item
            ' matches, no assignment is made.
            For Each btw In cmbBtwTarief.Properties.Items
                If CType(btw, BtwPercentage).ID = observable.BtwPercentageAccommodaties Then
                    cmbBtwTarief.SelectedItem = btw
                    Exit For
                End If
            Next

            For Each btw In cmbBtwTariefEigenaren.Properties.Items
                If CType(btw, BtwPercentage).ID = observable.BtwPercentageEindafrekening Then
                    cmbBtwTariefEigenaren.SelectedItem = btw
                    Exit For
                End If
            Next

            chkBtwPlichtig.Checked = observable.BtwPlichtig

            chkBerekenProvisieInEx.Checked = observable.ProvisieOpBasisVanExclusiefBedrag

            ' The logo is stored as bytes. A Nothing or zero-length array clears the picture
            ' instead of trying to decode it.
            If observable.Logo IsNot Nothing AndAlso observable.Logo.Length > 0 Then
                Using ms = New MemoryStream(observable.Logo)
                    picLogo.Image = Image.FromStream(ms)
                End Using
            Else
                picLogo.Image = Nothing
            End If

            ' Runs after the age fields are filled above.
            WijzigLeeftijdLabels()

            ' Must come before SetOmschrijvingActiveTab, because that method reads the language ID
            ' from the Tag of the selected tab that is created here.
            GenerateLandenTabs(varController.Landen)

            LabelAgentSineWhiteLabel.Text = "Whitelabel ID"

            observable = Nothing

            FillColors()

            ' Print fields are fetched from the controller only once per form instance. Later
            ' fills and tab switches reuse the cached list.
            If _Printfields Is Nothing Then
                _Printfields = varController.PrintFields
            End If

            SetOmschrijvingActiveTab(_Printfields)

            ' Selecting the second page and then the first leaves page 0 selected through an
            ' actual page change, not through an assignment to the index that is already selected.
            tabBtwTarieven.SelectedTabPageIndex = 1
            tabBtwTarieven.SelectedTabPageIndex = 0

            ' Without the _Settings_Edit permission, all controls become read-only. Cancel is
            ' enabled again afterwards so the user can still close the form.
            If Not GebruikerBeheerController.ActieToegestaanV2("_Settings_Edit") Then
                ControlHelper.MakeAllReadyOnly(Me)
                btnAnnuleren.Enabled = True
            End If

        Finally
            varInViewUpdate = False

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both VAT combo boxes and the VAT tab pages from BtwPercentageBeheerController.
    ''' Clearing first keeps repeated fills from adding duplicates.
    ''' </summary>
    Private Sub FillBtwTarieven()
        Dim BtwTarieven = BtwPercentageBeheerController.InstanceGet.FetchAll.Values.ToList

        cmbBtwTarief.Properties.Items.Clear()
        cmbBtwTariefEigenaren.Properties.Items.Clear()

        ' Both combos list every rate, including ID 1.
        For Each btw In BtwTarieven
            cmbBtwTarief.Properties.Items.Add(btw)
            cmbBtwTariefEigenaren.Properties.Items.Add(btw)
        Next

        tabBtwTarieven.TabPages.Clear()
        For Each btw In BtwTarieven
            ' The rate with ID 1 gets no tab page. Every other rate gets one, captioned with its
            ' Omschrijving and carrying the rate object in Tag.
            If btw.ID = 1 Then Continue For
            Dim page = tabBtwTarieven.TabPages.Add(btw.Omschrijving)
            page.Tag = btw
        Next
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        Me.Close()
    End Sub

    Private Sub tabOmschrijvingen_SelectedPageChanged(sender As Object, e As TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged

        ' Tab events can fire before varController is assigned. Until it is, the handler does
        ' nothing.
        If varController Is Nothing Then Exit Sub

        ' Once the new language page is selected, the five free-text boxes are refilled for that
        ' language.
        SetOmschrijvingActiveTab(_Printfields)
    End Sub

    ''' <summary>
    ''' Moves the one shared OmschrijvingenPanel onto the page about to be shown. Adding it to that
    ''' page's Controls takes it off the previous page, so the same text boxes serve every language
    ''' tab.
    ''' </summary>
    Private Sub tabOmschrijvingen_SelectedPageChanging(sender As Object, e As TabPageChangingEventArgs) Handles tabOmschrijvingen.SelectedPageChanging
        If varController Is Nothing Then Exit Sub
        e.Page.Controls.Add(OmschrijvingenPanel)
        OmschrijvingenPanel.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Shows the five free texts of the PrintField whose TaalID matches the selected tab's Tag. If
    ''' the list is Nothing, the boxes are left untouched. If no tab or tag is present, or no entry
    ''' matches, the boxes are cleared.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(observable As List(Of PrintField))
        If observable Is Nothing Then Exit Sub
        ' The previous flag value is saved and restored, not reset to False. When this runs from
        ' inside FillInstellingen, the outer fill keeps its guard until it ends.
        Dim iOldVarInViewUpdate = varInViewUpdate
        varInViewUpdate = True
        Try
            If tabOmschrijvingen.SelectedTabPage Is Nothing OrElse tabOmschrijvingen.SelectedTabPage.Tag Is Nothing Then
                txtvrij1.Text = ""
                txtvrij2.Text = ""
                txtvrij3.Text = ""
                txtvrij4.Text = ""
                txtvrij5.Text = ""
                Exit Sub
            End If

            ' GenerateLandenTabs stores the integer Taal ID in each page's Tag.
            Dim TaalID As Integer = tabOmschrijvingen.SelectedTabPage.Tag

            ' Only the first PrintField with a matching TaalID is used. The Return still runs the
            ' Finally block that restores the flag.
            For Each PrintField As PrintField In observable
                If TaalID = PrintField.TaalID Then
                    txtvrij1.Text = PrintField.FreeText1
                    txtvrij2.Text = PrintField.FreeText2
                    txtvrij3.Text = PrintField.FreeText3
                    txtvrij4.Text = PrintField.FreeText4
                    txtvrij5.Text = PrintField.FreeText5
                    Return
                End If
            Next

            txtvrij1.Text = ""
            txtvrij2.Text = ""
            txtvrij3.Text = ""
            txtvrij4.Text = ""
            txtvrij5.Text = ""
            Return

        Finally
            varInViewUpdate = iOldVarInViewUpdate
        End Try

    End Sub


    ''' <summary>
    ''' Replaces all language tabs with one page per Taal, in list order. The page caption is the
    ''' language description and the Tag is its ID.
    ''' </summary>
    Private Sub GenerateLandenTabs(landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()
        For Each taal In landen
            Dim tabPaginaPerTaal As New XtraTabPage With {
                   .Text = taal.Omschrijving
                }
            tabOmschrijvingen.TabPages.Add(tabPaginaPerTaal)
            tabPaginaPerTaal.Tag = taal.ID
        Next

        ' Puts the shared panel on the page that is selected after the tabs are rebuilt, so the
        ' free-text boxes are visible before any tab change happens.
        tabOmschrijvingen.SelectedTabPage.Controls.Add(Me.OmschrijvingenPanel)
    End Sub

End Class
