' Sets up the grid editors and the dynamic characteristics tab of the accommodation editor, and
' forwards user edits to the AccommodatieBeheerController. Lookup editors for cost codes,
' condition fields and condition types store integer keys in the grid cells. The CellValueChanged
' handlers read those keys back, turn row handles into data-source indexes and call the matching
' controller method. The constructor registers the control as an observer of the controller, and
' the IsReadOnly setter locks the whole control tree. Option Compare Text makes every string
' comparison in this file case-insensitive, including the Select Case on column field names.
Option Compare Text

Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors.Repository
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.XtraGrid.Views.Base
Imports Garrofen.Dto.Resources
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports Garrofen.Utils

Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Accommodatie, ViewUpdateArgs), IObserver(Of List(Of Taal), ViewUpdateArgs)

    Private Sub FillKosten()
        ' The shared editor is built only when at least one grid has an ExtraKosten column, so
        ' grids without that column keep their default editors.
        If Me.GridViewAccommodatieKosten.Columns.ColumnByFieldName("ExtraKosten") IsNot Nothing _
            OrElse Me.GridViewEindafrekeningRegels.Columns.ColumnByFieldName("ExtraKosten") IsNot Nothing Then
            ' ValueMember "ID" stores the cost entry's integer ID in the cell, which is the value
            ' the CellValueChanged handlers convert with CInt; AllowNullInput lets the user clear
            ' the cell to Nothing.
            Dim rip = New RepositoryItemLookUpEdit With {
                .ValueMember = "ID",
                .DisplayMember = "Code",
                .AllowNullInput = DefaultBoolean.True,
                .NullText = "",
                .DataSource = KostenLijstController.InstanceGet.FetchAll
                }
            rip.Columns.Clear()
            rip.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Code"))
            rip.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Group"))
            rip.AutoSearchColumnIndex = 0
            rip.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
            rip.AutoHeight = True

            If Me.GridViewAccommodatieKosten.Columns.ColumnByFieldName("ExtraKosten") IsNot Nothing Then
                ' Posting the editor and updating the row on every change commits the choice at
                ' once, so CellValueChanged reaches the controller without the user leaving the
                ' cell. Because one repository item serves both grids, when both columns exist
                ' both handlers run on each change.
                AddHandler rip.EditValueChanged, Sub(e, a)
                                                     Me.GridViewAccommodatieKosten.PostEditor()
                                                     Me.GridViewAccommodatieKosten.UpdateCurrentRow()
                                                 End Sub
                Me.GridViewAccommodatieKosten.Columns("ExtraKosten").ColumnEdit = rip
            End If

            If Me.GridViewEindafrekeningRegels.Columns.ColumnByFieldName("ExtraKosten") IsNot Nothing Then
                AddHandler rip.EditValueChanged, Sub(e, a)
                                                     Me.GridViewEindafrekeningRegels.PostEditor()
                                                     Me.GridViewEindafrekeningRegels.UpdateCurrentRow()
                                                 End Sub
                Me.GridViewEindafrekeningRegels.Columns("ExtraKosten").ColumnEdit = rip
            End If
        End If

    End Sub

    ''' <summary>
    ''' Combines an And/Or prefix with the localized comparison word, so OfGroterDan becomes "Of "
    ''' followed by the GroterDan text; any value outside the six cases gives an empty label.
    ''' </summary>
    Private Shared Function ConditieTypeToString(v As ConditieType) As String
        Select Case v
            Case ConditieType.KleinerDan
                Return $"En {My.Resources.UIStrings.KleinerDan}"
            Case ConditieType.GelijkAan
                Return $"En {My.Resources.UIStrings.GelijkAan}"
            Case ConditieType.GroterDan
                Return $"En {My.Resources.UIStrings.GroterDan}"
            Case ConditieType.OfKleinerDan
                Return $"Of {My.Resources.UIStrings.KleinerDan}"
            Case ConditieType.OfGelijkAan
                Return $"Of {My.Resources.UIStrings.GelijkAan}"
            Case ConditieType.OfGroterDan
                Return $"Of {My.Resources.UIStrings.GroterDan}"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Date fields pass DateTime.Now as the format argument, so the label includes the moment the
    ''' list was built, formatted by the resource's placeholder. The label does not change until the
    ''' list is rebuilt. The day fields state that day numbering starts with Sunday as 0.
    ''' </summary>
    Private Shared Function ConditieVeldToString(v As ConditieVeld) As String
        Select Case v
            Case ConditieVeld.AantalNachten
                Return My.Resources.UIStrings.AantalNachten
            Case ConditieVeld.AantalPersonen
                Return My.Resources.UIStrings.AantalPersonen
            Case ConditieVeld.DatumAankomst
                Return String.Format(My.Resources.UIStrings.DatumAankomstJjjjmmddBijvoorbeeldX0YyyyMMd, DateTime.Now)
            Case ConditieVeld.DatumReservering
                Return String.Format(My.Resources.UIStrings.DatumReserveringJjjjmmddBijvoorbeeldX0Yyyy, DateTime.Now)
            Case ConditieVeld.DatumVertrek
                Return String.Format(My.Resources.UIStrings.DatumVertrekJjjjmmddBijvoorbeeldX0YyyyMMdd, DateTime.Now)
            Case ConditieVeld.AantalHuisdieren
                Return $"{My.Resources.UIStrings.Aantal} huisdieren"
            Case ConditieVeld.AantalKinderen
                Return $"{My.Resources.UIStrings.Aantal} kinderen"
            Case ConditieVeld.AantalJongeren
                Return $"{My.Resources.UIStrings.Aantal} jongeren"
            Case ConditieVeld.AantalVolwassen
                Return $"{My.Resources.UIStrings.Aantal} volwassenen"
            Case ConditieVeld.AantalSenior
                Return $"{My.Resources.UIStrings.Aantal} senior"
            Case ConditieVeld.AantalBaby
                Return $"{My.Resources.UIStrings.Aantal} baby"
            Case ConditieVeld.AankomstDag
                Return $"{My.Resources.UIStrings.Aankomst} ({ResourceStrings.Sunday} = 0)"
            Case ConditieVeld.VertrekDag
                Return $"{My.Resources.UIStrings.Vertrek} ({ResourceStrings.Sunday} = 0)"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Builds one (integer value, label) tuple per ConditieVeld member; Item1 is what the cell
    ''' stores and what GridViewAccommodatieKosten_CellValueChanged casts back to the enum.
    ''' </summary>
    Private Sub FillConditieVeld()
        If Me.GridViewAccommodatieKosten.Columns.ColumnByFieldName("ConditieVeld") IsNot Nothing Then
            Dim rip = New RepositoryItemLookUpEdit With {
                .ValueMember = "Item1",
                .DisplayMember = "Item2",
                .AllowNullInput = DefaultBoolean.True,
                .NullText = ""
            }
            Dim list = New List(Of Tuple(Of Integer, String))()
            For Each v In [Enum].GetValues(GetType(ConditieVeld))
                ' GetValues yields boxed enum values, which are converted to their underlying
                ' integer for Item1 and passed as the enum to the label function.
                list.Add(New Tuple(Of Integer, String)(v, ConditieVeldToString(v)))
            Next
            rip.DataSource = list

            rip.Columns.Clear()
            rip.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Item2"))
            rip.AutoSearchColumnIndex = 0
            rip.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
            rip.AutoHeight = True

            Me.GridViewAccommodatieKosten.Columns("ConditieVeld").ColumnEdit = rip
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as FillConditieVeld. The cell stores the integer Item1, and the
    ''' change handler turns that integer back into the enum with Enum.Parse.
    ''' </summary>
    Private Sub FillConditieType()
        If Me.GridViewAccommodatieKosten.Columns.ColumnByFieldName("ConditieType") IsNot Nothing Then
            Dim rip = New RepositoryItemLookUpEdit With {
                .ValueMember = "Item1",
                .DisplayMember = "Item2",
                .AllowNullInput = DefaultBoolean.True,
                .NullText = ""
            }
            Dim list = New List(Of Tuple(Of Integer, String))()
            For Each v In [Enum].GetValues(GetType(ConditieType))
                list.Add(New Tuple(Of Integer, String)(v, ConditieTypeToString(v)))
            Next
            rip.DataSource = list
            rip.Columns.Clear()
            rip.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Item2"))
            rip.AutoSearchColumnIndex = 0
            rip.SearchMode = DevExpress.XtraEditors.Controls.SearchMode.AutoComplete
            rip.AutoHeight = True

            Me.GridViewAccommodatieKosten.Columns("ConditieType").ColumnEdit = rip
        End If

    End Sub

    Friend Sub HistorieReserveringenBijwerken()
        ' Leaves the history grid untouched when no accommodation is loaded or the editor is
        ' read-only.
        If _controller.Accommomodatie IsNot Nothing AndAlso Not IsReadOnly Then
            Me.gridHistorie.DataSource = ReserveringLijstController.GetHistorieLijstAccommodatie(_controller.Accommomodatie.ID)
        End If
    End Sub

    Private Sub GridViewAccommodatieKosten_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewAccommodatieKosten.CellValueChanged
        ' A negative handle means the edit is not on a regular data row, for example the new-item
        ' row. UpdateCurrentRow commits that row to the data source first, and the focused handle
        ' then points at the real row.
        Dim rowHandle As Integer = e.RowHandle
        If rowHandle < 0 Then
            Me.GridViewAccommodatieKosten.UpdateCurrentRow()
            rowHandle = Me.GridViewAccommodatieKosten.FocusedRowHandle
        End If
        If rowHandle >= 0 Then
            ' Controller methods take the position in the underlying list. When sorting or
            ' grouping is active, row handles differ from that position, so the handle is
            ' translated first.
            Dim rij = Me.GridViewAccommodatieKosten.GetDataSourceRowIndex(rowHandle)
            Select Case e.Column.FieldName
                Case "ExtraKosten"
                    ' A cleared lookup arrives as Nothing, and CInt turns it into 0 here, unlike
                    ' the settlement grid, which passes Nothing on.
                    _controller.WijzigKostenCode(rij, CInt(e.Value))
                Case "Conditie"
                    _controller.WijzigConditie(rij, CBool(e.Value))
                Case "ConditieVeld"
                    _controller.WijzigConditieVeld(rij, CType(CInt(e.Value), ConditieVeld))
                Case "ConditieType"
                    ' The cell holds the integer Item1, so CStr gives a numeric string such as
                    ' "2", and Enum.Parse accepts numeric strings and returns the member with that
                    ' value.
                    Dim ct = CType([Enum].Parse(GetType(ConditieType), CStr(e.Value)), ConditieType)
                    _controller.WijzigConditieType(rij, ct)
                Case "ConditieWaarde"
                    _controller.WijzigConditieWaarde(rij, CDec(e.Value))
                Case Else
                    ' Any new editable column must get a Case here, or editing it throws.
                    Throw New InvalidOperationException("Kolom niet geimplementeerd")
            End Select
        End If
    End Sub


    Private Sub GridViewEindafrekeningRegels_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewEindafrekeningRegels.CellValueChanged
        Dim rowHandle As Integer = e.RowHandle
        If rowHandle < 0 Then
            Me.GridViewEindafrekeningRegels.UpdateCurrentRow()

            rowHandle = Me.GridViewEindafrekeningRegels.FocusedRowHandle
        End If
        If rowHandle >= 0 Then
            Dim rij = Me.GridViewEindafrekeningRegels.GetDataSourceRowIndex(rowHandle)
            Select Case e.Column.FieldName
                Case "ExtraKosten"
                    ' AllowNullInput on the shared cost editor can produce Nothing, which is
                    ' passed on as an explicit "no code" instead of being converted to 0.
                    If e.Value Is Nothing Then
                        _controller.WijzigEindafrekeningRegelCode(rij, Nothing)
                    Else
                        _controller.WijzigEindafrekeningRegelCode(rij, CInt(e.Value))
                    End If

                Case "Omschrijving"
                    _controller.WijzigEindafrekeningRegelOmschrijving(rij, CStr(e.Value))
                Case "ProvisiePercentage"
                    _controller.WijzigEindafrekeningRegelProvisiePercentage(rij, CDec(e.Value))
                Case "PrijsInclusief"
                    _controller.WijzigEindafrekeningRegelPrijsInclusief(rij, CDec(e.Value))
                Case "Datum"
                    _controller.WijzigEindafrekeningRegelDatum(rij, CDate(e.Value))
                Case Else
                    Throw New InvalidOperationException("Kolom niet geimplementeerd")
            End Select
        End If
    End Sub

    Public Sub New(controller As AccommodatieBeheerController)
        ' The parameterless constructor runs first so the controls exist before the controller can
        ' start notifying this instance through its IObserver implementations.
        Me.New()
        _controller = controller
        _controller.AddObserver(Me)
    End Sub

    Public Property IsReadOnly() As Boolean
        Get
            Return Me.varIsReadOnly
        End Get
        Set(value As Boolean)
            Me.varIsReadOnly = value
            ' Setting True locks the whole control tree; setting False only stores the flag and
            ' does not re-enable anything.
            If value Then
                SetReadOnly(Me)
                Me.txtMemo.ReadOnly = True
            End If
        End Set
    End Property


    Private Sub SetReadOnly(control As Control)
        ' Editors are checked before the generic container branch, so an editor with internal
        ' child controls becomes read-only instead of disabled.
        If TypeOf control Is DevExpress.XtraEditors.BaseEdit Then
            CType(control, DevExpress.XtraEditors.BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is DevExpress.XtraGrid.GridControl Then
            ' Grids are disabled as a whole rather than walked, so their inner controls are never
            ' visited.
            control.Enabled = False
        ElseIf control.Controls.Count > 0 Then
            For Each c As Control In control.Controls
                SetReadOnly(c)
            Next
            ' Containers are disabled after their children have been handled, so children already
            ' marked read-only also end up under a disabled parent.
            control.Enabled = False
        Else
            control.Enabled = False
        End If
    End Sub

    Private Sub DxErrorProvider1_GetErrorIcon(e As DevExpress.XtraEditors.DXErrorProvider.GetErrorIconEventArgs) Handles DxErrorProvider1.GetErrorIcon
        ' User1-type entries show a check icon instead of an error icon, which lets the provider
        ' mark fields as correct; other types keep the default icon.
        If e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.User1 Then
            e.ErrorIcon = My.Resources.check2
        End If
    End Sub

    Private Sub searchKenmerkenRoom_CustomDisplayText(sender As Object, e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs) Handles searchKenmerkenRoom.CustomDisplayText
        ' Relies on the DataSource being a List(Of Kenmerk), as FillKenmerkenTab sets it; another
        ' list type would make DirectCast throw. When the ID is not found, the default display
        ' text stays.
        If TypeOf e.Value Is Integer AndAlso Me.searchKenmerkenRoom.Properties.DataSource IsNot Nothing Then
            Dim id As Integer = CInt(e.Value)
            Dim gevondenKenmerk As Kenmerk = (From k In DirectCast(Me.searchKenmerkenRoom.Properties.DataSource, List(Of Kenmerk)) Where k.ID = id).FirstOrDefault
            If gevondenKenmerk IsNot Nothing Then
                e.DisplayText = $"{gevondenKenmerk.Naam}, {gevondenKenmerk.Groep}"
            End If
        End If
    End Sub

    Private Sub FillKenmerkenTab()
        If _controller Is Nothing OrElse _controller.Accommomodatie Is Nothing Then Return
        ' The tab is built only while it has no controls, so it is filled once per control
        ' instance and later calls do nothing.
        If Me.tabKenmerken.Controls.Count <= 0 Then
            Me.SuspendLayout()
            Me.tabKenmerken.SuspendLayout()
            Me.XtraTabControl1.SuspendLayout()
            ' Each Suspend/BeginUpdate is paired with a Resume/EndUpdate in the Finally block, so
            ' layout is resumed even if fetching or building throws.
            Me.XtraTabControl1.BeginUpdate()

            Try
                Dim kenmerkGroepen As New Dictionary(Of String, List(Of Kenmerk))
                Dim kenmerken As List(Of Kenmerk) = KenmerkenLijstController.InstanceGet.FetchAll(Me._controller.Accommomodatie.IsObject, False)
                ' The comparer writes back into the Kenmerk objects: Sortering 0 becomes
                ' Integer.MaxValue, so unordered items sort last, and equal values fall back to
                ' Naam. Example: "Zwembad" with 0 and "Balkon" with 5 sort as Balkon then Zwembad,
                ' and Zwembad keeps MaxValue afterwards.
                kenmerken.Sort(Function(k1, k2)
                                   If k1.Sortering = 0 Then
                                       k1.Sortering = Integer.MaxValue
                                   End If
                                   If k2.Sortering = 0 Then
                                       k2.Sortering = Integer.MaxValue
                                   End If

                                   Dim min As Integer = k1.Sortering.CompareTo(k2.Sortering)
                                   If min = 0 Then
                                       min = k1.Naam.CompareTo(k2.Naam)
                                   End If

                                   Return min
                               End Function
                              )
                For Each k In kenmerken
                    ' Items without a group are collected under the empty-string key, which is
                    ' shown as a header with no text.
                    Dim groep As String = If(k.Groep, "")
                    If kenmerkGroepen.ContainsKey(groep) = False Then kenmerkGroepen.Add(groep, New List(Of Kenmerk))
                    kenmerkGroepen(groep).Add(k)
                Next
                ' The search editor gets only items of kind Kenmerk. The filter runs after
                ' grouping, so the tab still shows every kind.
                kenmerken = kenmerken.Where(Function(k) k.Soort = KenmerkSoort.Kenmerk).ToList
                Me.searchKenmerkenRoom.Properties.DataSource = kenmerken
                Me.searchKenmerkenRoom.Properties.DisplayMember = "Naam"
                Me.searchKenmerkenRoom.Properties.ValueMember = "ID"
                Me.searchKenmerkenRoom.Properties.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.LiveResize
                Me.searchKenmerkenRoom.Properties.PopupSizeable = True
                Me.searchKenmerkenRoom.Properties.NullText = String.Empty

                FillKenmerkenForControl(Me.tabKenmerken, kenmerkGroepen, AddressOf AccommodatieKenmerkChanged)
            Finally
                Me.tabKenmerken.ResumeLayout()
                Me.XtraTabControl1.ResumeLayout()
                Me.XtraTabControl1.EndUpdate()
                Me.ResumeLayout()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Uses two passes. The first adds group headers and item labels and records the widest label.
    ''' The second places each editor at that width plus 30 scaled pixels. Editors start at 18
    ''' instead of 20 and step 30 per group, where labels step 10 plus 20. Worked through, the first
    ''' group header sits at 30, its first label at 50 and its first editor at 48. The next group
    ''' after two items has its header at 100, its label at 120 and its editor at 118. Every editor
    ''' therefore sits 2 pixels above its label.
    ''' </summary>
    Private Sub FillKenmerkenForControl(panel As Control, kenmerken As Dictionary(Of String, List(Of Kenmerk)), handler As EventHandler)
        Try
            panel.SuspendLayout()
            panel.Controls.Clear()

            Dim top As Integer = DrawingUtils.PixelsToScreen(20)
            Dim maxLabelBreedte As Integer
            Dim lbl As DevExpress.XtraEditors.LabelControl
            For Each groep In kenmerken
                top += DrawingUtils.PixelsToScreen(10)
                lbl = New DevExpress.XtraEditors.LabelControl()
                panel.Controls.Add(lbl)
                lbl.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
                lbl.Left = DrawingUtils.PixelsToScreen(20)
                lbl.Top = top
                lbl.Text = groep.Key
                lbl.Font = New Font(lbl.Font, FontStyle.Bold)
                maxLabelBreedte = Math.Max(maxLabelBreedte, lbl.CalcBestSize().Width)
                top += DrawingUtils.PixelsToScreen(20)

                For Each k In groep.Value
                    lbl = New DevExpress.XtraEditors.LabelControl()
                    panel.Controls.Add(lbl)
                    With lbl
                        .AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
                        .Left = DrawingUtils.PixelsToScreen(20)
                        .Top = top
                        ' Items of kind Kenmerk get an empty label because their editor shows the
                        ' name itself; the label is still added so the row spacing stays the same.
                        If k.Soort <> KenmerkSoort.Kenmerk Then
                            .Text = k.Naam
                        End If
                        maxLabelBreedte = Math.Max(maxLabelBreedte, lbl.CalcBestSize().Width)
                    End With
                    top += DrawingUtils.PixelsToScreen(20)
                Next
            Next

            top = DrawingUtils.PixelsToScreen(18)
            For Each groep In kenmerken
                top += DrawingUtils.PixelsToScreen(30)

                For Each k In groep.Value
                    Dim editor As DevExpress.XtraEditors.BaseEdit = UIHelper.GetEditorForKenmerkSoort(CType(k.Soort, KenmerkSoort))
                    ' Tag carries the Kenmerk, so whatever handles EditValueChanged can reach the
                    ' changed item through the sender.
                    editor.Tag = k
                    If k.Soort = KenmerkSoort.Kenmerk Then
                        editor.Text = k.Naam
                        ' Only kind Kenmerk editors are sized to their text; other kinds keep the
                        ' width the helper gave them.
                        editor.Width = editor.CalcBestSize().Width
                    End If
                    panel.Controls.Add(editor)
                    ' The handler is attached after the editor is created and before any value is
                    ' loaded, so setting values later raises EditValueChanged.
                    AddHandler editor.EditValueChanged, handler
                    editor.Left = maxLabelBreedte + DrawingUtils.PixelsToScreen(30)
                    editor.Top = top
                    top += DrawingUtils.PixelsToScreen(20)
                Next
            Next
        Finally
            panel.ResumeLayout()
        End Try
    End Sub

End Class
