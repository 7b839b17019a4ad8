' Handles the settings form's editor events. It checks three age-limit editors against one
' another, sets up a language grid and four cost lookups, and passes almost every other edit to
' varController through the matching Wijzig method. Most handlers first test the shared
' varInViewUpdate flag and return while it is True, so changes made while it is set are never
' passed on. The cost lookups only yield usable IDs after FillKosten has bound them. Option
' Compare Text makes the string comparisons here ignore case, including the grid column FieldName
' checks.
Option Compare Text

Imports System.ComponentModel
Imports AtLeisureClasses
Imports Garrofen.Business
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' DevExpress raises InvalidValue after the Validating handler has cancelled. Recomputing the
    ''' same message here gives the editor's error indicator the reason the baby age was rejected.
    ''' </summary>
    Private Sub txtBabyJaren_InvalidValue(sender As Object, e As InvalidValueExceptionEventArgs) Handles txtBabyJaren.InvalidValue
        e.ErrorText = GetErrorMessageBaby()
    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in this editor while any rule fails. Only this field is rechecked, so
    ''' a later change to the child limit does not flag a baby limit that is now out of order.
    ''' </summary>
    Private Sub txtBabyJaren_Validating(sender As Object, e As CancelEventArgs) Handles txtBabyJaren.Validating
        e.Cancel = Not String.IsNullOrWhiteSpace(GetErrorMessageBaby())
    End Sub

    ''' <summary>
    ''' Returns an empty string when the value is valid, otherwise the text of the first rule that
    ''' fails. An empty editor counts as 0 through GetValueOrDefault, and DirectCast needs EditValue
    ''' to be a boxed Integer or Nothing. Example: baby 2 with child 12 passes, baby 12 with child
    ''' 12 fails the second rule, and with the child editor empty (0) only the 99 cap applies.
    ''' </summary>
    Private Function GetErrorMessageBaby() As String
        ' The cap is inclusive, so 99 is allowed and 100 is rejected.
        If DirectCast(txtBabyJaren.EditValue, Integer?).GetValueOrDefault() > 99 Then
            Return My.Resources.UIStrings.LeeftijdMagNietHogerZijnDan99
        End If
        ' A child limit of 0 means none is set, so the order check is skipped. Equal values are
        ' rejected, which keeps the baby limit strictly below the child limit.
        If DirectCast(txtKindJaren.EditValue, Integer?).GetValueOrDefault() > 0 AndAlso DirectCast(txtBabyJaren.EditValue, Integer?).GetValueOrDefault() >= DirectCast(txtKindJaren.EditValue, Integer?).GetValueOrDefault() Then
            Return My.Resources.UIStrings.LeeftijdMagNietHogerZijnDanDieVanEenKind
        End If
        Return String.Empty
    End Function

    Private Sub txtJongerenJaren_InvalidValue(sender As Object, e As InvalidValueExceptionEventArgs) Handles txtJongeren.InvalidValue
        e.ErrorText = GetErrorMessageJongeren()
    End Sub

    Private Sub txtJongerenJaren_Validating(sender As Object, e As CancelEventArgs) Handles txtJongeren.Validating
        e.Cancel = Not String.IsNullOrWhiteSpace(GetErrorMessageJongeren())
    End Sub

    Private Sub txtKindJaren_InvalidValue(sender As Object, e As InvalidValueExceptionEventArgs) Handles txtKindJaren.InvalidValue
        e.ErrorText = GetErrorMessageKind()
    End Sub

    Private Sub txtKindJaren_Validating(sender As Object, e As CancelEventArgs) Handles txtKindJaren.Validating
        e.Cancel = Not String.IsNullOrWhiteSpace(GetErrorMessageKind())
    End Sub

    ''' <summary>
    ''' Same contract as GetErrorMessageBaby, but an empty youth editor is valid at once. The rules
    ''' run in order and the first failure wins. With baby 2, child 12 and youth 10, the child check
    ''' fails first. With the child editor empty, baby 4 and youth 4, the baby check fails because
    ''' equal values are rejected.
    ''' </summary>
    Private Function GetErrorMessageJongeren() As String
        If txtJongeren.EditValue Is Nothing Then Return String.Empty
        If DirectCast(txtJongeren.EditValue, Integer?).GetValueOrDefault() > 99 Then
            Return My.Resources.UIStrings.LeeftijdMagNietHogerZijnDan99
        End If
        If DirectCast(txtKindJaren.EditValue, Integer?).GetValueOrDefault() > 0 AndAlso DirectCast(txtJongeren.EditValue, Integer?).GetValueOrDefault() <= DirectCast(txtKindJaren.EditValue, Integer?).GetValueOrDefault() Then
            ' This message is a literal, not a resource string, so it does not change with the
            ' resource language the other messages use.
            Return "Age is lower than the age of a child"
        End If
        If DirectCast(txtBabyJaren.EditValue, Integer?).GetValueOrDefault() > 0 AndAlso DirectCast(txtJongeren.EditValue, Integer?).GetValueOrDefault() <= DirectCast(txtBabyJaren.EditValue, Integer?).GetValueOrDefault() Then
            Return My.Resources.UIStrings.LeeftijdMagNietLagerZijnDanDieVanEenBaby
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Compares the child limit only with 99 and with the baby limit; the youth limit is not
    ''' consulted. A child value above the youth value therefore passes here and is caught only when
    ''' the youth editor is validated.
    ''' </summary>
    Private Function GetErrorMessageKind() As String
        If txtKindJaren.EditValue Is Nothing Then Return String.Empty
        If DirectCast(txtKindJaren.EditValue, Integer?).GetValueOrDefault() > 99 Then
            Return My.Resources.UIStrings.LeeftijdMagNietHogerZijnDan99
        End If
        If DirectCast(txtBabyJaren.EditValue, Integer?).GetValueOrDefault() > 0 AndAlso DirectCast(txtKindJaren.EditValue, Integer?).GetValueOrDefault() <= DirectCast(txtBabyJaren.EditValue, Integer?).GetValueOrDefault() Then
            Return My.Resources.UIStrings.LeeftijdMagNietLagerZijnDanDieVanEenBaby
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Sends an edited Omschrijving or Code cell to the controller. The row is addressed by its
    ''' index in the bound list, not by its position on screen.
    ''' </summary>
    Private Sub GridViewLanden_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewLanden.CellValueChanged
        Dim modelIndex = e.RowHandle
        ' A negative handle means the edit is in a row that is not yet part of the data source,
        ' such as the new-item row. UpdateCurrentRow commits that row so the focused row gets a
        ' real handle. If the handle is still negative, nothing is sent.
        If (modelIndex < 0) Then
            GridViewLanden.UpdateCurrentRow()
            modelIndex = GridViewLanden.FocusedRowHandle
        End If

        If modelIndex >= 0 Then
            If e.Column.FieldName = "Omschrijving" Then
                ' GetDataSourceRowIndex turns the view handle, which moves with sorting and
                ' filtering, into the list position the controller's methods take.
                varController.WijzigTaalOmschrijving(GridViewLanden.GetDataSourceRowIndex(modelIndex), CStr(e.Value))
            ElseIf e.Column.FieldName = "Code" Then
                varController.WijzigTaalCode(GridViewLanden.GetDataSourceRowIndex(modelIndex), CStr(e.Value))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs each time the grid gets a new data source, so the column setup is applied again to
    ''' whatever columns that source produces. Every column except Omschrijving and Code is hidden.
    ''' </summary>
    Private Sub GridViewLanden_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewLanden.DataSourceChanged
        For Each column As GridColumn In GridViewLanden.Columns
            If (column.FieldName = "Omschrijving") Then
                column.Visible = True
                column.Caption = My.Resources.UIStrings.Omschrijving
            ElseIf (column.FieldName = "Code") Then
                column.Visible = True
                ' The caption joins the two resource strings with no separator and lowercases the
                ' second one.
                column.Caption = My.Resources.UIStrings.Taal & My.Resources.UIStrings.Code.ToLower
            Else
                column.Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' EditValueChanged fires as the user types, so the controller receives each intermediate
    ''' value, not just the final one. The text is sent exactly as entered.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtCubilisGebruiker.EditValueChanged
        ' This varInViewUpdate guard appears in nearly every handler below. Without it, every
        ' change made to the editors while the flag is set would be sent as a user edit.
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigCubilisGebruikersnaam(txtCubilisGebruiker.Text)
    End Sub

    Private Sub TextEdit2_EditValueChanged(sender As Object, e As EventArgs) Handles txtCubilisWachtwoord.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigCubilisWachtwoord(txtCubilisWachtwoord.Text)
    End Sub

    Private Sub chkCubilis_CheckedChanged(sender As Object, e As EventArgs) Handles chkCubilis.CheckedChanged
        If varInViewUpdate Then
            Return
        End If

        ' A check box sends its Checked state directly, so each click toggles the stored Boolean
        ' at once.
        varController.WijzigCubilisBijwerken(chkCubilis.Checked)
    End Sub

    ''' <summary>
    ''' The five free-field name editors each have their own controller method. Editor n must stay
    ''' wired to WijzigVrijveld n Naam, or names end up in the wrong slot.
    ''' </summary>
    Private Sub txtVrijveld1Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld1Naam.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigVrijveld1Naam(txtVrijveld1Naam.Text)
    End Sub

    Private Sub txtVrijveld2Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld2Naam.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigVrijveld2Naam(txtVrijveld2Naam.Text)
    End Sub

    Private Sub txtVrijveld3Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld3Naam.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigVrijveld3Naam(txtVrijveld3Naam.Text)
    End Sub
    Private Sub txtVrijveld4Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld4Naam.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigVrijveld4Naam(txtVrijveld4Naam.Text)
    End Sub
    Private Sub txtVrijveld5Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld5Naam.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigVrijveld5Naam(txtVrijveld5Naam.Text)
    End Sub

    ''' <summary>
    ''' The housekeeping name editors follow the same one-to-one numbering as the free fields.
    ''' </summary>
    Private Sub txtHousekeeping1Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping1.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigHousekeeping1Naam(txtHousekeeping1.Text)
    End Sub

    Private Sub txtHousekeeping2Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping2.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigHousekeeping2Naam(txtHousekeeping2.Text)
    End Sub

    Private Sub txtHousekeeping3Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping3.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigHousekeeping3Naam(txtHousekeeping3.Text)
    End Sub

    Private Sub txtHousekeeping4Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping4.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigHousekeeping4Naam(txtHousekeeping4.Text)
    End Sub

    Private Sub txtHousekeeping5Naam_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping5.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigHousekeeping5Naam(txtHousekeeping5.Text)
    End Sub

    Private Sub txtMijnSnelStartGebruikersnaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtMijnSnelStartGebruikersnaam.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigMijnSnelStartGebruikersnaam(txtMijnSnelStartGebruikersnaam.Text)
    End Sub

    Private Sub txtMijnSnelStartWachtwoord_EditValueChanged(sender As Object, e As EventArgs) Handles txtMijnSnelStartWachtwoord.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        ' The controller receives the output of Cryptography.Encrypt, not the typed text, so any
        ' code that reads this setting back must reverse it with the matching routine.
        varController.WijzigMijnSnelStartWachtwoord(Cryptography.Encrypt(txtMijnSnelStartWachtwoord.Text, Nothing))
    End Sub

    Private Sub txtNuvoposApiKey_EditValueChanged(sender As Object, e As EventArgs) Handles txtNuvoposApiKey.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigNuvoposApiKey(txtNuvoposApiKey.Text)
    End Sub

    Private Sub txtNuvoposApiUrl_EditValueChanged(sender As Object, e As EventArgs) Handles txtNuvoposApiUrl.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigNuvoposApiUrl(txtNuvoposApiUrl.Text)
    End Sub

    ''' <summary>
    ''' Binds the four cost lookups to the same setup: the cost list as data source, one visible
    ''' Code column, autocomplete on that column, Code shown and ID stored.
    ''' </summary>
    Private Sub FillKosten()
        ' Each lookup gets its own FetchAll result rather than sharing one list instance.
        cmbKostenNuvoposGeen.Properties.DataSource = KostenLijstController.InstanceGet.FetchAll()
        cmbKostenNuvoposGeen.Properties.Columns.Clear()
        ' The columns are cleared first, so calling this again does not stack duplicate Code
        ' columns in the dropdown.
        cmbKostenNuvoposGeen.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Code"))
        cmbKostenNuvoposGeen.Properties.AutoSearchColumnIndex = 0
        cmbKostenNuvoposGeen.Properties.SearchMode = SearchMode.AutoComplete
        cmbKostenNuvoposGeen.Properties.AutoHeight = True
        cmbKostenNuvoposGeen.Properties.DisplayMember = "Code"
        ' ID becomes the EditValue, which is the value the EditValueChanged handlers below convert
        ' with CInt.
        cmbKostenNuvoposGeen.Properties.ValueMember = "ID"
        cmbKostenNuvoposLaag.Properties.DataSource = KostenLijstController.InstanceGet.FetchAll()
        cmbKostenNuvoposLaag.Properties.Columns.Clear()
        cmbKostenNuvoposLaag.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Code"))
        cmbKostenNuvoposLaag.Properties.AutoSearchColumnIndex = 0
        cmbKostenNuvoposLaag.Properties.SearchMode = SearchMode.AutoComplete
        cmbKostenNuvoposLaag.Properties.AutoHeight = True
        cmbKostenNuvoposLaag.Properties.DisplayMember = "Code"
        cmbKostenNuvoposLaag.Properties.ValueMember = "ID"
        cmbKostenNuvoposHoog.Properties.DataSource = KostenLijstController.InstanceGet.FetchAll()
        cmbKostenNuvoposHoog.Properties.Columns.Clear()
        cmbKostenNuvoposHoog.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Code"))
        cmbKostenNuvoposHoog.Properties.AutoSearchColumnIndex = 0
        cmbKostenNuvoposHoog.Properties.SearchMode = SearchMode.AutoComplete
        cmbKostenNuvoposHoog.Properties.AutoHeight = True
        cmbKostenNuvoposHoog.Properties.DisplayMember = "Code"
        cmbKostenNuvoposHoog.Properties.ValueMember = "ID"
        cmbKostenNuvoposOverig.Properties.DataSource = KostenLijstController.InstanceGet.FetchAll()
        cmbKostenNuvoposOverig.Properties.Columns.Clear()
        cmbKostenNuvoposOverig.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Code"))
        cmbKostenNuvoposOverig.Properties.AutoSearchColumnIndex = 0
        cmbKostenNuvoposOverig.Properties.SearchMode = SearchMode.AutoComplete
        cmbKostenNuvoposOverig.Properties.AutoHeight = True
        cmbKostenNuvoposOverig.Properties.DisplayMember = "Code"
        cmbKostenNuvoposOverig.Properties.ValueMember = "ID"
    End Sub

    Private Sub cmbKostenNuvoposGeen_EditValueChanged(sender As Object, e As EventArgs) Handles cmbKostenNuvoposGeen.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' A cleared lookup has a Nothing EditValue, which is passed on as Nothing. Sending CInt of
        ' it instead would store 0.
        If cmbKostenNuvoposGeen.EditValue Is Nothing Then
            varController.WijzigKostenNuvoposGeen(Nothing)
        Else
            varController.WijzigKostenNuvoposGeen(CInt(cmbKostenNuvoposGeen.EditValue))
        End If
    End Sub

    ''' <summary>
    ''' Same handling as the Geen lookup, writing the Laag slot.
    ''' </summary>
    Private Sub cmbKostenNuvoposLaag_EditValueChanged(sender As Object, e As EventArgs) Handles cmbKostenNuvoposLaag.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        If cmbKostenNuvoposLaag.EditValue Is Nothing Then
            varController.WijzigKostenNuvoposLaag(Nothing)
        Else
            varController.WijzigKostenNuvoposLaag(CInt(cmbKostenNuvoposLaag.EditValue))
        End If
    End Sub

    Private Sub cmbKostenNuvoposHoog_EditValueChanged(sender As Object, e As EventArgs) Handles cmbKostenNuvoposHoog.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        If cmbKostenNuvoposHoog.EditValue Is Nothing Then
            varController.WijzigKostenNuvoposHoog(Nothing)
        Else
            varController.WijzigKostenNuvoposHoog(CInt(cmbKostenNuvoposHoog.EditValue))
        End If
    End Sub

    Private Sub cmbKostenNuvoposOverig_EditValueChanged(sender As Object, e As EventArgs) Handles cmbKostenNuvoposOverig.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        If cmbKostenNuvoposOverig.EditValue Is Nothing Then
            varController.WijzigKostenNuvoposOverig(Nothing)
        Else
            varController.WijzigKostenNuvoposOverig(CInt(cmbKostenNuvoposOverig.EditValue))
        End If
    End Sub

    ''' <summary>
    ''' The free text line is sent on every change, like the other text editors.
    ''' </summary>
    Private Sub txtTextRegel_EditValueChanged(sender As Object, e As EventArgs) Handles txtTextRegel.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigNuvoposDescription(txtTextRegel.Text)
    End Sub

    Private Sub chkBedragenVerzamelen_CheckedChanged(sender As Object, e As EventArgs) Handles chkBedragenVerzamelen.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigNuvoposVerzamelen(chkBedragenVerzamelen.Checked)
    End Sub

    ''' <summary>
    ''' The Try swallows any exception, so text that CDec cannot convert leaves the stored
    ''' percentage as it was. A Nothing EditValue converts to 0 and is stored as 0.
    ''' </summary>
    Private Sub TextEdit2_EditValueChanged_1(sender As Object, e As EventArgs) Handles txtPercentageVooruitbetalingen.EditValueChanged
        Try
            ' The Return inside Try still leaves the method normally while varInViewUpdate is set.
            If varInViewUpdate Then
                Return
            End If
            varController.WijzigPercentageVooruitbetalingen(CDec(txtPercentageVooruitbetalingen.EditValue))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions are swallowed the same way. CInt rounds a fractional value to the nearest even
    ''' whole number, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged_1(sender As Object, e As EventArgs) Handles txtGrootboekVooruitbetalingen.EditValueChanged
        Try
            If varInViewUpdate Then
                Return
            End If
            varController.WijzigGrootboekrekeningVooruitbetalingen(CInt(txtGrootboekVooruitbetalingen.EditValue))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSmartHotelAgentSine_EditValueChanged(sender As Object, e As EventArgs) Handles txtSmartHotelAgentSine.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigSmartHotelAgentSine(txtSmartHotelAgentSine.Text)
    End Sub

    Private Sub txtSmartHotelWachtwoord_EditValueChanged(sender As Object, e As EventArgs) Handles txtSmartHotelWachtwoord.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' As with the other password editors that call Cryptography.Encrypt, the controller stores
        ' the encrypted result, not the raw text.
        varController.WijzigSmartHotelPassword(Cryptography.Encrypt(txtSmartHotelWachtwoord.Text, Nothing))
    End Sub

    Private Sub txtSmartHotelHotelcode_EditValueChanged(sender As Object, e As EventArgs) Handles txtSmartHotelHotelcode.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigSmartHotelHotelCode(txtSmartHotelHotelcode.Text)
    End Sub

    Private Sub TextEdit1_EditValueChanged_2(sender As Object, e As EventArgs) Handles txtSmartHotelUrl.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigSmartHotelUrl(txtSmartHotelUrl.Text)
    End Sub

    Private Sub txtKeyplayUsername_EditValueChanged(sender As Object, e As EventArgs) Handles txtKeyplayUsername.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigKeyplayUsername(txtKeyplayUsername.Text)
    End Sub

    Private Sub txtKeyplanPassword_EditValueChanged(sender As Object, e As EventArgs) Handles txtKeyplanPassword.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' Keyplan and Keyplay both appear in these method names. Each handler is bound to the
        ' exact controller method it calls, so renaming one side means updating the other.
        varController.WijzigKeyplanPassword(Cryptography.Encrypt(txtKeyplanPassword.Text, Nothing))
    End Sub

    Private Sub txtKeyplanCompanyID_EditValueChanged(sender As Object, e As EventArgs) Handles txtKeyplanCompanyID.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigKeyplayCompanyID(txtKeyplanCompanyID.Text)
    End Sub

    Private Sub chkKeyplanSynchroniseren_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeyplanSynchroniseren.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigKeyplaySynchroniseren(chkKeyplanSynchroniseren.Checked)
    End Sub

    Private Sub CheckEdit2_CheckedChanged(sender As Object, e As EventArgs) Handles chkBerekendeProvisieIsExBtw.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigBerekendeProvisieIsExclusiefBtw(chkBerekendeProvisieIsExBtw.Checked)
    End Sub

    ''' <summary>
    ''' One handler serves all four token editors and accepts every token as typed, so no entry is
    ''' refused at the token level.
    ''' </summary>
    Private Sub txtOmzetgroepGeen_ValidateToken(sender As Object, e As TokenEditValidateTokenEventArgs) Handles txtOmzetgroepGeen.ValidateToken, txtOmzetgroepLaag.ValidateToken, txtOmzetgroepHoog.ValidateToken, txtOmzetgroepOverig.ValidateToken
        e.IsValid = True
    End Sub

    Private Sub txtOmzetgroepGeen_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmzetgroepGeen.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' CStr turns the token editor's EditValue into a single string before it is stored.
        varController.WijzigOmzetGroepGeen(CStr(txtOmzetgroepGeen.EditValue))
    End Sub

    Private Sub txtOmzetgroepLaag_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmzetgroepLaag.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigOmzetGroepLaag(CStr(txtOmzetgroepLaag.EditValue))
    End Sub

    Private Sub txtOmzetgroepHoog_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmzetgroepHoog.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigOmzetGroepHoog(CStr(txtOmzetgroepHoog.EditValue))
    End Sub

    Private Sub txtOmzetgroepOverig_EditValueChanged(sender As Object, e As EventArgs) Handles txtOmzetgroepOverig.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigOmzetGroepOverig(CStr(txtOmzetgroepOverig.EditValue))
    End Sub

    ''' <summary>
    ''' Both cash-register check boxes write independent Boolean settings, and neither handler
    ''' changes the other control.
    ''' </summary>
    Private Sub CheckEdit3_CheckedChanged(sender As Object, e As EventArgs) Handles CashRegisterTicketsToNewInvoiceCheckBox.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigCashRegisterTicketsToNewInvoice(CashRegisterTicketsToNewInvoiceCheckBox.Checked)
    End Sub

    Private Sub CheckEdit4_CheckedChanged(sender As Object, e As EventArgs) Handles CashRegisterSplitTicketsPerTravelerCheckBox.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigCashRegisterSplitTicketsPerTraveler(CashRegisterSplitTicketsPerTravelerCheckBox.Checked)
    End Sub

    Private Sub NuvoposImportOnCheckoutCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles NuvoposImportOnCheckoutCheckBox.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigNuvoposImportOnCheckout(NuvoposImportOnCheckoutCheckBox.Checked)
    End Sub

    Private Sub NuvoposExportOnCheckinCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles NuvoposExportOnCheckinCheckbox.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigNuvoposExportOnCheckin(NuvoposExportOnCheckinCheckbox.Checked)
    End Sub

    Private Sub chkKeyplanV2_CheckedChanged(sender As Object, e As EventArgs) Handles chkKeyplanV2.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigKeyplanV2(chkKeyplanV2.Checked)
    End Sub

    Private Sub chkRateplanRequired_CheckedChanged(sender As Object, e As EventArgs)  Handles chkRateplanRequired.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigRateplanRequired(chkRateplanRequired.Checked)
    End Sub

    Private Sub txtWebhotelierUsername_EditValueChanged(sender As Object, e As EventArgs)  Handles txtWebhotelierUsername.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigWebhotelierUsername(txtWebhotelierUsername.Text)
    End Sub

    Private Sub txtWebhotelierPassword_EditValueChanged(sender As Object, e As EventArgs)   Handles txtWebhotelierPassword.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' The username and property code are sent as typed, and only the password goes through
        ' Cryptography.Encrypt.
        varController.WijzigWebhotelierPassword(Cryptography.Encrypt(txtWebhotelierPassword.Text, Nothing))
    End Sub

    Private Sub txtWebhotelierPropertyCode_EditValueChanged(sender As Object, e As EventArgs)   Handles txtWebhotelierPropertyCode.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigWebhotelierPropertyCode(txtWebhotelierPropertyCode.Text)
    End Sub

    Private Sub chkWebhotelierVoorraadNaarPms_CheckedChanged_1(sender As Object, e As EventArgs)   Handles chkWebhotelierVoorraadNaarPms.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigWebhotelierVoorraadNaarPms(chkWebhotelierVoorraadNaarPms.Checked)
    End Sub

    Private Sub CheckEdit3_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkCubilisVerwerkModifications.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigCubilisVerwerkModifications(chkCubilisVerwerkModifications.Checked)
    End Sub

    Private Sub CheckEdit4_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkCubilisVerwerkCancellations.CheckedChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigCubilisVerwerkCancellations(chkCubilisVerwerkCancellations.Checked)
    End Sub
    Private Sub txtTemplateText_EditValueChanged(sender As Object, e As EventArgs) Handles txtTemplateText.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigTemplateText(txtTemplateText.Text)
    End Sub

    ''' <summary>
    ''' The combo's display Text is stored, not its EditValue or its index.
    ''' </summary>
    Private Sub cmbGroup_EditValueChanged(sender As Object, e As EventArgs) Handles cmbCashRegisterBetalingen.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigCashRegisterBetalingen(cmbCashRegisterBetalingen.Text)
    End Sub

   
    ''' <summary>
    ''' Each of these identifier editors sends its Text, so leading zeros and spaces are kept as
    ''' typed.
    ''' </summary>
    Private Sub txtMCNummer_EditValueChanged(sender As Object, e As EventArgs)   Handles txtMCNummer.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigVeltetroMCNummer(txtMCNummer.Text)
    End Sub

    Private Sub txtBenutzername_EditValueChanged(sender As Object, e As EventArgs)   Handles txtBenutzername.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigVeltetroBenutzername(txtBenutzername.Text)
    End Sub

    Private Sub txtKennwort_EditValueChanged(sender As Object, e As EventArgs)   Handles txtKennwort.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' This password-like value is passed as typed, with no Cryptography.Encrypt call.
        varController.WijzigFertatelKennwort(txtKennwort.Text)
    End Sub

    Private Sub txtGemeindeNummer_EditValueChanged(sender As Object, e As EventArgs)   Handles txtGemeindeNummer.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' CInt(Nothing) yields 0, so clearing the editor stores 0 as the number.
        varController.WijzigVeltetroGemeindeNummer(CInt(txtGemeindeNummer.EditValue))
    End Sub

    Private Sub txtBetriebskennzeichen_EditValueChanged(sender As Object, e As EventArgs)   Handles txtBetriebskennzeichen.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigBetriebskennzeichen(txtBetriebskennzeichen.Text)
    End Sub

    Private Sub TextEdit6_EditValueChanged(sender As Object, e As EventArgs)   Handles txtEmailLogin.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        ' The email login editor feeds WijzigKoppelingServer, the client ID feeds
        ' WijzigKoppelingGebruiker and the client secret feeds WijzigKoppelingWachtwoord. The link
        ' between editor and setting comes from the Handles clauses, not from the names.
        varController.WijzigKoppelingServer(txtEmailLogin.Text)
    End Sub

    Private Sub TextEdit2_EditValueChanged_2(sender As Object, e As EventArgs)   Handles txtClientID.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigKoppelingGebruiker(txtClientID.Text)
    End Sub

    Private Sub TextEdit1_EditValueChanged_3(sender As Object, e As EventArgs)   Handles txtClientSecret.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigKoppelingWachtwoord(txtClientSecret.Text)
    End Sub

    Private Sub TextEdit4_EditValueChanged(sender As Object, e As EventArgs)   Handles txtDivision.EditValueChanged
        If varInViewUpdate Then
            Return
        End If
        varController.WijzigKoppelingAdministratie(txtDivision.Text)
    End Sub

    ''' <summary>
    ''' Turns the selected rounding choice into a decimal step for WijzigAfronden.
    ''' </summary>
    Private Sub ComboBoxEdit4_SelectedIndexChanged(sender As Object, e As EventArgs)   Handles ComboBoxEdit4.SelectedIndexChanged
        If varInViewUpdate Then
            Return
        End If

        Dim varAfronding As Decimal
        ' The step is chosen by SelectedIndex, not by item text, so the combo items must stay in
        ' this order. Index 1 stores 0.5 and index 3 stores 5. With no selection the index is -1,
        ' which falls to Case Else and stores 0.
        Select Case ComboBoxEdit4.SelectedIndex
            Case 0 : varAfronding = 0
            Case 1 : varAfronding = 0.5D
            Case 2 : varAfronding = 1
            Case 3 : varAfronding = 5
            Case Else : varAfronding = 0
        End Select

        varController.WijzigAfronden(varAfronding)
    End Sub

    Private Sub txtRelatiecode_EditValueChanged(sender As Object, e As EventArgs)     Handles txtCatRelationApiKey.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        ' The key text is sent unchanged, with no encryption, unlike the password handlers.
        varController.WijzigCatRelationApiKey(txtCatRelationApiKey.Text)
    End Sub

    Private Sub txtUrl_EditValueChanged(sender As Object, e As EventArgs) Handles txtCatUrl.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigCatUrl(txtCatUrl.Text)
    End Sub

#Region "Facility2"
    ''' <summary>
    ''' The Facility2 pair follows the usual split: the username is sent as typed, and the password
    ''' below goes through Cryptography.Encrypt.
    ''' </summary>
    Private Sub TextEdit2_EditValueChanged_3(sender As Object, e As EventArgs) Handles txtFacility2Username.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigFacility2Username(txtFacility2Username.Text)
    End Sub

    Private Sub TextEdit1_EditValueChanged_4(sender As Object, e As EventArgs) Handles txtFacility2Password.EditValueChanged
        If varInViewUpdate Then
            Return
        End If

        varController.WijzigFacility2Password(Cryptography.Encrypt(txtFacility2Password.Text, Nothing))
    End Sub
#End Region
End Class
