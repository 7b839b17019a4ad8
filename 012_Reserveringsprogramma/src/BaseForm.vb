' Provides a shared ribbon toolbar for editing forms. Each button click is routed to an
' overridable hook (new, save, cancel, delete, copy, first, previous, next, last) that a derived
' form supplies. Before the new, save, copy and delete hooks run, the click handler passes one of
' the rights-key properties to GebruikerBeheerController.ActieToegestaanV2 and shows an error box
' instead when that returns False. When the form is shown, it loads the button captions from
' UIStrings, sets the button states or makes the whole form read-only according to the same keys,
' and closes the form if the visibility key is refused. Every hook call is wrapped so that an
' exception appears as a message box rather than escaping the event.
Imports DevExpress.XtraBars
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors

Public Class BaseForm

    ''' <summary>
    ''' A second key that lets saving go ahead even when CreateUpdateRightsKey is refused. The save
    ''' handlers treat a null, empty or whitespace value as no partial right.
    ''' </summary>
    Public Overridable ReadOnly Property PartialUpdateRightsKey As String

    ''' <summary>
    ''' Checked only once, at the end of BaseForm_Shown. If it is refused, a message is shown and
    ''' the form is closed.
    ''' </summary>
    Public Overridable ReadOnly Property VisibleRightsKey As String

    ''' <summary>
    ''' Gates the new, copy, save and save-and-close buttons. When it is refused, BaseForm_Shown
    ''' also makes the whole form read-only.
    ''' </summary>
    Public Overridable ReadOnly Property CreateUpdateRightsKey As String

    ''' <summary>
    ''' Gates both the delete click and the enabled state of the delete button on Shown.
    ''' </summary>
    Public Overridable ReadOnly Property DeleteRightsKey As String

    ''' <summary>
    ''' These base hooks throw, so a derived form overrides the ones its buttons use. A click on a
    ''' button whose hook is not overridden ends in the handler's Catch, which shows the exception
    ''' message.
    ''' </summary>
    Protected Overridable Sub OnItemNieuw()
        Throw New NotImplementedException
    End Sub

    ''' <summary>
    ''' Returns whether saving succeeded. Only btnOpslaanSluiten_ItemClick reads the result (it
    ''' closes the form on True); btnOpslaan_ItemClick ignores it.
    ''' </summary>
    Protected Overridable Function OnItemOpslaan() As Boolean
        Throw New NotImplementedException
    End Function

    Protected Overridable Sub OnItemAnnuleren()
        Throw New NotImplementedException
    End Sub

    Protected Overridable Sub OnItemVerwijderen()
        Throw New NotImplementedException
    End Sub

    Protected Overridable Sub OnItemCopy()
        Throw New NotImplementedException
    End Sub

    Protected Overridable Sub OnItemFirst()
        Throw New NotImplementedException
    End Sub

    Protected Overridable Sub OnItemPrev()
        Throw New NotImplementedException
    End Sub

    Protected Overridable Sub OnItemNext()
        Throw New NotImplementedException
    End Sub

    Protected Overridable Sub OnItemLast()
        Throw New NotImplementedException
    End Sub

    ''' <summary>
    ''' The rights check comes before the hook, so a refused user never reaches OnItemNieuw. The
    ''' message names the key path that failed.
    ''' </summary>
    Private Sub btnNieuw_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuw.ItemClick
        Try
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.CreateUpdateRightsKey) Then
                XtraMessageBox.Show(Me, $"Deze actie is niet toegestaan volgens de ingestelde rechten (Pad: {Me.CreateUpdateRightsKey})", "Niet toegestaand", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Me.OnItemNieuw()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saving is allowed when the full key passes, or when a non-blank partial key passes. Example:
    ''' CreateUpdateRightsKey is refused and PartialUpdateRightsKey is "X" and allowed, so
    ''' OnItemOpslaan runs. If PartialUpdateRightsKey is blank, the message is shown and the handler
    ''' exits. The message always quotes CreateUpdateRightsKey, even when the partial key was the
    ''' one refused.
    ''' </summary>
    Private Sub btnOpslaan_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaan.ItemClick
        Try
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.CreateUpdateRightsKey) Then
                If DateExtensions.IsNullOrEmptyOrWhiteSpace(PartialUpdateRightsKey) OrElse Not GebruikerBeheerController.ActieToegestaanV2(PartialUpdateRightsKey) Then
                    XtraMessageBox.Show(Me, $"Deze actie is niet toegestaan volgens de ingestelde rechten (Pad: {Me.CreateUpdateRightsKey})", "Niet toegestaand", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            Me.OnItemOpslaan()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel and the four navigation handlers below perform no rights check; they only forward to
    ''' their hook inside the error wrapper.
    ''' </summary>
    Private Sub bntAnnuleren_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bntAnnuleren.ItemClick
        Try
            Me.OnItemAnnuleren()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnVerwijderen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVerwijderen.ItemClick
        Try
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.DeleteRightsKey) Then
                XtraMessageBox.Show(Me, $"Deze actie is niet toegestaan volgens de ingestelde rechten (Pad: {Me.DeleteRightsKey})", "Niet toegestaand", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Me.OnItemVerwijderen()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving and without a Try block.
    ''' </summary>
    Private Sub btnSluiten_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSluiten.ItemClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same full-or-partial rights rule as btnOpslaan_ItemClick. The form closes only when
    ''' OnItemOpslaan returns True, so a False result or an exception leaves the form open with its
    ''' edits.
    ''' </summary>
    Private Sub btnOpslaanSluiten_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnOpslaanSluiten.ItemClick
        Try
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.CreateUpdateRightsKey) Then
                If DateExtensions.IsNullOrEmptyOrWhiteSpace(PartialUpdateRightsKey) OrElse Not GebruikerBeheerController.ActieToegestaanV2(PartialUpdateRightsKey) Then
                    XtraMessageBox.Show(Me, $"Deze actie is niet toegestaan volgens de ingestelde rechten (Pad: {Me.CreateUpdateRightsKey})", "Niet toegestaand", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            If Me.OnItemOpslaan Then
                Me.Close()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copy is gated by the create/update key, not by a key of its own.
    ''' </summary>
    Private Sub btnKopieeren_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnKopieeren.ItemClick
        Try
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.CreateUpdateRightsKey) Then
                XtraMessageBox.Show(Me, $"Deze actie is niet toegestaan volgens de ingestelde rechten (Pad: {Me.CreateUpdateRightsKey})", "Niet toegestaand", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Me.OnItemCopy()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEerste_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnEerste.ItemClick
        Try
            Me.OnItemFirst()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnVorige_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVorige.ItemClick
        Try
            Me.OnItemPrev()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnVolgende_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVolgende.ItemClick
        Try
            Me.OnItemNext()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnLaatste_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLaatste.ItemClick
        Try
            Me.OnItemLast()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles MouseMove despite its name, and has an empty body.
    ''' </summary>
    Private Sub RibbonControl1_MouseHover(sender As Object, e As EventArgs) Handles RibbonControl1.MouseMove

    End Sub

    Protected Overrides ReadOnly Property ShowMode As DevExpress.XtraEditors.FormShowMode
        Get
            Return DevExpress.XtraEditors.FormShowMode.AfterInitialization
        End Get
    End Property

    ''' <summary>
    ''' The DesignMode guard skips all of this inside the designer, so no resources are loaded and
    ''' no rights lookups run there.
    ''' </summary>
    Private Sub BaseForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not Me.DesignMode Then
            Me.btnOpslaan.Caption = My.Resources.UIStrings.Opslaan_s
            Me.btnNieuw.Caption = My.Resources.UIStrings.Nieuw
            Me.bntAnnuleren.Caption = My.Resources.UIStrings.Annuleren
            Me.btnVerwijderen.Caption = My.Resources.UIStrings.Verwijderen_s
            Me.btnSluiten.Caption = My.Resources.UIStrings.Sluiten
            Me.btnOpslaanSluiten.Caption = My.Resources.UIStrings.OpslaanEnSluiten
            Me.btnKopieeren.Caption = My.Resources.UIStrings.Kopieëren
            Me.btnEerste.Caption = My.Resources.UIStrings.Eerste
            Me.btnVorige.Caption = My.Resources.UIStrings.Vorige
            Me.btnVolgende.Caption = My.Resources.UIStrings.Volgende
            Me.btnLaatste.Caption = My.Resources.UIStrings.Laatste
            Me.pageHome.Text = My.Resources.UIStrings.Home
            Me.groupOnderhoud.Text = My.Resources.UIStrings.Onderhoud
            Me.groupNavigatie.Text = My.Resources.UIStrings.Navigatie

            ' Read-only is applied to the whole form. The save buttons can still be re-enabled
            ' further down when the partial key passes.
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.CreateUpdateRightsKey) Then
                Call ControlHelper.MakeAllReadyOnly(Me)
            End If
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.DeleteRightsKey) Then
                Me.btnVerwijderen.Enabled = False
            Else
                Me.btnVerwijderen.Enabled = True
            End If

            ' Both save buttons are enabled when either key passes. The click handlers check the
            ' rights again, and they also require the partial key to be non-blank.
            If Not GebruikerBeheerController.ActieToegestaanV2(PartialUpdateRightsKey) AndAlso Not GebruikerBeheerController.ActieToegestaanV2(Me.CreateUpdateRightsKey) Then
                Me.btnOpslaan.Enabled = False
                Me.btnOpslaanSluiten.Enabled = False
            Else
                Me.btnOpslaan.Enabled = True
                Me.btnOpslaanSluiten.Enabled = True
            End If

            ' Close and the navigation buttons are enabled each time the form is shown, regardless
            ' of rights.
            Me.btnSluiten.Enabled = True

            Me.btnEerste.Enabled = True
            Me.btnVorige.Enabled = True
            Me.btnVolgende.Enabled = True
            Me.btnLaatste.Enabled = True

            ' Visibility is checked last, after captions and button states are already set. A
            ' refusal shows the message and then closes the form.
            If Not GebruikerBeheerController.ActieToegestaanV2(Me.VisibleRightsKey) Then
                XtraMessageBox.Show(Me, $"Deze actie is niet toegestaan volgens de ingestelde rechten (Pad: {Me.VisibleRightsKey})", "Niet toegestaand", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If
        End If
    End Sub
End Class
