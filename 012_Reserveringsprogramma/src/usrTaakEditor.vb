' Provides an editor for a single task definition, with its kind, source, target, activation,
' repetition and closing settings and a grid of the tasks already run for it. The controller
' passed to the constructor registers this control as an observer and pushes the model in through
' UpdateView. UpdateView refills the option lists and copies every value into the editors while
' varInViewUpdate is set, so the change handlers do not send those values back. Each handler sends
' a user edit to the matching Wijzig method of the controller. The grid shows the controller's
' tasks, and its Description column is filled from a reservation cache. Option Compare Text makes
' every string "=" in this file case-insensitive, including the report name match in UpdateView.
Option Compare Text

Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Helpers
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Interfaces
Imports System.Windows.Forms
Imports Garrofen.Dto
Imports Garrofen.Dto.Resources
Imports System.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports System.ComponentModel
''' <summary>
''' Observer view of a TaakDefinitie. It reads the model only in UpdateView and writes it only
''' through varController, so it stores no copy of the definition itself.
''' </summary>
Public Class usrTaakEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of TaakDefinitie, ViewUpdateArgs)

    ''' <summary>
    ''' Setting True locks the whole control tree at once. Setting False only stores the flag and
    ''' does not unlock controls that were already locked.
    ''' </summary>
    Public Property IsReadOnly() As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(ByVal value As Boolean)
            varIsReadOnly = value
            If value = True Then SetReadOnly(Me)
        End Set
    End Property

    ''' <summary>
    ''' Walks the control tree depth-first. Editors become ReadOnly instead of disabled, so their
    ''' values stay readable, and grids and leaf controls are disabled. A container is disabled
    ''' after its children are processed. The user control itself is neither an editor nor a grid,
    ''' so it recurses and then ends up disabled as well.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf (control) Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf (control) Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf (control) Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each ctrl As Control In control.Controls
                    SetReadOnly(ctrl)
                Next ctrl
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set only by the parameterized constructor. With the parameterless constructor it stays
    ''' Nothing, and any change handler that runs after construction would fail.
    ''' </summary>
    Private varController As TaakDefinitieBeheerController
    ''' <summary>
    ''' Re-entrancy guard. While it is True, every change handler returns at once, so values the
    ''' code sets are not treated as user edits.
    ''' </summary>
    Private varInViewUpdate As Boolean
    Private varIsReadOnly As Boolean


    ''' <summary>
    ''' The guard is raised before InitializeComponent, so values the designer assigns do not reach
    ''' the handlers while varController is still Nothing.
    ''' </summary>
    Public Sub New()
        varInViewUpdate = True
        InitializeComponent()
        Me.gpTaak.Text = ResourceStrings.Task
        Me.LabelNaam.Text = My.Resources.UIStrings.Naam
        Me.LabelControl1.Text = ResourceStrings.Task
        Me.LabelControl2.Text = ResourceStrings.Source
        Me.LabelControl3.Text = ResourceStrings.TargetOfTask
        Me.GroupControl1.Text = ResourceStrings.Activation
        Me.LabelControl7.Text = ResourceStrings.Amount
        Me.LabelControl6.Text = ResourceStrings.Interval
        Me.LabelControl5.Text = ResourceStrings.BeforeOrAfter
        Me.LabelControl4.Text = ResourceStrings.Field
        Me.LabelControl15.Text = ResourceStrings.StartingFrom
        Me.GroupControl3.Text = ResourceStrings.Repeating
        Me.chkHerhalen.Text = ResourceStrings.Repeating
        Me.LabelControl12.Text = ResourceStrings.Amount
        Me.LabelControl14.Text = ResourceStrings.Interval
        Me.LabelControl13.Text = ResourceStrings.PointInTime
        Me.GroupControl2.Text = ResourceStrings.Deactivation
        Me.LabelControl11.Text = ResourceStrings.Amount
        Me.LabelControl10.Text = ResourceStrings.Interval
        Me.LabelControl9.Text = ResourceStrings.BeforeOrAfter
        Me.LabelControl8.Text = ResourceStrings.Field
        Me.XtraTabPage1.Text = ResourceStrings.Tasks
        ' Hides grid rows whose Resultaat is 'Sluittaak'. Because this is a view filter, those
        ' rows stay in the data source.
        Me.GridView1.ActiveFilterString = "[Resultaat] <> 'Sluittaak'"

        varInViewUpdate = False
    End Sub

    ''' <summary>
    ''' Rebuilds the item list from scratch, with one item per enum value whose text is the display
    ''' name and whose value is the enum itself. Values found in excludevalues are skipped by enum
    ''' equality, so a different enum type that shares a number does not match. A Nothing exclusion
    ''' list keeps every value.
    ''' </summary>
    Private Sub FillWithEnum(editor As ImageComboBoxEdit, enumToFill As Type, Optional excludevalues As [Enum]() = Nothing)
        editor.Properties.Items.Clear()
        For Each item As [Enum] In [Enum].GetValues(enumToFill)
            If excludevalues IsNot Nothing AndAlso excludevalues.Contains(item) = True Then
            Else
                editor.Properties.Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(item.GetDisplayName, item))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor first, so the editors and the guard are ready before
    ''' registration. From then on the controller can call UpdateView.
    ''' </summary>
    Sub New(ByVal controller As TaakDefinitieBeheerController)
        Me.New()
        varController = controller
        varController.AddObserver(Me)
    End Sub

    ''' <summary>
    ''' Remembers the kind the source and target lists were last built for. Repeated UpdateView
    ''' calls for the same kind skip the list rebuild and the report tree walk. The first call
    ''' always builds, because the value starts empty.
    ''' </summary>
    Private _lastTaakSoort As TaakSoort?
    Private Sub FillBron(taak As TaakSoort)
        If _lastTaakSoort.HasValue AndAlso _lastTaakSoort = taak Then
            Exit Sub
        End If
        _lastTaakSoort = taak
        ' Both combos are re-enabled first, because only the Verschoon branch turns them off
        ' again.
        Me.cmbBron.Enabled = True
        Me.cmbDoel.Enabled = True
        Dim layouts As New List(Of Object)
        Dim doelen As New List(Of String)
        ' Each kind sets its own source list and whether free text may be typed. Kinds not listed
        ' here leave both lists empty while the combos stay enabled.
        Select Case taak
            Case TaakSoort.Classificatie
                ' Classificatie sources are user lists, and its targets are the task list names
                ' from TaakDefinitieLijstController.
                cmbBron.Properties.TextEditStyle = TextEditStyles.Standard
                layouts.AddRange(GebruikerLijstController.InstanceGet.FetchAll)
                doelen.AddRange(TaakDefinitieLijstController.GetTaakLijsten)
            Case TaakSoort.Verschoon
                cmbBron.Properties.TextEditStyle = TextEditStyles.Standard
                Me.cmbBron.Enabled = False
                Me.cmbDoel.Enabled = False
            Case TaakSoort.Brief
                ' HideTextEditor lets the user only pick an existing layout, not type text.
                cmbBron.Properties.TextEditStyle = TextEditStyles.HideTextEditor
                layouts.AddRange((From l In ReserveringLayoutLijstController.InstanceGet.FetchAll Where l.LayoutType = LayoutType.Brief))
                ' The three mail kinds offer the same three placeholder targets.
                doelen.Add("[GastEmail]")
                doelen.Add("[FactuurEmail]")
                doelen.Add("[EigenaarEmail]")
            Case TaakSoort.MailOverzicht
                Me.cmbBron.Properties.TextEditStyle = TextEditStyles.HideTextEditor
                layouts.AddRange((From l In ReserveringLayoutLijstController.InstanceGet.FetchAll Where l.LayoutType = LayoutType.Overzicht))
                doelen.Add("[GastEmail]")
                doelen.Add("[FactuurEmail]")
                doelen.Add("[EigenaarEmail]")
            Case TaakSoort.MailKoppelDocument
                cmbBron.Properties.TextEditStyle = TextEditStyles.HideTextEditor
                layouts.AddRange(LayoutBriefLijstController.InstanceGet.FetchAll)
                doelen.Add("[GastEmail]")
                doelen.Add("[FactuurEmail]")
                doelen.Add("[EigenaarEmail]")
            Case TaakSoort.GoogleCalendar, TaakSoort.MailOpHerinnering, TaakSoort.Mail
                cmbBron.Properties.TextEditStyle = TextEditStyles.HideTextEditor
                ' Uses every node of the main form's report tree whose ImageIndex is not 0. The
                ' resulting ReportItem carries the name stored later in the Report property of the
                ' definition.
                For Each node In frmMain.TreeReports.NodesIterator.All()
                    If node.ImageIndex <> 0 Then
                        ' A node with a non-zero-indexed parent gets a " - " prefix in its visible
                        ' name. Its report name is the definition of the item type, then an
                        ' underscore, then the item ID; for example, ID 7 gives a name ending in
                        ' "_7".
                        If node.ParentNode IsNot Nothing AndAlso node.ParentNode.ImageIndex <> 0 Then
                            layouts.Add(New ReportItem With {.Naam = " - " & node.GetDisplayText("Naam"), .ReportNaam = Garrofen.Business.Interfaces.Models.ReportDefinitions.GetDefinitionByType(CType(node.Tag, AnalyseItem).Type).ToString & "_" & CType(node.Tag, AnalyseItem).ID.ToString})
                        Else
                            layouts.Add(New ReportItem With {.Naam = node.GetDisplayText("Naam"), .ReportNaam = Garrofen.Business.Interfaces.Models.ReportDefinitions.GetDefinitionByType(node.Tag)})
                        End If
                    End If
                Next
        End Select

        ' The lists are replaced only after the select, so the UpdateView selection that follows
        ' searches the new items.
        Me.cmbBron.Properties.Items.Clear()
        For Each l In layouts
            Me.cmbBron.Properties.Items.Add(l)
        Next
        Me.cmbDoel.Properties.Items.Clear()
        For Each d In doelen
            Me.cmbDoel.Properties.Items.Add(d)
        Next
    End Sub

    Public Property DisableNotify As Boolean Implements IObserver(Of TaakDefinitie, ViewUpdateArgs).DisableNotify

    Public Sub UpdateView(observable As TaakDefinitie, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of TaakDefinitie, ViewUpdateArgs).UpdateView
        varInViewUpdate = True

        ' Activation fields for which the Termijn and Aantal term units are removed from the term
        ' combo.
        Dim niet As [Enum]() = {TaakVeld.Aantal, TaakVeld.Termijn, TaakVeld.VoorNa, TaakVeld.Datum, TaakVeld.UitvoerDatum, TaakVeld.Bedrag, TaakVeld.OpmerkingIntern, TaakVeld.BetaalDatum, TaakVeld.Resterend}

        Dim niettermijn As [Enum]() = {TaakTermijn.Termijn, TaakTermijn.Aantal}
        Dim activeringtijden As [Enum]() = If(niet.Contains(observable.ActiefVeld), niettermijn, Nothing)
        ' SluitingVeld may be empty. GetValueOrDefault then tests the enum's zero value against
        ' the exclusion list.
        Dim sluitingtijden As [Enum]() = If(niet.Contains(observable.SluitingVeld.GetValueOrDefault()), niettermijn, Nothing)
        ' Fields hidden from both field combos for the GoogleCalendar, MailOpHerinnering and Mail
        ' kinds. Every other kind only hides Geen.
        Dim niet2 As [Enum]() = {TaakVeld.Aantal, TaakVeld.Termijn, TaakVeld.VoorNa, TaakVeld.Datum, TaakVeld.Activering, TaakVeld.SluitVoorDatum, TaakVeld.Sluiting, TaakVeld.UitvoerDatum, TaakVeld.Bedrag, TaakVeld.OpmerkingIntern, TaakVeld.Resterend, TaakVeld.Betaling, TaakVeld.Locatie}
        ' All enum combos are rebuilt on every update, because their exclusions depend on the
        ' current kind and fields. This must happen before their EditValue is set below.
        FillWithEnum(Me.cmbTaak, GetType(TaakSoort))
        FillWithEnum(Me.cmbActiveringTermijn, GetType(TaakTermijn), activeringtijden)
        FillWithEnum(Me.cmbActiveringVoorNa, GetType(TaakVoorNa))
        FillWithEnum(Me.cmbActiveringVeld, GetType(TaakVeld), If((observable.TaakSoort = TaakSoort.GoogleCalendar) Or (observable.TaakSoort = TaakSoort.MailOpHerinnering) Or (observable.TaakSoort = TaakSoort.Mail), niet2, New [Enum]() {TaakVeld.Geen}))
        FillWithEnum(Me.cmbSluitingTermijn, GetType(TaakTermijn), sluitingtijden)
        FillWithEnum(Me.cmbSluitingVoorNa, GetType(TaakVoorNa))
        FillWithEnum(Me.cmbSluitingVeld, GetType(TaakVeld), If((observable.TaakSoort = TaakSoort.GoogleCalendar) Or (observable.TaakSoort = TaakSoort.MailOpHerinnering) Or (observable.TaakSoort = TaakSoort.Mail), niet2, New [Enum]() {TaakVeld.Geen}))
        FillWithEnum(Me.cmbHerhalingTermijn, GetType(TaakTermijn))
        ' Runs before the source selection below, so cmbBron holds the items for this kind when it
        ' is searched.
        FillBron(observable.TaakSoort)

        ' Any exception while copying values is caught, and Finally still clears the guard, so
        ' later user edits reach the controller.
        Try
            Me.txtNaam.EditValue = observable.Naam
            ' Repetition and closing are editable only when Herhaling is on and the activation
            ' field is not BetaalDatum, Resterend, Locatie or Betaling. For example, Herhaling
            ' True with ActiefVeld Locatie gives False and disables all six editors.
            Dim lenh = observable.Herhaling AndAlso observable.ActiefVeld <> TaakVeld.BetaalDatum AndAlso observable.ActiefVeld <> TaakVeld.Resterend AndAlso observable.ActiefVeld <> TaakVeld.Locatie AndAlso observable.ActiefVeld <> TaakVeld.Betaling
            Me.txtHerhalingAantal.Enabled = lenh
            Me.cmbHerhalingTijdstip.Enabled = lenh
            Me.txtSluitingAantal.Enabled = lenh
            Me.cmbSluitingTermijn.Enabled = lenh
            Me.cmbSluitingVoorNa.Enabled = lenh
            Me.cmbSluitingVeld.Enabled = lenh
            Me.txtExpression.Text = observable.Uitsluiting
            Me.cmbTaak.EditValue = observable.TaakSoort
            Me.dtActiefVanaf.EditValue = observable.ActiefVanaf
            ' The start/stop toggle shows the opposite action. A started task shows the stop image
            ' and text.
            If (observable.Gestart = True) Then
                Me.chkStartStop.Checked = True
                Me.chkStartStop.ImageOptions.Image = My.Resources.media_stop_red
                Me.chkStartStop.Text = ResourceStrings.Stop
            Else
                Me.chkStartStop.Checked = False
                Me.chkStartStop.ImageOptions.Image = My.Resources.media_play
                Me.chkStartStop.Text = ResourceStrings.Start
            End If

            ' The exclusion expression is hidden when the activation field is Geen or BetaalDatum.
            If (observable.ActiefVeld = TaakVeld.Geen) OrElse (observable.ActiefVeld = TaakVeld.BetaalDatum) Then
                Me.btnUitsluiting.Visible = False
                Me.txtExpression.Visible = False
            Else
                Me.btnUitsluiting.Visible = True
                Me.txtExpression.Visible = True
            End If

            ' With neither a target ID nor a report name, the source is cleared. Otherwise a
            ' report name takes precedence over the TaakDoel ID.
            If (observable.TaakDoel = 0 AndAlso String.IsNullOrWhiteSpace(observable.Report)) Then
                Me.cmbBron.EditValue = Nothing
            Else
                If Not String.IsNullOrWhiteSpace(observable.Report) Then
                    For Each item In Me.cmbBron.Properties.Items
                        ' Case-insensitive under Option Compare Text. If no item matches, the
                        ' previous EditValue stays.
                        If CType(item, ReportItem).ReportNaam = observable.Report Then
                            Me.cmbBron.EditValue = item
                            Exit For
                        End If
                    Next
                Else

                    For Each item In Me.cmbBron.Properties.Items
                        ' Entity sources are matched by ID against TaakDoel.
                        If CType(item, IBusinessEntity).ID = observable.TaakDoel Then
                            Me.cmbBron.EditValue = item
                            Exit For
                        End If
                    Next
                End If
            End If
            Me.cmbDoel.EditValue = observable.TaakDoelWaarde
            Me.txtActiveringAantal.EditValue = observable.ActiefAantal
            Me.cmbActiveringTermijn.EditValue = observable.ActiefTermijn
            Me.cmbActiveringVoorNa.EditValue = observable.ActiefVoorNa
            Me.cmbActiveringVeld.EditValue = observable.ActiefVeld
            Me.chkHerhalen.Checked = observable.Herhaling
            Me.txtHerhalingAantal.EditValue = observable.HerhalingAantal
            Me.cmbHerhalingTijdstip.EditValue = observable.HerhalingTijdstip
            Me.cmbHerhalingTermijn.EditValue = observable.HerhalingTermijn
            Me.txtSluitingAantal.EditValue = observable.SluitingAantal
            Me.cmbSluitingTermijn.EditValue = observable.SluitingTermijn
            Me.cmbSluitingVoorNa.EditValue = observable.SluitingVoorNa
            Me.cmbSluitingVeld.EditValue = observable.SluitingVeld
            ' The reservation cache is rebuilt in one batch fetch only after a CRUD action, keyed
            ' by reservation ID. Other updates keep it and let the Description column fill any
            ' gaps.
            If viewUpdateArgs.IsCrudActie Then
                _reservations = ReserveringLijstController.FetchByIDs((From t In observable.Taken Where t.ReservationId.HasValue Select t.ReservationId.Value).ToArray()).ToDictionary(Function(t) t.ID)
            End If
            ' Setting the data source raises DataSourceChanged, which lays out the grid columns.
            Me.GridControl1.DataSource = varController.GetTaken
        Catch ex As Exception

        Finally
            varInViewUpdate = False
        End Try

    End Sub

    ''' <summary>
    ''' Combo item for a report. ToString returns Naam, so the combo shows the name while ReportNaam
    ''' is what gets stored.
    ''' </summary>
    Private Class ReportItem
        Public Property Naam As String
        Public Property ReportNaam As String
        Public Overrides Function ToString() As String
            Return Naam
        End Function
    End Class
    Private Sub GridViewHistorie_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' A handle of 0 or more means a real data row is focused, not a group or special row.
        If (Me.GridView1.FocusedRowHandle >= 0 AndAlso e.KeyCode = Keys.Enter) Then OpenItem()
    End Sub

    Private Sub GridViewHistorie_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridView1.RowClick
        If (e.Clicks > 1) Then OpenItem()
    End Sub

    ''' <summary>
    ''' Each handler below follows one pattern: return while the view is being filled, otherwise
    ''' send the editor's current value to the matching controller method.
    ''' </summary>
    Private Sub txtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigNaam(Me.txtNaam.EditValue)
    End Sub

    Private Sub chkHerhalen_CheckedChanged(sender As Object, e As EventArgs) Handles chkHerhalen.CheckedChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigHerhalen(Me.chkHerhalen.Checked)
    End Sub

    Private Sub cmbTaak_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTaak.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigTaak(Me.cmbTaak.EditValue)
    End Sub

    ''' <summary>
    ''' A ReportItem sets the report name, and any other object is treated as an entity whose ID
    ''' becomes the source. An empty value, or any exception such as a failed cast, sets the source
    ''' to 0.
    ''' </summary>
    Private Sub cmbBron_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBron.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        Try

            If TypeOf Me.cmbBron.EditValue Is ReportItem Then
                varController.WijzigReport(CType(Me.cmbBron.EditValue, ReportItem).ReportNaam)
            ElseIf Me.cmbBron.EditValue IsNot Nothing Then
                varController.WijzigBron(CType(Me.cmbBron.EditValue, IBusinessEntity).ID)
            Else
                varController.WijzigBron(0)
            End If

        Catch ex As Exception
            varController.WijzigBron(0)
        End Try
    End Sub

    Private Sub cmbDoel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDoel.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigDoel(Me.cmbDoel.EditValue)
    End Sub

    Private Sub txtActiveringAantal_EditValueChanged(sender As Object, e As EventArgs) Handles txtActiveringAantal.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigActiveringAantal(Me.txtActiveringAantal.EditValue)
    End Sub

    Private Sub cmbActiveringTermijn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbActiveringTermijn.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigActiveringTermijn(Me.cmbActiveringTermijn.EditValue)
    End Sub

    Private Sub cmbActiveringVoorNa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbActiveringVoorNa.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigActiveringVoorNa(Me.cmbActiveringVoorNa.EditValue)
    End Sub

    Private Sub cmbActiveringVeld_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbActiveringVeld.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigActiveringVeld(Me.cmbActiveringVeld.EditValue)
    End Sub

    Private Sub txtHerhalingAantal_EditValueChanged(sender As Object, e As EventArgs) Handles txtHerhalingAantal.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        ' An empty editor sends Nothing on purpose, so the controller receives an explicit clear.
        If Me.txtHerhalingAantal.EditValue IsNot Nothing Then
            varController.WijzigHerhalingAantal(Me.txtHerhalingAantal.EditValue)
        Else
            varController.WijzigHerhalingAantal(Nothing)
        End If

    End Sub

    Private Sub cmbHerhalingTermijn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbHerhalingTermijn.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        ' The check uses SelectedItem, but EditValue is what gets sent. An empty selection sends
        ' Nothing.
        If Me.cmbHerhalingTermijn.SelectedItem IsNot Nothing Then
            varController.WijzigHerhalingTermijn(Me.cmbHerhalingTermijn.EditValue)
        Else
            varController.WijzigHerhalingTermijn(Nothing)
        End If
    End Sub

    Private Sub cmbHerhalingTijdstip_EditValueChanged(sender As Object, e As EventArgs) Handles cmbHerhalingTijdstip.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        If Me.cmbHerhalingTijdstip.EditValue IsNot Nothing Then
            varController.WijzigHerhalingTijdstip(Me.cmbHerhalingTijdstip.EditValue)
        Else
            varController.WijzigHerhalingTijdstip(Nothing)
        End If
    End Sub

    Private Sub txtSluitingAantal_EditValueChanged(sender As Object, e As EventArgs) Handles txtSluitingAantal.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        If Me.txtSluitingAantal.EditValue IsNot Nothing Then
            varController.WijzigSluitingAantal(Me.txtSluitingAantal.EditValue)
        Else
            varController.WijzigSluitingAantal(Nothing)
        End If
    End Sub

    Private Sub cmbSluitingTermijn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSluitingTermijn.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        If Me.cmbSluitingTermijn.SelectedItem IsNot Nothing Then
            varController.WijzigSluitingTermijn(Me.cmbSluitingTermijn.EditValue)
        Else
            varController.WijzigSluitingTermijn(Nothing)
        End If

    End Sub

    Private Sub cmbSluitingVoorNa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSluitingVoorNa.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        If Me.cmbSluitingVoorNa.SelectedItem IsNot Nothing Then
            varController.WijzigSluitingVoorNa(Me.cmbSluitingVoorNa.EditValue)
        Else
            varController.WijzigSluitingVoorNa(Nothing)
        End If
    End Sub

    Private Sub cmbSluitingVeld_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSluitingVeld.SelectedIndexChanged
        If varInViewUpdate = True Then Exit Sub
        If Me.cmbSluitingVeld.SelectedItem IsNot Nothing Then
            varController.WijzigSluitingVeld(Me.cmbSluitingVeld.EditValue)
        Else
            varController.WijzigSluitingVeld(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The toggle's image and text are not changed here; they change when the controller calls
    ''' UpdateView again.
    ''' </summary>
    Private Sub chkStartStop_CheckedChanged(sender As Object, e As EventArgs) Handles chkStartStop.CheckedChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigGestart(Me.chkStartStop.Checked)
    End Sub
    ''' <summary>
    ''' Cache of reservations by ID, shared by UpdateView, which fills it in bulk, and the unbound
    ''' Description column, which fills it per row.
    ''' </summary>
    Private _reservations As New Dictionary(Of Integer, Reservering)

    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControl1.DataSourceChanged
        ' The throwaway instance exists only so NameOf can give the property names to match column
        ' field names against.
        Dim t As New Taak
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            Select Case col.FieldName
                Case NameOf(t.Uitgevoerd)
                    col.VisibleIndex = 0
                    col.Caption = ResourceStrings.Uitgevoerd
                Case NameOf(t.UitvoerDatum)
                    col.VisibleIndex = 1
                    Dim edit = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
                    ' The "g" mask shows general date and short time, and UseMaskAsDisplayFormat
                    ' applies it to display as well as editing.
                    edit.Mask.EditMask = "g"
                    edit.Mask.UseMaskAsDisplayFormat = True
                    col.ColumnEdit = edit
                    col.Caption = ResourceStrings.ExecutionDate & "(UTC)"
                Case NameOf(t.Geslaagd)
                    col.VisibleIndex = 2
                    col.Caption = ResourceStrings.Success
                Case NameOf(t.Resultaat)
                    col.VisibleIndex = 3
                    col.Caption = ResourceStrings.Result
                ' Every column except the four listed is hidden and removed from the customization
                ' form, so users cannot show it again.
                Case Else
                    col.Visible = False
                    col.OptionsColumn.ShowInCustomizationForm = False
            End Select
        Next col
        ' Unbound string column whose values come from GridView1_CustomUnboundColumnData. Sorting
        ' is turned off for it.
        Dim newCol As DevExpress.XtraGrid.Columns.GridColumn = GridView1.Columns.Add()
        newCol.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        newCol.Visible = True
        newCol.VisibleIndex = 4
        newCol.FieldName = "Description"
        newCol.Caption = My.Resources.UIStrings.Omschrijving
        newCol.OptionsColumn.ShowCaption = True
        newCol.OptionsColumn.AllowSize = True
        newCol.UnboundType = DevExpress.Data.UnboundColumnType.String
        newCol.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)
        GridView1.BestFitColumns()
    End Sub

    ''' <summary>
    ''' Fills the Description cell for each row. The reservation is taken from the cache or fetched
    ''' and cached one at a time.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        If e.Column.FieldName = "Description" AndAlso _reservations IsNot Nothing Then
            Dim taak = CType(e.Row, Taak)
            Dim omschrijving = ""
            If (taak.ReservationId.HasValue) Then
                ' A fetch that returns Nothing is cached too, so that reservation is not requested
                ' again. Its cell is then left without a value.
                If (_reservations.ContainsKey(taak.ReservationId.Value)) = False Then
                    _reservations.Add(taak.ReservationId.Value, ReserveringLijstController.FetchByID(taak.ReservationId.Value, ""))
                End If
                If _reservations(taak.ReservationId.Value) Is Nothing Then Exit Sub
                ' Gives the reservation number followed by arrival and departure dates in the
                ' short date pattern of the current culture.
                omschrijving = String.Format("Reservering {0} van {1:d} tot {2:d}", _reservations(taak.ReservationId.Value).Reserveringnummer, _reservations(taak.ReservationId.Value).Aankomstdatum, _reservations(taak.ReservationId.Value).Vertrekdatum)
            ElseIf (taak.PaymentId.HasValue) Then
                omschrijving = ""
            End If
            e.Value = omschrijving
        End If
    End Sub

    ''' <summary>
    ''' Opens the reservation of the focused task with this control's form as parent. Tasks without
    ''' a reservation do nothing, and any exception, such as no row being focused, is caught here.
    ''' </summary>
    Private Async Sub OpenItem()
        Try
            Dim taak = CType(Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle), Taak)
            If taak.ReservationId.HasValue Then
                usrReservering.OpenItem(taak.ReservationId.Value, Me.ParentForm, False)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub dtActiefVanaf_EditValueChanged(sender As Object, e As EventArgs) Handles dtActiefVanaf.EditValueChanged
        If varInViewUpdate = True Then Exit Sub
        varController.WijzigActiefVanaf(Me.dtActiefVanaf.EditValue)
    End Sub

    ''' <summary>
    ''' Picks the filter editor's field set from the activation field. Datum uses the payment shape
    ''' below, and everything else uses ReserveringenView.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles btnUitsluiting.Click
        Dim de As FilterEditor
        If CInt(Me.cmbActiveringVeld.EditValue) = TaakVeld.Datum Then
            de = New FilterEditor(New BetalingProperties, Me.txtExpression.Text)
        Else

            de = New FilterEditor(New ReserveringenView, Me.txtExpression.Text)
        End If
        ' Using disposes the dialog. The controller is told only on OK, and the txtExpression
        ' change itself has no handler that would report it.
        Using de
            If de.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Me.txtExpression.Text = de.Expression
                varController.WijzigUitsluiting(Me.txtExpression.Text)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Property shape the filter editor uses to list filterable fields for payments. The nested
    ''' ReserveringBetaling lets expressions also refer to reservation fields.
    ''' </summary>
    Private Class BetalingProperties
        Public Property Datum As Date
        Public Property Bedrag As Decimal
        Public Property Via As Integer
        Public Property Referentie As String
        Public Property ReserveringBetaling As New ReserveringenView
    End Class
End Class
