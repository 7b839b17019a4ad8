' Event handlers of the settings form, which pass each edited value to the settings controller
' (varController) or to the VAT-percentage controller singleton. OK validates the input and then
' saves the settings, print fields, countries and VAT percentages in that order. Many handlers
' return at once while varInViewUpdate is set, so filling the controls does not send the same
' values back as edits. The company-detail, logo, counter, VAT-rate combo and terms handlers have
' no such guard. VAT tabs share one editor panel that moves between pages. Closing asks for
' confirmation while InstellingenBeheerController reports unsaved changes.
#Region " Imports "

Imports System.ComponentModel

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTab
Imports ExactOnline.Client.Models.Bankposts
Imports Helper

#End Region ' Imports

Partial Public Class frmInstellingen
    Inherits XtraForm

#Region " Event handlers "
#Region " Buttons "

    ''' <summary>
    ''' Saves every tab, but nothing is persisted until all checks have passed. Any exception from
    ''' the save steps is caught below, so the form stays open with its edits.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Try
            ' Compares the timestamp kept in varDatumTijdLaatstGewijzigd with the one on the
            ' controller's current InstellingBase. A difference only shows a notice; the save
            ' still goes ahead.
            Dim datumOrigineelLaatstGewijzigd = varDatumTijdLaatstGewijzigd
            Dim datumLaatstGewijzigd = CType(varController.GetObservableObject(), InstellingBase).DatumtijdLaatstGewijzigd

            If datumLaatstGewijzigd <> datumOrigineelLaatstGewijzigd Then
                XtraMessageBox.Show(Me, My.Resources.UIStrings.DeInstellingenZijnOpEenAnderePcAangepastSt, Garrofen.Dto.Resources.ResourceStrings.SettingsEdited, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' CheckAccommodatieChanges returns a description of the changes; an empty or
            ' whitespace result means there is nothing to report.
            Dim wijzigingen = varController.CheckAccommodatieChanges()
            If Not String.IsNullOrWhiteSpace(wijzigingen) Then XtraMessageBox.Show(Me, wijzigingen, Garrofen.Dto.Resources.ResourceStrings.AccommodationEdited, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Journal and account are stored as one value joined by ";", so journal "70" and
            ' account "8000" become "70;8000". The Exact fields are the source when that module is
            ' active, otherwise the generic fields. This replaces whatever
            ' txtDagboekVerkoop_EditValueChanged set earlier.
            If LicentiecodeController.IsModuleActive(GarrofenModule.ExactBoekhouding) Then
                varController.WijzigDagboekVerkoop(txtDagboekVerkoopExact.Text & ";" & txtRekeningVerkoopExact.Text)
            Else
                varController.WijzigDagboekVerkoop(txtDagboekVerkoop.Text & ";" & txtRekeningVerkoop.Text)
            End If
            ' One language row with a blank code cancels the whole save and leaves the form open.
            ' The journal value set just above has already reached the controller by then.
            For Each taal In CType(gridControlLanden.DataSource, BindingList(Of Taal))
                If String.IsNullOrWhiteSpace(taal.Code) Then
                    XtraMessageBox.Show(Me, $"Taal {taal.Omschrijving} heeft geen code ingevuld", My.Resources.UIStrings.InstellingenKondenNietOpgeslagenWorden, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Next
            ' Colours, settings, print fields, countries and VAT percentages are saved in this
            ' order. Me.Close is only reached when none of them throws.
            SetColors()
            varController.Update()
            varController.UpdatePrintFields(_Printfields)
            UsrLanden1.SaveChanges()
            BtwPercentageBeheerController.InstanceGet().Update()
            Me.Close()
        Catch ex As NederlandDeleteException
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.InstellingenKondenNietOpgeslagenWorden, MessageBoxButtons.OK, MessageBoxIcon.Information)
            FillLanden()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.InstellingenKondenNietOpgeslagenWorden, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region ' Buttons
#Region " Bedrijfsgegevens "

    ''' <summary>
    ''' These company-detail handlers fire on every TextChanged, so the controller receives each
    ''' keystroke. They have no varInViewUpdate guard, so any programmatic change to the text
    ''' reaches the controller too.
    ''' </summary>
    Private Sub txtNaam_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtNaam.TextChanged
        varController.WijzigNaam(txtNaam.Text)
    End Sub

    Private Sub txtAdres_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtAdres.TextChanged
        varController.WijzigAdres(txtAdres.Text)
    End Sub

    Private Sub txtPostcodePlaats_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtPostcodePlaats.TextChanged
        varController.WijzigPostcodePlaats(txtPostcodePlaats.Text)
    End Sub

    Private Sub txtVrijveld4_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtVrijveld4.TextChanged
        varController.WijzigVrijveld4(txtVrijveld4.Text)
    End Sub

    Private Sub txtVrijveld3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtVrijveld3.TextChanged
        varController.WijzigVrijveld3(txtVrijveld3.Text)
    End Sub

    Private Sub txtVrijveld2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtVrijveld2.TextChanged
        varController.WijzigVrijveld2(txtVrijveld2.Text)
    End Sub

    Private Sub txtVrijveld1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtVrijveld1.TextChanged
        varController.WijzigVrijveld1(txtVrijveld1.Text)
    End Sub

    Private Sub txtVrijveld5_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtVrijveld5.TextChanged
        varController.WijzigVrijveld5(txtVrijveld5.Text)
    End Sub

    ''' <summary>
    ''' Filter index 1 selects the image filter; the second entry allows any file, and a file that
    ''' cannot be loaded ends in the catch message.
    ''' </summary>
    Private Sub btnKiesLogo_Click(sender As System.Object, e As System.EventArgs) Handles btnKiesLogo.Click
        Using bestandDialoog As New OpenFileDialog
            bestandDialoog.Filter = $"{My.Resources.UIStrings.Afbeeldingen} (*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|{My.Resources.UIStrings.AlleBestanden} (*.*)|*.*"
            bestandDialoog.FilterIndex = 1
            If bestandDialoog.ShowDialog(Me) = DialogResult.OK Then
                Try
                    ' An image wider or taller than 600 pixels is rejected before it is shown. For
                    ' example, 800 by 400 fails on width alone, while 600 by 600 is accepted.
                    Dim afbeelding = Image.FromFile(bestandDialoog.FileName)
                    If afbeelding.Width > 600 OrElse
                        afbeelding.Height > 600 Then
                        XtraMessageBox.Show(Me, My.Resources.UIStrings.AfbeeldingIsGroterDan600, My.Resources.UIStrings.AfbeeldingTeGroot, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    ' Assigning the image raises picLogo_ImageChanged, which is what passes the
                    ' logo to the controller.
                    picLogo.Image = afbeelding
                Catch ex As Exception
                    XtraMessageBox.Show(Me, My.Resources.UIStrings.KonAfbeeldingNietPlaatsen)
                End Try
            End If
        End Using
    End Sub

    Private Sub btnLeegmaken_Click(sender As System.Object, e As System.EventArgs) Handles btnLeegmaken.Click
        ' Clearing also goes through picLogo_ImageChanged, so WijzigLogo receives Nothing.
        picLogo.Image = Nothing
    End Sub

    Private Sub picLogo_ImageChanged(sender As System.Object, e As System.EventArgs) Handles picLogo.ImageChanged
        varController.WijzigLogo(picLogo.Image)
    End Sub

    Private Sub txtVolgendReserveringnummer_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtVolgendreserveringsnummer.EditValueChanged
        ' CType turns a Nothing EditValue into 0 before it reaches the controller.
        varController.WijzigVolgendReserveringnummer(CType(txtVolgendreserveringsnummer.EditValue, Integer))
    End Sub

    Private Sub txtVolgendFactuurnummer_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtVolgendFactuurnummer.EditValueChanged
        varController.WijzigVolgendFactuurnummer(CType(txtVolgendFactuurnummer.EditValue, Integer))
    End Sub

    ''' <summary>
    ''' Shared by both number counters. Up and Down are marked handled so the editor does not act on
    ''' those keys.
    ''' </summary>
    Private Sub txtVolgendreserveringsnummer_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVolgendreserveringsnummer.KeyDown, txtVolgendFactuurnummer.KeyDown
        If e.KeyCode = Keys.Up Then
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down Then
            e.Handled = True
        End If
    End Sub

#End Region ' Bedrijfsgegevens
#Region " Form - controls "

    ''' <summary>
    ''' This also runs when btnOk_Click calls Me.Close, so whether a prompt appears after saving
    ''' depends on NeedsSave at that moment. The default button is No, and answering No cancels the
    ''' close.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If InstellingenBeheerController.InstanceGet.NeedsSave Then
            If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then e.Cancel = True
        End If
    End Sub

#End Region ' Form - controls
#End Region ' Event handlers

#Region " Berekeningen "

    ''' <summary>
    ''' Switching off VAT liability forces prices-including-VAT on. Setting Checked raises
    ''' chkPrijzen_CheckedChanged, which records that change as well. Switching VAT liability back
    ''' on leaves chkPrijzen as it is.
    ''' </summary>
    Private Sub chkBtwPlichtig_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBtwPlichtig.CheckedChanged
        varController.WijzigBtwPlichtig(chkBtwPlichtig.Checked)
        If chkBtwPlichtig.Checked = False Then chkPrijzen.Checked = True
    End Sub

    Private Sub chkPrijzen_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPrijzen.CheckedChanged
        varController.WijzigPrijzenInclusiefBtw(chkPrijzen.Checked)
    End Sub

#Region " BTW percentages "

    Private Sub cmbBtwTarief_ValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbBtwTarief.SelectedValueChanged
        ' The selected item is cast to BtwPercentage and only its ID is stored as the
        ' accommodation default.
        Dim percentage As BtwPercentage = CType(cmbBtwTarief.SelectedItem, BtwPercentage)
        varController.WijzigBtwTariefAccommodatieDefault(percentage.ID)
    End Sub

    Private Sub cmbBtwTariefEigenaren_ValueChanged(sender As System.Object, e As System.EventArgs) Handles cmbBtwTariefEigenaren.SelectedValueChanged
        ' The same for the final-settlement rate, stored through WijzigBtwTariefEindAfrekening.
        Dim percentage As BtwPercentage = CType(cmbBtwTariefEigenaren.SelectedItem, BtwPercentage)
        varController.WijzigBtwTariefEindAfrekening(percentage.ID)
    End Sub

    ''' <summary>
    ''' Each tab page carries its BtwPercentage in Tag; pages without a Tag are ignored. Outside
    ''' view updates, the percentage being left is saved first. The refreshed object then goes back
    ''' into the previous page's Tag, so returning to that page shows the saved values.
    ''' </summary>
    Private Sub tabBtwTarieven_SelectedTabChanged(sender As System.Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabBtwTarieven.SelectedPageChanged
        If e.Page IsNot Nothing AndAlso e.Page.Tag IsNot Nothing Then
            If e.Page Is Nothing Then Exit Sub
            If Not varInViewUpdate Then
                Try
                    BtwPercentageBeheerController.InstanceGet.Update()
                    If Not BtwPercentageBeheerController.InstanceGet.GetObservableObject Is Nothing Then
                        CType(e.PrevPage, XtraTabPage).Tag = BtwPercentageBeheerController.InstanceGet.GetObservableObject
                    End If
                Catch ex As Exception
                    XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijOpslaanVanPercentage, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If

            PanelPercentages.Visible = True
            PanelPercentages.Dock = DockStyle.Fill
            ' A WinForms control has a single parent, so adding the one shared PanelPercentages to
            ' the new page takes it off the previous page.
            e.Page.Controls.Add(PanelPercentages)

            Dim percentage As BtwPercentage = CType(e.Page.Tag, BtwPercentage)
            ' Read runs before the editors are filled. Their EditValueChanged handlers, when not
            ' suppressed by varInViewUpdate, therefore write into the newly read percentage and
            ' not the previous one.
            BtwPercentageBeheerController.InstanceGet.Read(percentage.ID)
            txtHuidigPercentage.EditValue = percentage.PercentageHuidig
            txtVanaf.EditValue = percentage.Vanaf
            txtPercentageVanaf.EditValue = percentage.PercentageVanaf
            cmbGrootboekrekeningen.EditValue = percentage.Grootboekrekening
        End If
    End Sub

    Private Sub cmbGrootboekrekeningen_EditValueChanged(sender As Object, e As EventArgs) Handles cmbGrootboekrekeningen.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' A blank value clears the ledger account by passing Nothing; otherwise the value is cast
        ' to Integer, so "8000" becomes 8000.
        If String.IsNullOrWhiteSpace(CType(cmbGrootboekrekeningen.EditValue, String)) Then
            BtwPercentageBeheerController.InstanceGet.WijzigGrootboekrekening(Nothing)
        Else
            BtwPercentageBeheerController.InstanceGet.WijzigGrootboekrekening(CType(cmbGrootboekrekeningen.EditValue, Integer))
        End If
    End Sub

    Private Sub txtHuidigPercentage_ValueChanged(sender As Object, e As EventArgs) Handles txtHuidigPercentage.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The current rate reaches the controller as a Decimal through CDec.
        BtwPercentageBeheerController.InstanceGet.WijzigPercentageHuidig(CDec(txtHuidigPercentage.EditValue))
    End Sub

#End Region ' BTW percentages 
#End Region ' Berekeningen
#Region " Landen "

    Private Sub gridControl1_ProcessGridKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridControlLanden.ProcessGridKey
        ' Delete removes the selected country rows only when no cell editor is open. While a cell
        ' is being edited, the key stays with the editor text.
        If e.KeyCode = Keys.Delete Then
            Dim view As GridView = CType(GridViewLanden, GridView)
            If view.ActiveEditor Is Nothing Then view.DeleteSelectedRows()
        End If
    End Sub

#End Region ' Landen
#Region " Assortiment "

    Private Sub txtPercentageVanaf_ValueChanged(sender As Object, e As EventArgs) Handles txtPercentageVanaf.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' An empty value passes Nothing, meaning no future percentage; otherwise the value is
        ' converted with CDec.
        If String.IsNullOrEmpty(txtPercentageVanaf.EditValue) Then
            BtwPercentageBeheerController.InstanceGet.WijzigPercentageVanaf(Nothing)
        Else
            BtwPercentageBeheerController.InstanceGet.WijzigPercentageVanaf(CDec(txtPercentageVanaf.EditValue))
        End If
    End Sub

    Private Sub txtVanaf_ValueChanged(sender As Object, e As EventArgs) Handles txtVanaf.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The start date is parsed from the editor's Text with CDate, so the current culture
        ' decides how the date is read.
        If String.IsNullOrEmpty(txtVanaf.EditValue) Then
            BtwPercentageBeheerController.InstanceGet.WijzigVanafDatum(Nothing)
        Else
            BtwPercentageBeheerController.InstanceGet.WijzigVanafDatum(CDate(txtVanaf.Text))
        End If
    End Sub

#End Region ' Assortiment 
#Region " Herinnering - voor/na "

    Private Sub txtVertrektijd_EditValueChanged(sender As Object, e As EventArgs) Handles txtVertrektijd.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Arrival and departure times are converted with CDate before they are stored.
        varController.wijzigVertrektijd(CDate(txtVertrektijd.EditValue))
    End Sub

    Private Sub txtAankomsttijd_EditValueChanged(sender As Object, e As EventArgs) Handles txtAankomsttijd.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigAankomsttijd(CDate(txtAankomsttijd.EditValue))
    End Sub

    Private Sub txtAanbetalingsperiode_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanbetalingsperiode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Both payment periods are converted with CInt, which rounds to the nearest whole number.
        varController.wijzigAanbetalingsperiode(CInt(txtAanbetalingsperiode.EditValue))
    End Sub

    Private Sub txtBetalingPeriode_EditValueChanged(sender As Object, e As EventArgs) Handles txtBetalingPeriode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigBetalingsperiode(CInt(txtBetalingPeriode.EditValue))
    End Sub

    Private Sub txtAanbetalingsbedrag_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanbetalingsbedrag.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigAanbetalingsbedrag(CDec(txtAanbetalingsbedrag.EditValue))
        ' After the down-payment amount changes, FillInstellingen refills the controls from the
        ' settings.
        FillInstellingen()
    End Sub

    Private Sub txtAanbetalingspercentage_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanbetalingspercentage.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigAanbetalingspercentage(CDec(txtAanbetalingspercentage.EditValue))
        ' The same refill follows a change of the down-payment percentage.
        FillInstellingen()
    End Sub

#End Region ' Herinnering - voor/na
#Region " Koppeling "

    Private Sub chkJetOfSQL_CheckedChanged(sender As Object, e As EventArgs) Handles chkJetOfSQL.CheckedChanged
        If varInViewUpdate Then Exit Sub
        ' Checked selects DbType.Jet and unchecked selects DbType.MsSQL.
        ' EnableDisableSqlAuthentication then updates the dependent controls.
        varController.WijzigKoppelingDbType(If(chkJetOfSQL.Checked, DbType.Jet, DbType.MsSQL))
        EnableDisableSqlAuthentication()
    End Sub

    ''' <summary>
    ''' txtServer and txtCashRelatie share this handler; casting sender to TextEdit lets both write
    ''' the link server value. The next three handlers pair their editors in the same way.
    ''' </summary>
    Private Sub txtServer_EditValueChanged(sender As Object, e As EventArgs) Handles txtServer.EditValueChanged, txtCashRelatie.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKoppelingServer(CType(sender, TextEdit).EditValue)
    End Sub

    Private Sub txtAdministratie_EditValueChanged(sender As Object, e As EventArgs) Handles txtCashAdministratie.EditValueChanged, txtAdministratie.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKoppelingAdministratie(CType(sender, TextEdit).EditValue)
    End Sub

    Private Sub txtSnelStartGebruiker_EditValueChanged(sender As Object, e As EventArgs) Handles txtCashEmail.EditValueChanged, txtSnelStartGebruiker.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKoppelingGebruiker(CType(sender, TextEdit).EditValue)
    End Sub

    Private Sub txtSnelStartWachtwoord_EditValueChanged(sender As Object, e As EventArgs) Handles txtCashWachtwoord.EditValueChanged, txtSnelStartWachtwoord.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKoppelingWachtwoord(CType(sender, TextEdit).EditValue)
    End Sub

#Region "Snelstartspecials"

    ''' <summary>
    ''' Both login fields must be filled on the current settings object before the external tool is
    ''' started. Update runs first, so the settings are saved even if the form is later closed
    ''' without OK.
    ''' </summary>
    Private Sub btnSelectAdmi_Click(sender As Object, e As EventArgs) Handles btnSelectAdmi.Click
        Try
            'Deze stap slaat ook de loginnaam en wachtwoord op voor SnelStartSync.exe
            If String.IsNullOrWhiteSpace(DirectCast(varController.GetObservableObject, InstellingBase).KoppelingLoginName) OrElse
               String.IsNullOrWhiteSpace(CType(varController.GetObservableObject, InstellingBase).KoppelingLoginPassword) Then
                XtraMessageBox.Show(Me, "Vul loginnaam en wachtwoord eerst in", "Loginnaam niet gevuld", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            varController.Update()

            ' The argument is the connection string with its double quotes turned into single
            ' quotes, then encrypted, wrapped in double quotes and followed by " selectadmin ".
            Dim parameter = """" & Cryptography.Encrypt(DatabaseController.ConnectionString.Replace("""", "'"), Nothing) & """" & " selectadmin "

            Dim psi As New ProcessStartInfo("SnelStartSync.exe", parameter)
            Using p As New Process
                p.StartInfo = psi
                p.EnableRaisingEvents = True
                p.Start()
                ' WaitForExit blocks the form until SnelStartSync.exe exits. Only then are the
                ' settings reloaded and the controls refilled.
                p.WaitForExit()
            End Using
            InstellingenBeheerController.RefreshInstellingen()
            FillInstellingen()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijHetSelecterenVanDeAdministratie, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
#End Region ' Koppeling
#Region " Aanbetaling/betaling "
#Region "Aanbetalingen"

    Private Sub cmbAanbetalingVoorNa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAanbetalingVoorNa.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        ' SelectedIndex is cast directly to VoorNa, so the combo items must keep the same order as
        ' the enum values. No selection gives -1.
        varController.wijzigAanbetalingVoorNa(CType(cmbAanbetalingVoorNa.SelectedIndex, InstellingenBeheerController.VoorNa))
    End Sub

    Private Sub cmbBetalingVoorNa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBetalingVoorNa.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigBetalingVoorNa(CType(cmbBetalingVoorNa.SelectedIndex, InstellingenBeheerController.VoorNa))
    End Sub

    Private Sub cmbAanbetalingDatum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAanbetalingDatum.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        ' The payment and down-payment date kinds use the same index-to-enum cast with DatumSoort.
        varController.wijzigAanbetalingDatumsoort(CType(cmbAanbetalingDatum.SelectedIndex, InstellingenBeheerController.DatumSoort))
    End Sub

    Private Sub cmbBetalingDatum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBetalingDatum.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigBetalingDatumsoort(CType(cmbBetalingDatum.SelectedIndex, InstellingenBeheerController.DatumSoort))
    End Sub
#End Region

    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit1.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        ' ComboBoxEdit1, ComboBoxEdit2 and ComboBoxEdit5 each cast their index to
        ' BepaalFactuurdatum. Each passes it to its own controller method.
        varController.WijzigBepaalFactuurdatum(CType(ComboBoxEdit1.SelectedIndex, BepaalFactuurdatum))
    End Sub

    Private Sub ComboBoxEdit2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit2.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigBepaalAanvullendeFactuurdatum(CType(ComboBoxEdit2.SelectedIndex, BepaalFactuurdatum))
    End Sub

#End Region ' Aanbetaling/betaling
#Region " Eindafrekeningen voor eigenaren "

    Private Sub ComboBoxEdit5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit5.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigBepaalAnnuleringFactuurdatum(CType(ComboBoxEdit5.SelectedIndex, BepaalFactuurdatum))
    End Sub

    Private Sub TextEdit3_EditValueChanged(sender As Object, e As EventArgs) Handles txtGrootboekEindafrekening.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' CType turns a Nothing EditValue into 0 for the commission ledger account.
        varController.WijzigGrootboekrekeningProvisie(CType(txtGrootboekEindafrekening.EditValue, Integer))
    End Sub

    Private Sub TextEdit5_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit5.EditValueChanged
        ' Unlike its neighbours this handler has no varInViewUpdate guard.
        varController.WijzigAlgemeneVoorwaarden(CType(TextEdit5.EditValue, String))
    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkBerekenProvisieInEx.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigBerekenProvisieInEx(chkBerekenProvisieInEx.Checked)
    End Sub

#End Region ' Eindafrekeningen voor eigenaren

#Region " Boekhouding "

    Private Sub txtDagboekVerkoop_EditValueChanged(sender As Object, e As EventArgs) Handles txtDagboekVerkoop.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Passes only the journal text. btnOk_Click later overwrites it with the joined
        ' "journal;account" value.
        varController.WijzigDagboekVerkoop(CType(txtDagboekVerkoop.EditValue, String))
    End Sub

    Private Sub CheckEdit1_CheckedChanged_1(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        If varInViewUpdate Then Exit Sub
        ' Checked stores AlleenNieuweFacturen and unchecked stores OokFacturenWijzigen.
        If CheckEdit1.Checked Then
            varController.WijzigKoppelingSoort(InstellingenBeheerController.KoppelingSoort.AlleenNieuweFacturen)
        Else
            varController.WijzigKoppelingSoort(InstellingenBeheerController.KoppelingSoort.OokFacturenWijzigen)
        End If
    End Sub

    ''' <summary>
    ''' Three date editors share this handler, and all three write the block date through
    ''' WijzigBlokkeringSnelStart. An empty editor passes Nothing.
    ''' </summary>
    Private Sub cmbFacturenVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles cmbFacturenVanaf.EditValueChanged, cmbBlokkeringExact.EditValueChanged, cmbBlokkeringCash.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigBlokkeringSnelStart(CType(CType(sender, DateEdit).EditValue, Nullable(Of Date)))
    End Sub

#End Region ' Boekhouding

#Region " Leeftijden "

    Private Sub txtBabyJaren_EditValueChanged(sender As Object, e As EventArgs) Handles txtBabyJaren.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Each age limit is stored as a nullable Integer, and WijzigLeeftijdLabels then refreshes
        ' every age label.
        varController.WijzigBaby(CType(txtBabyJaren.EditValue, Nullable(Of Integer)))
        WijzigLeeftijdLabels()
    End Sub

    Private Sub txtKindJaren_EditValueChanged(sender As Object, e As EventArgs) Handles txtKindJaren.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigKind(CType(txtKindJaren.EditValue, Nullable(Of Integer)))
        WijzigLeeftijdLabels()
    End Sub

    Private Sub txtSenior_EditValueChanged_1(sender As Object, e As EventArgs) Handles txtSenior.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigSenior(CType(txtSenior.EditValue, Nullable(Of Integer)))
        WijzigLeeftijdLabels()
    End Sub

    ''' <summary>
    ''' Rebuilds the age-band labels from the limits, treating empty or 0 as unused. Each band
    ''' starts one above the band below it. With baby 2, child 12 and youth 17, the child label gets
    ''' 3 and 12, the youth label 13 to 17, and the adult label 18. With baby blank and child 12,
    ''' GetValueOrDefault(-1) + 1 starts the child band at 0.
    ''' </summary>
    Private Sub WijzigLeeftijdLabels()
        If CType(txtBabyJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) > 0 Then
            lblBabyJaar.Text = String.Format(My.Resources.UIStrings.BabyX0TMX1Jaar, 0, txtBabyJaren.Text)
        Else
            lblBabyJaar.Text = My.Resources.UIStrings.NietGebruikt
        End If
        If CType(txtKindJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) > 0 Then
            lblKindJaar.Text = String.Format(My.Resources.UIStrings.KindX0TMX1Jaar, CType(txtBabyJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault(-1) + 1, txtKindJaren.Text)
        Else
            lblKindJaar.Text = My.Resources.UIStrings.NietGebruikt
        End If
        If CType(txtJongeren.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) > 0 Then
            ' Youth starts after the child limit whenever that editor holds any value, even 0.
            ' Otherwise it starts after the baby limit.
            If txtKindJaren.EditValue IsNot Nothing Then
                lblJongerenJaar.Text = $"Jongeren {CType(txtKindJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault(-1) + 1} t/m {txtJongeren.Text} jaar"
            Else
                lblJongerenJaar.Text = $"Jongeren {CType(txtBabyJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) + 1} t/m {txtJongeren.Text} jaar"
            End If
        Else
            lblJongerenJaar.Text = My.Resources.UIStrings.NietGebruikt
        End If
        ' The adult start is the highest limit in use plus one, checked from youth down to baby.
        ' With no limit in use, the fixed VolwassenVanaf0Jaar text is shown.
        If CType(txtJongeren.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) > 0 Then
            lblVolwassenJaar.Text = String.Format(My.Resources.UIStrings.VolwassenVanafX0Jaar, CType(txtJongeren.EditValue, Nullable(Of Integer)).GetValueOrDefault() + 1)
        ElseIf CType(txtKindJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) > 0 Then
            lblVolwassenJaar.Text = String.Format(My.Resources.UIStrings.VolwassenVanafX0Jaar, CType(txtKindJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault() + 1)
        ElseIf CType(txtBabyJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) > 0 Then
            lblVolwassenJaar.Text = String.Format(My.Resources.UIStrings.VolwassenVanafX0Jaar1, CType(txtBabyJaren.EditValue, Nullable(Of Integer)).GetValueOrDefault() + 1)
        Else
            lblVolwassenJaar.Text = My.Resources.UIStrings.VolwassenVanaf0Jaar
        End If
        ' An empty or 0 senior age leaves the label blank.
        If CType(txtSenior.EditValue, Nullable(Of Integer)).GetValueOrDefault(0) > 0 Then
            lblSeniorVanaf.Text = $"Senior v/a {CType(txtSenior.EditValue, Nullable(Of Integer))} jaar"
        Else
            lblSeniorVanaf.Text = String.Empty
        End If
    End Sub

#End Region ' Leeftijden

End Class
