' Lets the user edit an e-mail subject and body per language and per reservation status, and
' reports each change to the host through the TemplateChanged event. The host first calls
' GenerateLandenTabs to build one tab per language. It then calls SetLandActiveTab to fill the two
' text fields from the template that matches the selected tab. The nav bar links set
' ActiveTemplate. Each change of tab, template or text raises TemplateChanged, carrying the
' current subject, body, status and language ID. One editor panel is shared and is moved onto
' whichever tab is selected.
Imports Garrofen.Data.Models
Imports DevExpress.XtraTab

Public Class usrEmailTemlate

    Public Event TemplateChanged As EventHandler(Of TemplateChangedEventArgs)

    ''' <summary>
    ''' The language ID comes from the selected tab's Tag, which holds a string such as "3" that
    ''' CType turns into 3. A tab page must therefore be selected when this runs.
    ''' </summary>
    Protected Sub OnTemplateChanged(contentChanged As Boolean)
        RaiseEvent TemplateChanged(Me,
            New TemplateChangedEventArgs(CType(txtOnderwerp.EditValue, String),
                                         CType(txtBericht.EditValue, String),
                                         ActiveTemplate,
                                         CType(tabLanden.SelectedTabPage.Tag, Integer),
                                         contentChanged))
    End Sub

    ''' <summary>
    ''' The setter only records the status and raises TemplateChanged with contentChanged False. It
    ''' does not refill the text fields; SetLandActiveTab reads this value when it does.
    ''' </summary>
    Private Property ActiveTemplate As ReserveringStatus
        Get
            Return varTemplate
        End Get
        Set(value As ReserveringStatus)
            varTemplate = value
            OnTemplateChanged(False)
        End Set
    End Property

    ''' <summary>
    ''' Captions come from the resource strings at creation, and both the tab control and the editor
    ''' panel are set to fill their parents.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        NavBarGroup1.Caption = My.Resources.UIStrings.Templates
        itemReservering.Caption = My.Resources.UIStrings.TemplateReservering
        itemBevestiging.Caption = My.Resources.UIStrings.TemplateBevestiging
        itemFactuur.Caption = My.Resources.UIStrings.TemplateFactuur
        itemAnnulering.Caption = My.Resources.UIStrings.TemplateAnnulering
        XtraTabPage1.Text = My.Resources.UIStrings.Nederland
        LabelControl2.Text = My.Resources.UIStrings.Bericht
        LabelControl1.Text = My.Resources.UIStrings.Onderwerp
        tabLanden.Dock = DockStyle.Fill
        PanelControl1.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Clears all tabs and adds one per language, in list order, storing the language ID as a
    ''' string in the Tag. It then selects the first tab and places the shared editor panel on it,
    ''' so the list needs at least one entry.
    ''' </summary>
    Friend Sub GenerateLandenTabs(landen As List(Of Taal))
        tabLanden.TabPages.Clear()
        For Each land As Taal In landen
            Dim page As XtraTabPage = tabLanden.TabPages.Add(land.Omschrijving)
            page.Tag = CType(land.ID, String)
        Next
        tabLanden.SelectedTabPageIndex = 0
        tabLanden.SelectedTabPage.Controls.Add(PanelControl1)
    End Sub

    ''' <summary>
    ''' Does nothing if the list is Nothing or no tab is selected.
    ''' </summary>
    Friend Sub SetLandActiveTab(templates As List(Of EmailTemplate))
        If Not templates Is Nothing AndAlso Not tabLanden.SelectedTabPage Is Nothing Then
            Dim selLand As Integer = CType(tabLanden.SelectedTabPage.Tag, Integer)
            ' Only the first template whose Land equals the selected tab's ID is used; later
            ' duplicates are ignored. For example, with Tag "3", Land 3 and status Factuur, the
            ' fields get FactuurOnderwerp and FactuurTekst.
            For Each template As EmailTemplate In templates
                If selLand = template.Land Then
                    ' With the nav bar hidden, the online subject and text are shown whatever
                    ' ActiveTemplate is.
                    If Not ShowTemplates Then
                        txtOnderwerp.Text = template.OnlineOnderwerp
                        txtBericht.Text = template.OnlineText
                    Else
                        ' A status with no Case here leaves both fields as they were. Setting Text
                        ' also fires txt_EditValueChanged.
                        Select Case ActiveTemplate
                            Case ReserveringStatus.Reservering
                                txtOnderwerp.Text = template.ReserveringOnderwerp
                                txtBericht.Text = template.ReserveringTekst
                            Case ReserveringStatus.Factuur
                                txtOnderwerp.Text = template.FactuurOnderwerp
                                txtBericht.Text = template.FactuurTekst
                            Case ReserveringStatus.Annulering
                                txtOnderwerp.Text = template.AnnuleringOnderwerp
                                txtBericht.Text = template.AnnuleringTekst
                            Case ReserveringStatus.Bevestiging
                                txtOnderwerp.Text = template.BevestigingOnderwerp
                                txtBericht.Text = template.BevestigingTekst
                            Case ReserveringStatus.Order
                                txtOnderwerp.Text = template.OrderOnderwerp
                                txtBericht.Text = template.OrderText
                            Case ReserveringStatus.AanvullendeFactuur
                                txtOnderwerp.Text = template.ExtraFactuurOnderwerp
                                txtBericht.Text = template.ExtraFactuurText
                        End Select
                    End If
                    Exit Sub
                End If
            Next template
            ' No template matches the selected language, so both fields are cleared.
            txtBericht.EditValue = Nothing
            txtOnderwerp.EditValue = Nothing
        End If
    End Sub

    Public Property ShowTemplates As Boolean
        Get
            Return varShowTemplates
        End Get
        Set(value As Boolean)
            ' Hiding the nav bar also collapses the split container to its second panel, leaving
            ' only the editor.
            NavBarControl1.Visible = value
            varShowTemplates = value
            If Not value Then
                SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel2
            Else
                SplitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Both
            End If
        End Set
    End Property

    Private Sub itemReservering_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles itemReservering.LinkClicked
        ActiveTemplate = ReserveringStatus.Reservering
    End Sub

    Private Sub itemFactuur_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles itemFactuur.LinkClicked
        ActiveTemplate = ReserveringStatus.Factuur
    End Sub

    Private Sub itemBevestiging_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles itemBevestiging.LinkClicked
        ActiveTemplate = ReserveringStatus.Bevestiging
    End Sub

    Private Sub itemAnnulering_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles itemAnnulering.LinkClicked
        ActiveTemplate = ReserveringStatus.Annulering
    End Sub

    ''' <summary>
    ''' Fires for programmatic fills as well as user typing, so every change is reported as a
    ''' content change.
    ''' </summary>
    Private Sub txt_EditValueChanged(sender As Object, e As EventArgs) Handles txtOnderwerp.EditValueChanged, txtBericht.EditValueChanged
        OnTemplateChanged(True)
    End Sub

    ''' <summary>
    ''' The single editor panel is re-parented onto each newly selected page before listeners are
    ''' told about the new language.
    ''' </summary>
    Private Sub tabLanden_SelectedPageChanged(sender As Object, e As TabPageChangedEventArgs) Handles tabLanden.SelectedPageChanged
        If Not e.Page Is Nothing Then
            e.Page.Controls.Add(PanelControl1)
            OnTemplateChanged(False)
        End If
    End Sub

    Private Sub itemAanvullendeOrder_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles itemAanvullendeOrder.LinkClicked
        ActiveTemplate = ReserveringStatus.Order
    End Sub

    Private Sub itemAanvullendeFactuur_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles itemAanvullendeFactuur.LinkClicked
        ActiveTemplate = ReserveringStatus.AanvullendeFactuur
    End Sub

    Private varTemplate As ReserveringStatus
    Private varShowTemplates As Boolean
End Class
