' Lets the user edit e-mail, SMTP and Mailchimp settings through a shared controller, using an
' observer pattern. The constructor resets the controller, fetches its instance, registers the
' form as an observer and fills the controls once through UpdateView. Each user edit is forwarded
' to one of the controller's Wijzig methods. Writes made by UpdateView itself are kept out of the
' controller by the varInViewUpdate flag. Ok commits with Update, and closing asks for
' confirmation while NeedsSave is true. Option Compare Text makes string "=" comparisons here
' ignore case, including the Mailchimp audience Id lookup.
Option Compare Text

Imports DevExpress.XtraEditors
Imports Garrofen.Data
Imports DevExpress.XtraEditors.DXErrorProvider
Imports MailChimp.Net
Imports MailChimp.Net.Models
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Unity

Public Class frmEmailInstellingen
    Implements IObserver(Of InstellingenOnline, ViewUpdateArgs)


    ''' <summary>
    ''' Controller that holds the settings being edited; every change handler and the Ok, close and
    ''' test actions go through it.
    ''' </summary>
    Private varController As OnlineInstellingenBeheerController
    Property DisableNotify As Boolean Implements IObserver(Of InstellingenOnline, ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' True while UpdateView copies model values into the controls, so the EditValueChanged and
    ''' CheckedChanged handlers do not send those writes back to the controller as user edits.
    ''' </summary>
    Private varInViewUpdate As Boolean

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        OnlineInstellingenBeheerController.Reset()
        ' Reset runs before InstanceGet, so the form works with the instance that exists after the
        ' reset.
        varController = OnlineInstellingenBeheerController.InstanceGet()
        
        ' Registering lets the controller call UpdateView again later when the observed settings
        ' change.
        varController.AddObserver(Me)

        tabEmail.Text = My.Resources.UIStrings.EMailInstellingen
        btnEmailTest.Text = My.Resources.UIStrings.TestMailSettings
        GroupControl3.Text = My.Resources.UIStrings.ServerInformatie
        LabelControl7.Text = My.Resources.UIStrings.Wachtwoord
        LabelControl5.Text = My.Resources.UIStrings.Gebruikersnaam
        LabelControl6.Text = My.Resources.UIStrings.SMTPServer
        GroupControl2.Text = My.Resources.UIStrings.GebruikersInformatie
        chkBcc.Properties.Caption = My.Resources.UIStrings.BCCNaarEigenEMailAdres
        LabelControl4.Text = My.Resources.UIStrings.EMailAdres
        LabelControl3.Text = My.Resources.UIStrings.UwNaam
    
        btnOk.Text = My.Resources.UIStrings.Ok
        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren

        Me.Text = My.Resources.UIStrings.OnlineReserveringenInstellingen

        ' Initial fill from the controller's current object; no update arguments are needed here.
        UpdateView(varController.GetObservableObject(), Nothing)

    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click

        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Update runs before Close, so the FormClosing handler checks NeedsSave on the state after
        ' the update.
        varController.Update()

        Me.Close()

    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If varController.NeedsSave() Then
            ' The default button is No, and answering No cancels the close; only Yes lets the form
            ' close with unsaved changes.
            If XtraMessageBox.Show(Me, My.Resources.UIStrings.WijzigingenNogNietOpgeslagen, My.Resources.UIStrings.SchermVerlaten, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtEmailAdres_EditValueChanged(sender As Object, e As EventArgs) Handles txtMailAdres.EditValueChanged
        ' The validation icon is refreshed even during UpdateView; only forwarding to the
        ' controller is guarded. Empty text clears the icon, a valid address gets User1 (a check
        ' mark, see GetErrorIcon) and an invalid one gets Critical.
        If String.IsNullOrEmpty(txtMailAdres.Text) Then
            DxErrorProvider1.SetError(txtMailAdres, "", ErrorType.None)
        Else
            If txtMailAdres.Text.IsEmail Then
                DxErrorProvider1.SetError(txtMailAdres, My.Resources.UIStrings.GeldigEmailAdres, ErrorType.User1)
            Else
                DxErrorProvider1.SetError(txtMailAdres, My.Resources.UIStrings.OngeldigEMailAdres, ErrorType.Critical)
            End If
        End If

        If Not varInViewUpdate Then
            varController.WijzigEmailAdres(CStr(txtMailAdres.EditValue))
        End If
    End Sub

    Private Sub DxErrorProvider1_GetErrorIcon(e As GetErrorIconEventArgs) Handles DxErrorProvider1.GetErrorIcon
        ' Only the User1 type is given the custom check icon; the other error types keep the
        ' provider's default icons.
        If e.ErrorType = ErrorType.User1 Then
            e.ErrorIcon = My.Resources.check2
        End If
    End Sub

    Private Sub txtMailNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtMailNaam.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigEmailNaam(CStr(txtMailNaam.EditValue))
        End If
    End Sub

    Private Sub txtSmtpServer_EditValueChanged(sender As Object, e As EventArgs) Handles txtSmtpServer.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigSmtpServer(CStr(txtSmtpServer.EditValue))
        End If
    End Sub

    Private Sub txtSmptGebruiker_EditValueChanged(sender As Object, e As EventArgs) Handles txtSmptGebruiker.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigSmtpGebruiker(CStr(txtSmptGebruiker.EditValue))
        End If
    End Sub

    Private Sub txtSmtpWachtwoord_EditValueChanged(sender As Object, e As EventArgs) Handles txtSmtpWachtwoord.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigSmtpWachtwoord(CStr(txtSmtpWachtwoord.EditValue))
        End If
    End Sub

    Private Sub btnEmailTest_Click(sender As Object, e As EventArgs) Handles btnEmailTest.Click
        If Not varInViewUpdate Then

            ' An empty or whitespace result from the test counts as success; any other text is
            ' shown to the user as the failure message.
            Dim varMelding As String = varController.TestSmtpSettings()
            Dim varTekst As String
            If String.IsNullOrWhiteSpace(varMelding) Then
                ' The success text is formatted with the address currently in the field, not the
                ' stored one.
                varTekst = String.Format(My.Resources.UIStrings.DeSMTPInstellingenZijnGoedIngevuldErIsEenT, txtMailAdres.EditValue)
            Else
                varTekst = My.Resources.UIStrings.HetIsNietGeluktOmEenBerichtTeVerzendenMetD & Environment.NewLine & Environment.NewLine &
                           "Melding: " & varMelding
            End If

            XtraMessageBox.Show(Me, varTekst, My.Resources.UIStrings.SMTPInstellingenGetest, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub chkUseGarrofenSmtp_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseGarrofenSmtp.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigUseGarrofenSmtp(chkUseGarrofenSmtp.Checked)
        End If
    End Sub

    Private Sub chkInNameOf_CheckedChanged(sender As Object, e As EventArgs) Handles chkInNameOf.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigInNameOf(chkInNameOf.Checked)
        End If

    End Sub

    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles chkBcc.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigBcc(chkBcc.Checked)
        End If
    End Sub

    Private Sub txtMailchimpApiKeyMarketing_EditValueChanged(sender As Object, e As EventArgs) Handles txtMailchimpApiKeyMarketing.EditValueChanged
        If Not varInViewUpdate Then
            ' This reads Text rather than EditValue, unlike the SMTP fields, so the controller
            ' always receives a string.
            varController.WijzigMailchimpApiKeyMarketing(txtMailchimpApiKeyMarketing.Text)
        End If

    End Sub

    Private Sub txtMailchimpTransactionalAPIKey_EditValueChanged(sender As Object, e As EventArgs) Handles txtMailchimpTransactionalAPIKey.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMailchimpTransactionalAPIKey(txtMailchimpTransactionalAPIKey.Text)
        End If
    End Sub

    ''' <summary>
    ''' The audience lookup's ValueMember is Id, so EditValue here is the Mailchimp list Id that
    ''' gets stored.
    ''' </summary>
    Private Sub TextEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtMailchimpAudience.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMailchimpAudience(CStr(txtMailchimpAudience.EditValue))
        End If
    End Sub

    Private Sub txtMailchimpAudience_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles txtMailchimpAudience.CustomDisplayText
        ' The editor value can be a List object or, once loaded from settings, just its Id string;
        ' both are shown by list name.
        If TypeOf (e.Value) Is List Then
            e.DisplayText = CType((e.Value), List).Name
        End If

        If TypeOf (e.Value) Is String Then
            ' Before the lists are loaded there is no DataSource, so the display text is left at
            ' the editor's default. If the Id is not in the loaded lists, the display text becomes
            ' Nothing.
            If txtMailchimpAudience.Properties.DataSource IsNot Nothing Then
                'Kan zijn dat data van mailchimp nog niet binnen is
                Dim varList As List = (From l As List In CType(txtMailchimpAudience.Properties.DataSource, IEnumerable) Where l.Id = CStr(e.Value)).FirstOrDefault()
                e.DisplayText = varList?.Name
            End If
        End If
    End Sub

    ''' <summary>
    ''' Because this is an Async Sub, the constructor's call returns at the first Await. The Finally
    ''' block runs only after FillAudience finishes, so varInViewUpdate stays True for that whole
    ''' time and edits made meanwhile are not forwarded.
    ''' </summary>
    Public Async Sub UpdateView(observable As InstellingenOnline, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of InstellingenOnline, ViewUpdateArgs).UpdateView
        Try
            varInViewUpdate = True

            'Email
            txtMailNaam.EditValue = observable.EmailNaam
            txtMailAdres.EditValue = observable.EmailAdres

            txtSmtpServer.EditValue = observable.SmtpServer
            txtSmptGebruiker.EditValue = observable.SmtpGebruiker
            txtSmtpWachtwoord.EditValue = observable.SmtpWachtwoord

            chkUseGarrofenSmtp.Checked = observable.UseGarrofenSmtp
            chkInNameOf.Checked = observable.InNameOf
            chkBcc.Checked = observable.Bcc
            ' The SMTP server, user and password can only be edited when the UseGarrofenSmtp
            ' option is off.
            txtSmtpServer.Enabled = Not observable.UseGarrofenSmtp
            txtSmptGebruiker.Enabled = Not observable.UseGarrofenSmtp
            txtSmtpWachtwoord.Enabled = Not observable.UseGarrofenSmtp

            'Mailchimp
            If LicentiecodeController.IsModuleActive(GarrofenModule.SynchroniseerMailchimpLijsten) Then
                tabMailchimp.PageVisible = True

                txtMailchimpApiKeyMarketing.Text = observable.MailChimpAPIKey
                If Not String.IsNullOrWhiteSpace(observable.MailChimpAPIKey) Then
                    ' The lists are loaded before the audience value is set, so the stored Id can
                    ' be shown by its name.
                    Await FillAudience()
                End If

                txtMailchimpTransactionalAPIKey.Text = observable.MailChimpTransactionalKey

                txtMailchimpAudience.EditValue = observable.MailChimpAudience

            Else
                tabMailchimp.PageVisible = False
                '' Niet aktief, dus niets renderen
            End If

            ' Without the edit permission every control becomes read-only; Annuleren is turned
            ' back on so the user can still close the form.
            If GebruikerBeheerController.ActieToegestaanV2("_Settings_Edit") = False Then
                ControlHelper.MakeAllReadyOnly(Me)
                btnAnnuleren.Enabled = True
            End If

        Finally
            varInViewUpdate = False
        End Try
    End Sub

    Private Async Function FillAudience() As Task

        Try
            ' The lists are fetched at most once: this is skipped when a DataSource already exists
            ' or no marketing key is filled in. Changing the key afterwards does not reload them.
            If txtMailchimpAudience.Properties.DataSource Is Nothing AndAlso Not String.IsNullOrWhiteSpace(txtMailchimpApiKeyMarketing.Text) Then


                Dim varMailChimpManager As New MailChimpManager(txtMailchimpApiKeyMarketing.Text)
                ' MailChimp.Net retrieves the account's lists (audiences) with the key typed in
                ' the marketing field.
                Dim varDataSource = Await varMailChimpManager.Lists.GetAllAsync()

                txtMailchimpAudience.Properties.DataSource = varDataSource
                txtMailchimpAudience.Properties.Columns.Clear()
                ' Only the Name column is shown in the popup, while Id is used as the value and
                ' key. The selected Id is what reaches WijzigMailchimpAudience.
                txtMailchimpAudience.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() With {.FieldName = "Name", .Caption = "Name"})
                txtMailchimpAudience.Properties.DisplayMember = "Name"
                txtMailchimpAudience.Properties.ValueMember = "Id"
                txtMailchimpAudience.Properties.KeyMember = "Id"
            End If
        Catch ex As Exception
            ' Errors are shown and swallowed rather than rethrown, so UpdateView and BeforePopup
            ' continue after a failed fetch.
            XtraMessageBox.Show(Me, ex.Message)
        End Try

    End Function

    Private Async Sub txtMailchimpAudience_BeforePopup(sender As Object, e As EventArgs) Handles txtMailchimpAudience.BeforePopup
        ' Opening the popup loads the lists if they were not loaded yet, for example when the key
        ' was typed after the form opened.
        Await FillAudience()
    End Sub

    Private Async Sub btnSyncUitvoeren_Click(sender As Object, e As EventArgs) Handles btnSyncUitvoeren.Click

        Try
            ' The controller is resolved from the Unity root container and disposed by Using once
            ' the batch finishes.
            Using varMailchimpController = Garrofen.Shared.Container.RootContainer.Resolve(Of IMailchimpController)()

                Await varMailchimpController.MailchimpNightlyBatch()

            End Using

            ' The success message appears only after the batch has completed; any exception skips
            ' it and is shown as an error instead.
            XtraMessageBox.Show(Me, "Synchronisatie voltooid", "Synchronisatie voltooid", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
