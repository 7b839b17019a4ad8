' Edits one reservation layout through a ReserveringLayoutBeheerController. The control registers
' itself as an observer, and UpdateView copies the observed layout into the editors. Each editor's
' change handler sends the new value back through a Wijzig call on the controller. Per-language
' content (email subject, email text, template name and report layout bytes) lives in
' ReserveringLayoutTaal entries, which are found by the language id stored in the selected tab's
' Tag. The varInViewUpdate flag is raised while values are pushed into the editors, so their
' change handlers do not echo those values back to the controller.
Imports System.ComponentModel
Imports System.IO
Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.UserDesigner
Imports Unity


Public Class usrReserveringLayoutEditor
    Inherits XtraUserControl
    Implements IObserver(Of ReserveringLayout, ViewUpdateArgs)
    ''' <summary>
    ''' Only assigning True walks the controls. Assigning False just stores the flag and leaves the
    ''' editors as they are.
    ''' </summary>
    Public Property IsReadOnly As Boolean

        Get
            Return varIsReadOnly
        End Get

        Set(value As Boolean)
            varIsReadOnly = value
            If value Then
                SetReadOnly(Me)
            End If
        End Set

    End Property


    ''' <summary>
    ''' Recurses through the control tree. Editors become read-only but stay enabled, and the Gantt
    ''' viewer gets its own flag. Grids and leaf controls are disabled, and containers are disabled
    ''' after their children. The two email editors are set read-only on every recursive call.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is BaseEdit Then
            DirectCast(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            DirectCast(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
        ElseIf control.Controls.Count > 0 Then
            For Each childControl As Control In control.Controls
                SetReadOnly(childControl)
            Next

            control.Enabled = False
        Else
            control.Enabled = False
        End If

        cmbMandrillTemplate.ReadOnly = True
        txtEmailBericht.ReadOnly = True
    End Sub

    Private _reserveringLayout As ReserveringLayoutTaal
    ''' <summary>
    ''' Shared data source for the reports built in GetReport, except Eindafrekening and
    ''' Verzamelfactuur. It is loaded once in the constructor from a sample reservation, so previews
    ''' and the designer show example values.
    ''' </summary>
    Private _Ds As ReportPlaceholder = New ReportPlaceholder()
    Private varController As ReserveringLayoutBeheerController
    ''' <summary>
    ''' Starts True so that change events raised during construction are not forwarded. The
    ''' constructor clears it at its end, and UpdateView raises it again while it fills the editors.
    ''' </summary>
    Private varInViewUpdate As Boolean = True
    Private varIsReadOnly As Boolean
    Private _MandrillController As IMandrillController
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        lblOnderwerp.Text = My.Resources.UIStrings.Omschrijving
        XtraTabPage5.Text = My.Resources.UIStrings.Nederland
        LabelNaam.Text = My.Resources.UIStrings.Naam
        gpActie.Text = My.Resources.UIStrings.Layout
        lblLayoutType.Text = My.Resources.UIStrings.LayoutType

        tabLayout.Text = My.Resources.UIStrings.Layout
        tabEmail.Text = My.Resources.UIStrings.Email

        ' lblOnderwerp was already assigned above; this later Onderwerp text is the one that
        ' shows.
        lblOnderwerp.Text = My.Resources.UIStrings.Onderwerp
        lblBericht.Text = My.Resources.UIStrings.Bericht

        Dim reservering = New VoorbeeldReservering()

        _Ds.LoadPlaceholder(reservering)

        _MandrillController = Garrofen.Shared.Container.RootContainer.Resolve(Of IMandrillController)()

        varInViewUpdate = False
    End Sub

    ''' <summary>
    ''' Rebuilds the combo items from every value of the enum type. Each item shows the value's
    ''' display name and keeps the enum value as its item value. Values listed in excludevalues are
    ''' skipped, and Nothing means none are skipped.
    ''' </summary>
    Private Sub FillWithEnum(editor As ImageComboBoxEdit, enumToFill As Type, Optional excludevalues() As [Enum] = Nothing)
        editor.Properties.Items.Clear()
        For Each enumItem As [Enum] In [Enum].GetValues(enumToFill)
            If (excludevalues Is Nothing OrElse Not excludevalues.Contains(enumItem)) = True Then _
                editor.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(enumItem.GetDisplayName(), enumItem))
        Next
    End Sub

    ''' <summary>
    ''' Observer registration happens only here, so the parameterless constructor alone leaves
    ''' varController Nothing. The template combo is shown and filled only when a transactional mail
    ''' key is configured. One tab is created per language returned by FetchAll.
    ''' </summary>
    Public Sub New(controller As ReserveringLayoutBeheerController)
        Me.New()
        varController = controller

        varController.AddObserver(Me)
        If Not String.IsNullOrWhiteSpace(OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().MailChimpTransactionalKey) Then
            lblMandrillTemplate.Visible = True
            cmbMandrillTemplate.Visible = True
            InitTemplates()
        Else
            lblMandrillTemplate.Visible = False
            cmbMandrillTemplate.Visible = False
        End If

        GenerateLandenTabs(TaalLijstController.InstanceGet().FetchAll())
    End Sub

    ''' <summary>
    ''' A single OmschrijvingPanel is moved into whichever language tab becomes selected. Every
    ''' language therefore shares the same editors, which are then refilled for that language.
    ''' </summary>
    Private Sub tabOmschrijvingen_ActiveTabChanged(sender As System.Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If tabOmschrijvingen.SelectedTabPage IsNot Nothing Then
            OmschrijvingPanel.Dock = DockStyle.Fill
            tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingPanel)
            SetTaalActiveTab(varController.ReserveringLayout)
        End If
    End Sub

    ''' <summary>
    ''' Each tab's Tag holds the language id as a string. The ReserveringLayout property,
    ''' SetTaalActiveTab and the change handlers read it back with CInt to find the matching entry.
    ''' </summary>
    Private Sub GenerateLandenTabs(landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()

        For Each land In landen
            tabOmschrijvingen.TabPages.Add(land.Omschrijving).Tag = CStr(land.ID)
        Next
    End Sub

    ''' <summary>
    ''' Picks the report class for the layout type and binds it to the shared placeholder.
    ''' Eindafrekening is left unbound, and Verzamelfactuur gets its own placeholder built from a
    ''' sample reservation and an empty list. An unmatched type returns the plain XtraReport. Stored
    ''' layout bytes for the language, when present and non-empty, are then loaded over the report's
    ''' built-in layout.
    ''' </summary>
    Private Function GetReport(observable As ReserveringLayout, mvrAccommodatieLand As ReserveringLayoutTaal) As XtraReport
        Dim report As XtraReport = New XtraReport()

        Select Case observable.LayoutType
            Case LayoutType.Reservering
                report = New ReserveringReport : CType(report, ReserveringReport).BindingSource1.DataSource = _Ds
            Case LayoutType.Bevestiging
                report = New BevestigingReport : CType(report, BevestigingReport).BindingSource1.DataSource = _Ds
            Case LayoutType.Factuur
                report = New FactuurReport : CType(report, FactuurReport).BindingSource1.DataSource = _Ds
            Case LayoutType.Annulering
                report = New AnnuleringReport : CType(report, AnnuleringReport).BindingSource1.DataSource = _Ds
            Case LayoutType.Order
                report = New OrderReport : CType(report, OrderReport).BindingSource1.DataSource = _Ds
            Case LayoutType.FactuurOrder
                report = New FactuurOrderReport : CType(report, FactuurOrderReport).BindingSource1.DataSource = _Ds
            Case LayoutType.Eindafrekening
                report = New EindafrekeningReport
            Case LayoutType.Verzamelfactuur
                report = New VerzamelFactuurReport : CType(report, VerzamelFactuurReport).BindingSource1.DataSource = New VerzamelfactuurPlaceholder(New VoorbeeldReservering(), New List(Of Reservering)())
        End Select

        Try
            If mvrAccommodatieLand.Rapport IsNot Nothing AndAlso mvrAccommodatieLand.Rapport.Length > 0 Then
                Using stream = New System.IO.MemoryStream(mvrAccommodatieLand.Rapport)
                    report.LoadLayout(stream)

                End Using
            End If
        Catch ex As Exception
            ' When the stored bytes cannot be loaded, the user may write them unchanged to a file.
            ' The report is still returned with its built-in layout.
            If XtraMessageBox.Show(Me, "Fout bij openen layout, wilt u de layout opslaan?", "Fout bij openen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Using saveFileDialog As XtraSaveFileDialog = New XtraSaveFileDialog()

                    saveFileDialog.ShowDialog(Me)

                    If String.IsNullOrWhiteSpace(saveFileDialog.FileName) = False Then

                        Using stream As MemoryStream = New IO.MemoryStream(mvrAccommodatieLand.Rapport)


                            Using fs As FileStream = New FileStream(saveFileDialog.FileName, FileMode.Create, FileAccess.Write)
                                stream.WriteTo(fs)
                            End Using
                        End Using

                    End If
                End Using
            End If
        End Try
        Return report
    End Function

    ''' <summary>
    ''' Byte-by-byte comparison. The same reference, including both Nothing, counts as equal, and a
    ''' single Nothing does not. Otherwise the lengths and every byte must match. For example, {1,2}
    ''' against {1,3} returns False at index 1, and an empty array against Nothing returns False.
    ''' </summary>
    Public Shared Function ArraysEqual(ByVal first As Byte(), ByVal second As Byte()) As Boolean
        If first Is second Then Return True
        If first Is Nothing OrElse second Is Nothing Then Return False
        If first.Length <> second.Length Then Return False
        For index As Integer = 0 To first.Length - 1
            If first(index) <> second(index) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Entry for the language of the selected tab, or Nothing when the layout has no entry for that
    ''' language id.
    ''' </summary>
    Public ReadOnly Property ReserveringLayout As ReserveringLayoutTaal
        Get
            Dim TaalId As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)

            For Each layoutTaal In varController.ReserveringLayout.ReserveringLayoutTaals
                If TaalId = layoutTaal.TaalID Then
                    Return layoutTaal
                End If
            Next

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Layout bytes last shown in the preview, so that SetTaalActiveTab rebuilds the report only
    ''' when the selected language's bytes differ. UpdateView replaces it with an empty array on a
    ''' CRUD action.
    ''' </summary>
    Private _lastStream() As Byte
    ''' <summary>
    ''' Fills the subject, email text and template name for the selected language, and rebuilds the
    ''' report preview only when that language's layout bytes have changed.
    ''' </summary>
    Private Sub SetTaalActiveTab(observable As ReserveringLayout)
        If observable IsNot Nothing Then
            Dim taalFound As Boolean = False
            Dim TaalId As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)

            For Each layoutTaal In observable.ReserveringLayoutTaals
                If TaalId = layoutTaal.TaalID Then
                    taalFound = True
                    txtEmailOnderwerp.EditValue = layoutTaal.EmailOnderwerp

                    txtEmailBericht.BeginUpdate()
                    ' Empty text and text starting with an RTF header, with a single or doubled
                    ' backslash, are loaded as RTF. Anything else is loaded as HTML.
                    If String.IsNullOrWhiteSpace(layoutTaal.EmailTekst) OrElse layoutTaal.EmailTekst.StartsWith("{\rtf") OrElse layoutTaal.EmailTekst.StartsWith("{\\rtf") Then
                        txtEmailBericht.RtfText = layoutTaal.EmailTekst
                    Else
                        txtEmailBericht.HtmlText = layoutTaal.EmailTekst
                    End If
                    txtEmailBericht.EndUpdate()

                    cmbMandrillTemplate.Text = layoutTaal.MailTemplate

                    ' Example: after a CRUD action _lastStream is an empty array. A language whose
                    ' Rapport is Nothing or non-empty is then rebuilt, while one whose Rapport is
                    ' also empty is not.
                    If Not ArraysEqual(_lastStream, layoutTaal.Rapport) Then
                        Dim udr As XtraReport = GetReport(observable, layoutTaal)

                        ' SetStyle is protected on Control, so it is reached through reflection.
                        ' The viewer's Selectable style is turned off while the printing system is
                        ' swapped and turned back on afterwards.
                        Dim setStyleMethod = GetType(Control).GetMethod("SetStyle",
                                    System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
                        setStyleMethod.Invoke(DocumentViewer1.ViewControl, New Object() {ControlStyles.Selectable, False})
                        DocumentViewer1.PrintingSystem = udr.PrintingSystem
                        setStyleMethod.Invoke(DocumentViewer1.ViewControl, New Object() {ControlStyles.Selectable, True})
                        ' The pages are generated in the background only after the viewer has been
                        ' attached to this report's printing system.
                        udr.CreateDocument(True)

                        _lastStream = layoutTaal.Rapport
                    End If


                    ' Returning here means the code after the loop runs only when no entry matched
                    ' the language.
                    Return
                End If
            Next

            ' With no entry for the selected language, the controller is asked to set an empty
            ' subject for that language id.
            If Not taalFound Then
                varController.WijzigEmailOnderwerp(TaalId, "")
            End If

        End If

    End Sub

    Private _DisableNotify As Boolean
    ''' <summary>
    ''' Part of the observer contract. This control only stores the value and never reads it itself.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of ReserveringLayout, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotify
        End Get
        Set(value As Boolean)
            _DisableNotify = value
        End Set
    End Property

    ''' <summary>
    ''' The template choice is stored for the selected language only when the user makes it, not
    ''' while UpdateView fills the combo.
    ''' </summary>
    Private Sub cmbMandrillTemplate_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMandrillTemplate.SelectedIndexChanged
        If Not varInViewUpdate Then
            Dim TaalId As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
            varController.WijzigTemplate(TaalId, cmbMandrillTemplate.Text)
        End If

    End Sub

    ''' <summary>
    ''' Passes a Nothing stream as the layout of the selected language. The cast gives that Nothing
    ''' the MemoryStream type for the WijzigLayout call.
    ''' </summary>
    Public Sub LayoutStandaard()
        Dim TaalId As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
        varController.WijzigLayout(TaalId, CType(Nothing, MemoryStream))
    End Sub

    ''' <summary>
    ''' Opens the report designer on the current language's report. The SaveCommandHandler collects
    ''' what the user saves into a binary stream and an XML stream. These are applied only after the
    ''' dialog closes and the user confirms.
    ''' </summary>
    Public Sub LayoutAanpassen()

        Using frm As XRDesignRibbonFormEx = New XRDesignRibbonFormEx()
            Dim designPanel As XRDesignPanel = frm.DesignPanel
            Dim xtraReport As XtraReport = GetReport(varController.GetObservableObject(), ReserveringLayout)
            If xtraReport Is Nothing Then
                Throw New NotImplementedException("Geen rapport begschikbaar voor dit type reservering")
            End If

            frm.OpenReport(xtraReport)
            frm.RibbonControl.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
            frm.SetWindowVisibility(DesignDockPanelType.ReportExplorer Or DesignDockPanelType.GroupAndSort, False)
            frm.StartPosition = FormStartPosition.CenterParent

            Using scch As SaveCommandHandler = New SaveCommandHandler(frm.DesignPanel)

                designPanel.AddCommandHandler(scch)
                frm.ShowDialog(Me)
                Try
                    ' A confirmed binary save stores both the binary and the XML streams. The XML
                    ' check below then asks again on its own, so one save can prompt twice.
                    If scch.Memorystream.Length > 0 Then
                        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WiltUDeOpgeslagenLayoutInstellen, "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            varController.WijzigLayout(ReserveringLayout.TaalID, scch.Memorystream)
                            varController.WijzigLayoutXml(ReserveringLayout.TaalID, scch.MemorystreamXml)
                        End If
                    End If

                    If scch.MemorystreamXml.Length > 0 Then
                        If XtraMessageBox.Show(Me, My.Resources.UIStrings.WiltUDeOpgeslagenLayoutInstellen, "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            varController.WijzigLayoutXml(ReserveringLayout.TaalID, scch.MemorystreamXml)
                        End If
                    End If
                Catch ex As Exception
                    ' Failures while applying the saved layout are shown to the user instead of
                    ' propagating.
                    XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.InstellingenKondenNietOpgeslagenWorden, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Finally
                    ' The report is disposed whether or not applying succeeded. An exception from
                    ' Dispose is ignored.
                    If xtraReport IsNot Nothing Then
                        Try
                            xtraReport.Dispose()
                        Catch
                        Finally
                            xtraReport = Nothing
                        End Try
                    End If
                End Try

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Reads the chosen file fully into memory and hands it to the controller as the selected
    ''' language's layout. The filter lists .repx files first but accepts any file.
    ''' </summary>
    Public Sub LayoutLaden()
        Using openFileDialog = New OpenFileDialog()
            openFileDialog.Filter = $"{My.Resources.UIStrings.Layouts} (*.repx)|*.repx|{My.Resources.UIStrings.AlleBestanden} (*.*)|*.*"
            If openFileDialog.ShowDialog(Me) = DialogResult.OK Then
                Using stream = New System.IO.MemoryStream(System.IO.File.ReadAllBytes(openFileDialog.FileName))
                    varController.WijzigLayout(ReserveringLayout.TaalID, stream)
                End Using
            End If
        End Using

    End Sub

    ''' <summary>
    ''' The designer's text is written back after the dialog closes, whichever way it was closed.
    ''' </summary>
    Public Sub OpenEditor()
        Using frm = New BriefReserveringDesigner(BriefType.Reservering, ReserveringLayout.EmailTekst)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            varController.WijzigEmailText(ReserveringLayout.TaalID, frm.RtfTekst)
        End Using
    End Sub

    ''' <summary>
    ''' Only user edits reach the controller: Modified must be set, no view update may be running,
    ''' and the selected language must have an entry. The text is always sent as RTF, even if it was
    ''' loaded as HTML.
    ''' </summary>
    Private Sub txtEmailBericht_RtfTextChanged(sender As System.Object, e As System.EventArgs) Handles txtEmailBericht.ContentChanged
        If Not varInViewUpdate AndAlso txtEmailBericht.Modified AndAlso ReserveringLayout IsNot Nothing Then
            varController.WijzigEmailText(ReserveringLayout.TaalID, txtEmailBericht.RtfText)
        End If
    End Sub

    Private Sub txtEmailOnderwerp_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles txtEmailOnderwerp.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigEmailOnderwerp(ReserveringLayout.TaalID, txtEmailOnderwerp.Text)
        End If
    End Sub
    Private Sub txtNaam_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles txtNaam.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigNaam(txtNaam.Text)
        End If
    End Sub

    ''' <summary>
    ''' The item value is the enum value stored by FillWithEnum. CInt followed by CType turns it
    ''' back into a LayoutType.
    ''' </summary>
    Private Sub txtLayouttype_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtLayouttype.SelectedIndexChanged
        If Not varInViewUpdate Then
            varController.WijzigType(CType(CInt(txtLayouttype.EditValue), LayoutType))
        End If
    End Sub

    Private Sub chkGeenBijlage_CheckedChanged(sender As Object, e As EventArgs) Handles chkGeenBijlage.CheckedChanged
        If Not varInViewUpdate Then
            varController.WijzigGeenBijlage(chkGeenBijlage.Checked)
        End If
    End Sub

    Private Sub txtCancellationReason_EditValueChanged(sender As Object, e As EventArgs) Handles txtCancellationReason.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigCancellationReasons(CStr(txtCancellationReason.EditValue))
        End If
    End Sub

    ''' <summary>
    ''' Accepts every typed token, so any text can become a cancellation reason.
    ''' </summary>
    Private Sub txtCancellationReason_ValidateToken(sender As Object, e As TokenEditValidateTokenEventArgs) Handles txtCancellationReason.ValidateToken
        e.IsValid = True
    End Sub

    Private varInFillTemplates As Boolean
    ''' <summary>
    ''' Runs as Async Sub, so callers do not wait for it. The flag stops a second call from starting
    ''' while the list is still loading. The template list is fetched only while the combo has no
    ''' items.
    ''' </summary>
    Private Async Sub InitTemplates()
        If varInFillTemplates Then Return

        Try
            varInFillTemplates = True


            If cmbMandrillTemplate.Properties.Items.Count = 0 Then
                Dim templates As List(Of String) = Await _MandrillController.ListTemplates()
                For Each templateId As String In templates
                    cmbMandrillTemplate.Properties.Items.Add(templateId)
                Next
            End If

        Finally
            varInFillTemplates = False
        End Try


    End Sub

    ''' <summary>
    ''' Called by the controller when the layout changes. It rebuilds the type items and refills
    ''' every editor with varInViewUpdate raised. When the selected language has a template name,
    ''' the rich editor is hidden and the web browser shows that template as rendered by the mail
    ''' controller. Because the render is awaited inside the Try, the flag stays raised until
    ''' rendering finishes.
    ''' </summary>
    Public Async Sub UpdateView(observable As ReserveringLayout, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of ReserveringLayout, ViewUpdateArgs).UpdateView
        varInViewUpdate = True
        FillWithEnum(txtLayouttype, GetType(LayoutType))

        Try
            ' A CRUD action empties _lastStream, so SetTaalActiveTab rebuilds the preview unless
            ' the new bytes are also empty.
            If viewUpdateArgs.IsCrudActie Then
                _lastStream = New Byte() {}
            End If

            txtNaam.EditValue = observable.Naam
            chkGeenBijlage.Checked = observable.NoAttachment
            txtCancellationReason.EditValue = observable.CancellationReasons

            ' The cancellation reason editor is shown only for Annulering layouts.
            If observable.LayoutType = LayoutType.Annulering Then
                lblCancellationReason.Visible = True
                txtCancellationReason.Visible = True
            Else
                lblCancellationReason.Visible = False
                txtCancellationReason.Visible = False
            End If

            SetTaalActiveTab(observable)

            ' cmbMandrillTemplate.Text was just set from the language entry by SetTaalActiveTab.
            If String.IsNullOrWhiteSpace(cmbMandrillTemplate.Text) Then
                WebBrowser1.Visible = False
                txtEmailBericht.Visible = True
            Else
                InitTemplates()
                WebBrowser1.Visible = True
                txtEmailBericht.Visible = False

                WebBrowser1.DocumentText = Await _MandrillController.RenderTemplate(CStr(cmbMandrillTemplate.EditValue), Nothing)

            End If
        Catch ex As Exception

        Finally
            varInViewUpdate = False
        End Try

        ' The type is selected after the Finally has cleared varInViewUpdate. The items it selects
        ' from were rebuilt by FillWithEnum at the start of this method.
        txtLayouttype.EditValue = CType(observable.LayoutType, LayoutType)

    End Sub

End Class
