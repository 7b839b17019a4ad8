' A user control that edits one price record held by a PrijsBeheerController and stays in step
' with it as an observer. The controller pushes the record into the editors through UpdateView,
' while varInViewUpdate is raised so the change handlers stay silent. A user's edit reaches a
' handler, which calls the matching Wijzig method on the controller, and the controller is then
' free to call UpdateView again. Weekday choices are bit flags, Monday 1 through Sunday 64, used
' the same way for the active, arrival and departure days. The controller constructor must run for
' the handlers to work, and Dispose unregisters the control from the controller.
Partial Public Class usrPrijsEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Prijs, ViewUpdateArgs)

    ''' <summary>
    ''' Makes a control and all of its children non-editable, recursing through containers.
    ''' DevExpress editors become ReadOnly rather than disabled, so their values stay readable. The
    ''' Gantt viewer gets its own read-only flag. Grids and leaf controls are disabled.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is DevExpress.XtraEditors.BaseEdit Then
            CType(control, DevExpress.XtraEditors.BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
        ElseIf control.Controls.Count > 0 Then
            ' Children are handled before the container itself is disabled, so nested editors
            ' still get ReadOnly instead of only inheriting the parent's disabled state.
            For Each tcontrol As Control In control.Controls
                SetReadOnly(tcontrol)
            Next
            control.Enabled = False
        Else
            control.Enabled = False
        End If

        ' Runs on every recursive call, so the arrangement-price check box ends up disabled
        ' whichever control the walk starts from.
        chkIsArrangementPrijs.Enabled = False
    End Sub

    Public Sub New()
        ' Raised during InitializeComponent and the label setup so change events fired by the
        ' designer code don't reach the handlers, which would call into varController while it is
        ' still Nothing in this constructor.
        varInViewUpdate = True
        InitializeComponent()
        lblNaam.Text = My.Resources.UIStrings.Naam1

        lblMa.Text = Garrofen.Dto.Resources.ResourceStrings.MondayShort
        lblDi.Text = Garrofen.Dto.Resources.ResourceStrings.TuesdayShort
        lblWo.Text = Garrofen.Dto.Resources.ResourceStrings.WednesdayShort
        lblDo.Text = Garrofen.Dto.Resources.ResourceStrings.ThursdayShort
        lblVr.Text = Garrofen.Dto.Resources.ResourceStrings.FridayShort
        lblZa.Text = Garrofen.Dto.Resources.ResourceStrings.SaturdayShort
        lblZo.Text = Garrofen.Dto.Resources.ResourceStrings.SundayShort

        lblAantalNachten.Text = My.Resources.UIStrings.AantalNachten1
        lblMinNachten.Text = My.Resources.UIStrings.MinAantalNachten1
        chkIsArrangementPrijs.Text = Garrofen.Dto.Resources.ResourceStrings.Arrangement & My.Resources.UIStrings.Prijs

        LabelControl13.Text = My.Resources.UIStrings.Omschrijving

        lblMinMaandag.Text = Garrofen.Dto.Resources.ResourceStrings.MondayShort
        lblMinDinsdag.Text = Garrofen.Dto.Resources.ResourceStrings.TuesdayShort
        lblMinWoensdag.Text = Garrofen.Dto.Resources.ResourceStrings.WednesdayShort
        lblMinDonderdag.Text = Garrofen.Dto.Resources.ResourceStrings.ThursdayShort
        lblMinVrijdag.Text = Garrofen.Dto.Resources.ResourceStrings.FridayShort
        lblMinZaterdag.Text = Garrofen.Dto.Resources.ResourceStrings.SaturdayShort
        lblMinZondag.Text = Garrofen.Dto.Resources.ResourceStrings.SundayShort

        lblGeselecteerdeRijen.Text = My.Resources.UIStrings.GeselecteerdeRijen
        btnAanvinken.Text = My.Resources.UIStrings.Aanvinken
        btnUitvinken.Text = My.Resources.UIStrings.Uitvinken

        grpPrijs.Text = Garrofen.Dto.Resources.ResourceStrings.Price
        GroupControl1.Text = Garrofen.Dto.Resources.ResourceStrings.ActiveOn
        grpActief.Text = Garrofen.Dto.Resources.ResourceStrings.ArrivalOn
        lblAankomstTijd.Text = Garrofen.Dto.Resources.ResourceStrings.Time

        LabelControl1.Text = Garrofen.Dto.Resources.ResourceStrings.SundayShort
        LabelControl3.Text = Garrofen.Dto.Resources.ResourceStrings.SaturdayShort
        LabelControl4.Text = Garrofen.Dto.Resources.ResourceStrings.FridayShort
        LabelControl5.Text = Garrofen.Dto.Resources.ResourceStrings.ThursdayShort
        LabelControl6.Text = Garrofen.Dto.Resources.ResourceStrings.WednesdayShort
        LabelControl7.Text = Garrofen.Dto.Resources.ResourceStrings.TuesdayShort
        LabelControl9.Text = Garrofen.Dto.Resources.ResourceStrings.MondayShort

        tabAccObj.Text = Garrofen.Dto.Resources.ResourceStrings.Accommodaties
        chkPrijzen.Text = Garrofen.Dto.Resources.ResourceStrings.UpdateAccommodationPrices
        GridViewAccommodaties.OptionsView.ShowDetailButtons = False

        Me.lblCorrectieStandaardgebruik.Text = Garrofen.Dto.Resources.ResourceStrings.Correction
        Me.btnPrijzenOvernemenStandaardGebruik.Text = Garrofen.Dto.Resources.ResourceStrings.ApplyDefaultPrices
        Me.btnPrijzenInstellen.Text = Garrofen.Dto.Resources.ResourceStrings.Apply

        ' Cleared before the combo box and check lists are filled, so from here on change events
        ' raised by these assignments do reach their handlers.
        varInViewUpdate = False

        ComboBoxEdit1.EditValue = Garrofen.Dto.Resources.ResourceStrings.StandardUse
        ComboBoxEdit1.Properties.Items.AddRange({Garrofen.Dto.Resources.ResourceStrings.SingleUs, Garrofen.Dto.Resources.ResourceStrings.StandardUse, Garrofen.Dto.Resources.ResourceStrings.TripleUse, Garrofen.Dto.Resources.ResourceStrings.QuadUse, Garrofen.Dto.Resources.ResourceStrings.ExtraCustomer, Garrofen.Dto.Resources.ResourceStrings.Baby, Garrofen.Dto.Resources.ResourceStrings.Child, Garrofen.Dto.Resources.ResourceStrings.Senior, ""})

        ' Each item's value is a single bit (1, 2, 4 … 64). UpdateView tests these values with And
        ' against the record's day masks, and chkVertrekDagen_ItemCheck combines them with Or, so
        ' they must stay powers of two in this order.
        chkActiefOp.Items.AddRange({New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", Garrofen.Dto.Resources.ResourceStrings.Monday),
                                   New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", Garrofen.Dto.Resources.ResourceStrings.Tuesday),
                                   New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", Garrofen.Dto.Resources.ResourceStrings.Wednesday),
                                   New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", Garrofen.Dto.Resources.ResourceStrings.Thursday),
                                   New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", Garrofen.Dto.Resources.ResourceStrings.Friday),
                                   New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", Garrofen.Dto.Resources.ResourceStrings.Saturday),
                                   New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", Garrofen.Dto.Resources.ResourceStrings.Sunday)})

        ' Arrival days use the same bit values as the active days and are compared against
        ' Aankomstdagen in UpdateView.
        chkAankomstdagen.Items.AddRange({New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", Garrofen.Dto.Resources.ResourceStrings.Monday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", Garrofen.Dto.Resources.ResourceStrings.Tuesday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", Garrofen.Dto.Resources.ResourceStrings.Wednesday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", Garrofen.Dto.Resources.ResourceStrings.Thursday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", Garrofen.Dto.Resources.ResourceStrings.Friday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", Garrofen.Dto.Resources.ResourceStrings.Saturday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", Garrofen.Dto.Resources.ResourceStrings.Sunday)})

        ' Departure days use the same bit values and are combined into a DagenVanDeWeek mask when
        ' an item is checked.
        chkVertrekDagen.Items.AddRange({New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", Garrofen.Dto.Resources.ResourceStrings.Monday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", Garrofen.Dto.Resources.ResourceStrings.Tuesday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", Garrofen.Dto.Resources.ResourceStrings.Wednesday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", Garrofen.Dto.Resources.ResourceStrings.Thursday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", Garrofen.Dto.Resources.ResourceStrings.Friday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", Garrofen.Dto.Resources.ResourceStrings.Saturday),
                                        New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", Garrofen.Dto.Resources.ResourceStrings.Sunday)})

        GanttViewerPerJaar1.Year = Date.Now.Year

        ' The departure-day group and its check box are shown only when the online setting
        ' CloseDeparturesIfNotArrivalDay is on. UpdateView applies the same rule again on every
        ' refresh.
        grpVertrekdagen.Visible = Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().CloseDeparturesIfNotArrivalDay
        chkUseDepartureDays.Visible = Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().CloseDeparturesIfNotArrivalDay

        ' Called directly with Me and EventArgs.Empty so its logic runs once at construction, not
        ' only when the check box is toggled.
        CheckEdit1_CheckedChanged(Me, EventArgs.Empty)

    End Sub
    ''' <summary>
    ''' Rebuilds the description tabs, one per language, after clearing any existing pages so a
    ''' repeated call doesn't duplicate them. The tab's Tag holds the language ID as a string, which
    ''' SetOmschrijvingActiveTab and txtOmschrijving_ValueChanged convert back to an Integer.
    ''' </summary>
    Private Sub GenerateLandenTabs(landen As List(Of Garrofen.Data.Models.Taal))
        tabOmschrijvingen.TabPages.Clear()
        For Each Taal In landen
            Dim t = tabOmschrijvingen.TabPages.Add(Taal.Omschrijving)
            t.Tag = CStr(Taal.ID)
        Next
    End Sub
    ''' <summary>
    ''' Only one OmschrijvingPanel exists. Adding it to the newly selected page moves it there,
    ''' because a WinForms control has a single parent. The panel's text box is then reloaded with
    ''' that language's description.
    ''' </summary>
    Private Sub tabOmschrijvingen_ActiveTabChanged(sender As Object, e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If tabOmschrijvingen.SelectedTabPage IsNot Nothing Then
            OmschrijvingPanel.Dock = DockStyle.Fill
            tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingPanel)
            SetOmschrijvingActiveTab(varController.Prijs)
        End If
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor first, so the UI is built before the control
    ''' registers as an observer and can receive UpdateView calls.
    ''' </summary>
    Sub New(controller As Garrofen.ReserveringsProgramma.Controllers.PrijsBeheerController)
        Me.New()
        varController = controller
        varController.AddObserver(Me)

        ' The tabs must exist before any UpdateView, because SetOmschrijvingActiveTab reads the
        ' Tag of the selected tab page.
        GenerateLandenTabs(Garrofen.ReserveringsProgramma.Controllers.TaalLijstController.InstanceGet().FetchAll())

        Dim md As New List(Of Garrofen.Data.Models.Accommodatie)

        Dim accomscontroller = Garrofen.ReserveringsProgramma.Controllers.AccommodatieLijstController.InstanceGet()

        ' Accommodations from FetchWithGroep are placed before those from FetchAllOjects in the
        ' one list bound to the grid. VisibleAccommodations later reads their ID column.
        md.AddRange(accomscontroller.FetchWithGroep())
        md.AddRange(accomscontroller.FetchAllOjects())

        GridControlAccommodaties.DataSource = md
    End Sub


    ''' <summary>
    ''' Raises varInViewUpdate first so change events fired while child controls are disposed are
    ''' ignored by the handlers.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        varInViewUpdate = True
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        ' Unregisters so the controller stops calling UpdateView on a disposed control. The
        ' null-conditional covers instances built with the parameterless constructor, where
        ' varController was never set.
        varController?.RemoveObserver(Me)
        MyBase.Dispose(disposing)

    End Sub


    ''' <summary>
    ''' Shows the description whose TaalID matches the selected tab's language ID. The first match
    ''' wins, and if none matches the box is emptied. It expects a selected tab page, because it
    ''' reads that page's Tag.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(observable As Garrofen.Data.Models.Prijs)
        If observable IsNot Nothing Then
            Dim tijdelijketabID As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
            For Each omschrijving In observable.PrijsOmschrijving
                If tijdelijketabID = omschrijving.TaalID Then
                    txtOmschrijving.Text = omschrijving.Omschrijving
                    Exit Sub
                End If
            Next
            ' Reached only when no description matches. When this method is called outside
            ' UpdateView the flag is clear, so this assignment, like the one above, raises
            ' TextChanged and passes the shown text back to the controller.
            txtOmschrijving.Text = String.Empty
        End If
    End Sub
    Public Property DisableNotify As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Prijs, ViewUpdateArgs).DisableNotify
    ''' <summary>
    ''' Copies every field of the record into the editors. Because varInViewUpdate is raised, the
    ''' resulting EditValueChanged and ItemCheck events are ignored rather than sent back to the
    ''' controller.
    ''' </summary>
    Public Sub UpdateView(observable As Garrofen.Data.Models.Prijs, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Prijs, ViewUpdateArgs).UpdateView
        varInViewUpdate = True
        Try
            txtNaam.Text = observable.Naam
            txtAantalNachten.EditValue = observable.AantalNachten
            txtMinAantalNachten.EditValue = observable.MinimumAantalNachten
            txtMinMa.EditValue = observable.MinAantalNachtenMa
            txtMinDi.EditValue = observable.MinAantalNachtenDi
            txtMinWo.EditValue = observable.MinAantalNachtenWo
            txtMinDo.EditValue = observable.MinAantalNachtenDo
            txtMinVr.EditValue = observable.MinAantalNachtenVr
            txtMinZa.EditValue = observable.MinAantalNachtenZa
            txtMinZo.EditValue = observable.MinAantalNachtenZo
            txtMaxMa.EditValue = observable.MaxStayMa
            txtMaxDi.EditValue = observable.MaxStayDi
            txtMaxWo.EditValue = observable.MaxStayWo
            txtMaxDo.EditValue = observable.MaxStayDo
            txtMaxVr.EditValue = observable.MaxStayVr
            txtMaxZa.EditValue = observable.MaxStayZa
            txtMaxZo.EditValue = observable.MaxStayZo
            txtPrijsMa.EditValue = observable.PrijsMa
            txtPrijsDi.EditValue = observable.PrijsDi
            txtPrijsWo.EditValue = observable.PrijsWo
            txtPrijsDo.EditValue = observable.PrijsDo
            txtPrijsVr.EditValue = observable.PrijsVr
            txtPrijsZa.EditValue = observable.PrijsZa
            txtPrijsZo.EditValue = observable.PrijsZo

            chkIsArrangementPrijs.Checked = observable.IsArrangementPrice

            dtTijd.EditValue = observable.AankomstTijd
            chkNoDiscounts.Checked = observable.NoDiscounts
            chkUseDepartureDays.Visible = True
            chkUseDepartureDays.Checked = observable.UseDepartureDays
            grpVertrekdagen.Enabled = observable.UseDepartureDays

            ' The departure controls' final visibility comes from the online setting, overriding
            ' the Visible = True assigned just above.
            grpVertrekdagen.Visible = Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().CloseDeparturesIfNotArrivalDay
            chkUseDepartureDays.Visible = Garrofen.ReserveringsProgramma.Controllers.OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().CloseDeparturesIfNotArrivalDay

            ' Each arrival item is checked when its bit is set in Aankomstdagen. For example, a
            ' mask of 5 checks Monday (5 And 1 = 1) and Wednesday (5 And 4 = 4) but not Tuesday (5
            ' And 2 = 0).
            For Each optie As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkAankomstdagen.Items
                optie.CheckState = CheckState.Unchecked
                If (observable.Aankomstdagen And CInt(optie.Value)) = CInt(optie.Value) Then
                    optie.CheckState = CheckState.Checked
                End If
            Next

            ' Departure items are refreshed only while the departure option is on. Otherwise they
            ' keep whatever state they already had.
            If chkUseDepartureDays.Checked Then
                For Each optie As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkVertrekDagen.Items
                    optie.CheckState = CheckState.Unchecked
                    ' When Vertrekdagen has no value, no item is skipped, so every departure day
                    ' ends up checked. When it has a value, only days whose bit is set are
                    ' checked.
                    If observable.Vertrekdagen.HasValue AndAlso (observable.Vertrekdagen.Value And CInt(optie.Value)) <> CInt(optie.Value) Then Continue For
                    optie.CheckState = CheckState.Checked
                Next
            End If

            ' These flags record which weekdays are active, so that only the matching day-price
            ' editors are enabled once the loop finishes.
            Dim controlePrijsMa As Boolean = False
            Dim controlePrijsDi As Boolean = False
            Dim controlePrijsWo As Boolean = False
            Dim controlePrijsDo As Boolean = False
            Dim controlePrijsVr As Boolean = False
            Dim controlePrijsZa As Boolean = False
            Dim controlePrijsZo As Boolean = False
            ' For example, Actiefdagen = 96 sets only the Saturday (32) and Sunday (64) bits, so
            ' only txtPrijsZa and txtPrijsZo stay enabled.
            For Each optie As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkActiefOp.Items
                optie.CheckState = CheckState.Unchecked
                If (observable.Actiefdagen And CInt(optie.Value)) = CInt(optie.Value) Then
                    optie.CheckState = CheckState.Checked
                    Select Case CInt(optie.Value)
                        Case 1
                            controlePrijsMa = True
                        Case 2
                            controlePrijsDi = True
                        Case 4
                            controlePrijsWo = True
                        Case 8
                            controlePrijsDo = True
                        Case 16
                            controlePrijsVr = True
                        Case 32
                            controlePrijsZa = True
                        Case 64
                            controlePrijsZo = True
                    End Select
                End If
            Next
            txtPrijsMa.Enabled = controlePrijsMa
            txtPrijsDi.Enabled = controlePrijsDi
            txtPrijsWo.Enabled = controlePrijsWo
            txtPrijsDo.Enabled = controlePrijsDo
            txtPrijsVr.Enabled = controlePrijsVr
            txtPrijsZa.Enabled = controlePrijsZa
            txtPrijsZo.Enabled = controlePrijsZo

            GridViewAccommodaties.RefreshData()

            ' The period grid gets a new BindingList copied from the record only on a CRUD action.
            ' On other updates the list already bound is kept.
            If viewUpdateArgs.IsCrudActie Then
                gridControlPrijzen.DataSource = New ComponentModel.BindingList(Of Garrofen.Data.Models.PrijsPeriode)(observable.PrijsPeriode.ToList())
            End If
            GanttViewerPerJaar1.Ranges.Clear()
            GanttViewerPerJaar1.DrawText = False
            ' The Gantt ranges are rebuilt from the grid's bound list, not from the record. Each
            ' range carries its period in Tag.
            For Each periode In CType(gridControlPrijzen.DataSource, ComponentModel.BindingList(Of Garrofen.Data.Models.PrijsPeriode))
                GanttViewerPerJaar1.Ranges.Add(New DateRange(periode.Vanaf, periode.Tot) With {.Tag = periode})
            Next
            ' After a delete, the viewer jumps to the year of the earliest remaining period, but
            ' never to a year before the current one. With no periods left it shows the current
            ' year, and the year label is updated to match.
            If viewUpdateArgs.CrudActie = CrudActie.Verwijderen Then
                If observable.PrijsPeriode.Any() Then
                    GanttViewerPerJaar1.Year = Math.Max(Date.Now.Year, observable.PrijsPeriode.Min(Function(p) p.Vanaf.Year))
                Else
                    GanttViewerPerJaar1.Year = Date.Now.Year
                End If
                lblJaar.Text = GanttViewerPerJaar1.Year.ToString
            End If
            ' Runs last so the description box reflects the same record as the other editors.
            SetOmschrijvingActiveTab(observable)

        Catch ex As Exception
        Finally
            ' Runs even when one of the steps above throws, because that exception is caught and
            ' dropped, so the handlers are never left silenced.
            varInViewUpdate = False
        End Try
    End Sub

    ''' <summary>
    ''' The selected tab's Tag supplies the language ID, so the edited text is stored against the
    ''' language currently shown.
    ''' </summary>
    Private Sub txtOmschrijving_ValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving.TextChanged
        If Not varInViewUpdate Then
            varController.WijzigOmschrijving(CType(tabOmschrijvingen.SelectedTabPage.Tag, Integer), txtOmschrijving.Text)
        End If
    End Sub

    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If Not varInViewUpdate Then varController.WijzigNaam(txtNaam.Text)
    End Sub

    ''' <summary>
    ''' Walks the grid's rows in display order from visible index 0, collecting each row's ID
    ''' column. Rows hidden by a filter are therefore left out. The loop ends when
    ''' GetVisibleRowHandle returns Integer.MinValue, the handle DevExpress gives past the last
    ''' visible row.
    ''' </summary>
    Private Function VisibleAccommodations() As List(Of Integer)
        Dim rows As New List(Of Integer)
        Dim visibleRowHandle As Integer = 0
        Dim controllerRowHandle As Integer = GridViewAccommodaties.GetVisibleRowHandle(visibleRowHandle)
        While (controllerRowHandle <> Integer.MinValue)
            rows.Add(CInt(GridViewAccommodaties.GetRowCellValue(controllerRowHandle, "ID")))

            ' Calculate the next visible row handle.
            visibleRowHandle = GridViewAccommodaties.GetNextVisibleRow(visibleRowHandle)
            ' Get the controller row handle.
            controllerRowHandle = GridViewAccommodaties.GetVisibleRowHandle(visibleRowHandle)
        End While
        Return rows
    End Function
    ''' <summary>
    ''' Sends the Monday price to the controller together with the chkPrijzen state and the IDs of
    ''' the accommodations visible right now, recomputed on every edit. An editor whose EditValue is
    ''' Nothing converts to 0 through CDec. The six handlers below do the same for the other
    ''' weekdays.
    ''' </summary>
    Private Sub txtPrijs_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsMa.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigPrijsMa(CDec(txtPrijsMa.EditValue), chkPrijzen.Checked, VisibleAccommodations)
        End If
    End Sub

    Private Sub txtPrijsDi_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsDi.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigPrijsDi(CDec(txtPrijsDi.EditValue), chkPrijzen.Checked, VisibleAccommodations)
        End If
    End Sub

    Private Sub txtPrijsWo_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsWo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigPrijsWo(CDec(txtPrijsWo.EditValue), chkPrijzen.Checked, VisibleAccommodations)
        End If
    End Sub

    Private Sub txtPrijsDo_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsDo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigPrijsDo(CDec(txtPrijsDo.EditValue), chkPrijzen.Checked, VisibleAccommodations)
        End If
    End Sub

    Private Sub txtPrijsVr_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsVr.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigPrijsVr(CDec(txtPrijsVr.EditValue), chkPrijzen.Checked, VisibleAccommodations)
        End If
    End Sub

    Private Sub txtPrijsZa_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsZa.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigPrijsZa(CDec(txtPrijsZa.EditValue), chkPrijzen.Checked, VisibleAccommodations)
        End If
    End Sub

    Private Sub txtPrijsZo_EditValueChanged(sender As Object, e As EventArgs) Handles txtPrijsZo.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigPrijsZo(CDec(txtPrijsZo.EditValue), chkPrijzen.Checked, VisibleAccommodations)
        End If
    End Sub

    ''' <summary>
    ''' The night count goes through CInt, so a Nothing EditValue is sent as 0.
    ''' </summary>
    Private Sub txtAantalNachten_EditValueChanged(sender As Object, e As EventArgs) Handles txtAantalNachten.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigAantalNachten(CInt(txtAantalNachten.EditValue))
        End If
    End Sub

    ''' <summary>
    ''' Same conversion as the night count, passed to WijzigMinAantalNachten.
    ''' </summary>
    Private Sub txtMinAantalNachten_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinAantalNachten.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigMinAantalNachten(CInt(txtMinAantalNachten.EditValue))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole departure mask from the items checked now, instead of flipping a single
    ''' bit. DevExpress raises ItemCheck after the state has changed, so CheckedItems already
    ''' includes the new choice. For example, Friday (16) and Sunday (64) give 80, and no checked
    ''' days gives 0.
    ''' </summary>
    Private Sub chkVertrekDagen_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles chkVertrekDagen.ItemCheck
        If Not varInViewUpdate Then
            Dim VertrekDagen As Garrofen.ReserveringsProgramma.Controllers.DagenVanDeWeek
            For Each Dag As DevExpress.XtraEditors.Controls.CheckedListBoxItem In chkVertrekDagen.CheckedItems
                VertrekDagen = VertrekDagen Or CType(CInt(Dag.Value), Garrofen.ReserveringsProgramma.Controllers.DagenVanDeWeek)
            Next
            varController.WijzigVertrekDagen(VertrekDagen)
        End If
    End Sub

End Class
