' Builds a panel of check-box filters from feature records and raises events whenever a filter
' input or the date changes. FillKenmerken loads the features, keeps those marked for filtering,
' sorts and groups them, then lays out bold group headings and, in a second pass, one check editor
' per check-type feature. Each editor is wired to DefaultValueChanged and carries its Kenmerk in
' Tag. ActivatedFilters reads the IDs back from the checked editors in the same panel, so it
' reflects only what the last FillKenmerken call built.
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Utils
Imports DevExpress.XtraEditors

Public Class usrFilter
    ''' <summary>
    ''' Raised by the generated feature editors and by each fixed input below, except the start
    ''' date.
    ''' </summary>
    Public Event FilterChanged As EventHandler
    ''' <summary>
    ''' Raised only when cmbDateTime changes.
    ''' </summary>
    Public Event DateChanged As EventHandler
    ''' <summary>
    ''' Set by FillKenmerken to the filter-enabled features in display order.
    ''' </summary>
    Public Property Kenmerken As List(Of Kenmerk)
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        lblNaam.Text = My.Resources.UIStrings.Accommodatie
        lblAantalPersonen.Text = My.Resources.UIStrings.AantalPersonen1

        lblAantalHuisdieren.Text = My.Resources.UIStrings.AantalHuisdieren
        chkIngechecked.Text = My.Resources.UIStrings.Ingechecked
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Shared handler for every generated feature editor, so any tick or untick becomes a
    ''' FilterChanged.
    ''' </summary>
    Private Sub DefaultValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent FilterChanged(Me, e)
    End Sub

    Public Sub FillKenmerken(ByVal isObject As Boolean)
        Me.SuspendLayout()
        PanelControl1.SuspendLayout()
        ' Clearing first means a repeated call replaces the old editors instead of stacking new
        ' ones under them.
        PanelControl1.Controls.Clear()
        Dim uwLabel As LabelControl
        ' Voor de indeling van de kenmerken
        Dim top As Integer = DrawingUtils.PixelsToScreen(20) 'start van de stackpanel
        Dim gsize As Integer = 0 'max breedte
        'Kenmerken toevoegen
        Dim kenmerkGroep As Dictionary(Of String, List(Of Kenmerk)) = New Dictionary(Of String, List(Of Kenmerk))
        Try
            Dim kenmerkenLijst As List(Of Kenmerk) = KenmerkenLijstController.InstanceGet().FetchAll(isObject, False)
            Kenmerken = kenmerkenLijst.Where(Function(k) k.UseForFilter).ToList
            ' Sortering 0 counts as "last", because it is overwritten with MaxValue on the Kenmerk
            ' objects themselves. Ties are broken by name. Example: B(0), C(2), A(2) sorts to A,
            ' C, B.
            Kenmerken.Sort(Function(k1, k2)
                               If k1.Sortering = 0 Then
                                   k1.Sortering = Integer.MaxValue
                               End If
                               If k2.Sortering = 0 Then
                                   k2.Sortering = Integer.MaxValue
                               End If
                               Dim resultaat As Integer = k1.Sortering.CompareTo(k2.Sortering)
                               If resultaat = 0 Then
                                   resultaat = k1.Naam.CompareTo(k2.Naam)
                               End If
                               Return resultaat
                           End Function)

            For Each kenmerkItem As Kenmerk In Kenmerken
                ' A feature with no Groep goes under the empty key, so all ungrouped features
                ' share one heading with blank text.
                Dim kenmerkKey As String = If(kenmerkItem.Groep, "")
                If Not kenmerkGroep.ContainsKey(kenmerkKey) Then kenmerkGroep.Add(kenmerkKey, New List(Of Kenmerk))
                kenmerkGroep(kenmerkKey).Add(kenmerkItem)
            Next

            For Each groep In kenmerkGroep
                ' A group with no check-type feature gets no heading here and no editors in the
                ' second pass, which keeps the two passes in step.
                If groep.Value.Any(Function(k) k.Soort = KenmerkSoort.Check) Then

                    ' Before PixelsToScreen scaling, each group adds 10 and then 20 for its
                    ' heading. Worked example for a first group with two checks: the heading sits
                    ' at 30, the item rows at 50 and 70, and top ends at 90.
                    top += DrawingUtils.PixelsToScreen(10)
                    uwLabel = New LabelControl
                    PanelControl1.Controls.Add(uwLabel)
                    With uwLabel
                        .AutoSizeMode = LabelAutoSizeMode.Horizontal
                        .Left = DrawingUtils.PixelsToScreen(20)
                        .Top = top
                        .Text = groep.Key
                        .UseMnemonic = False

                        .Font = New Font(.Font, FontStyle.Bold)
                    End With
                    gsize = Math.Max(gsize, DrawingUtils.PixelsToScreen(uwLabel.CalcBestSize().Width))
                    top += DrawingUtils.PixelsToScreen(20)
                    For Each kenmerkItem In groep.Value
                        If kenmerkItem.Soort = KenmerkSoort.Check Then
                            ' An untitled label is placed for each check-type feature, so that
                            ' every row advances top by 20 as in the editor pass.
                            uwLabel = New LabelControl
                            PanelControl1.Controls.Add(uwLabel)
                            With uwLabel
                                .AutoSizeMode = LabelAutoSizeMode.Horizontal
                                .Left = DrawingUtils.PixelsToScreen(20)
                                .Top = top
                                .UseMnemonic = False

                                If kenmerkItem.Soort <> KenmerkSoort.Check Then
                                    .Text = kenmerkItem.Naam
                                End If
                            End With
                            gsize = Math.Max(gsize, uwLabel.CalcBestSize().Width)

                            top += DrawingUtils.PixelsToScreen(20)
                        End If
                    Next
                End If
            Next

            ' De bijbehorende kenmerk editors toevoegen
            top = DrawingUtils.PixelsToScreen(18)
            Dim ed As BaseEdit
            For Each groep In kenmerkGroep
                If groep.Value.Any(Function(k) k.Soort = KenmerkSoort.Check) Then
                    ' The editor pass starts at 18 and adds 30 per group. In the same example the
                    ' editors land at 48 and 68, two units above the label rows at 50 and 70.
                    top += DrawingUtils.PixelsToScreen(30)
                    For Each kenmerkItem As Kenmerk In groep.Value
                        If kenmerkItem.Soort = KenmerkSoort.Check Then
                            ed = UIHelper.GetEditorForKenmerkSoort(kenmerkItem.Soort)
                            ' ActivatedFilters depends on this Tag to map a checked box back to
                            ' its feature ID.
                            ed.Tag = kenmerkItem
                            If kenmerkItem.Soort = KenmerkSoort.Check Then  'alleen bij checkbox breedte instellen
                                ed.Text = kenmerkItem.Naam
                                ' The box is sized to its caption, so the whole feature name
                                ' shows.
                                ed.Width = DrawingUtils.PixelsToScreen(ed.CalcBestSize().Width)
                            End If
                            PanelControl1.Controls.Add(ed)
                            AddHandler ed.EditValueChanged, AddressOf DefaultValueChanged
                            ed.Left = DrawingUtils.PixelsToScreen(40)
                            ed.Top = top
                            top += DrawingUtils.PixelsToScreen(20)
                        End If
                    Next
                End If
            Next
        Finally
            ' Runs even when the fetch throws, so the layout is never left suspended; the
            ' exception still propagates.
            Me.ResumeLayout()
            PanelControl1.ResumeLayout()
        End Try
    End Sub

    Public ReadOnly Property ActivatedFilters As List(Of Integer)
        Get
            ' Holds the IDs of checked CheckEdits in panel order. The list is empty when nothing
            ' is checked or before FillKenmerken has run.
            Dim resultaat As New List(Of Integer)
            For Each ctrl As Control In PanelControl1.Controls
                If TypeOf ctrl Is CheckEdit AndAlso CType(ctrl, CheckEdit).Checked Then
                    'Filter toevoegen
                    resultaat.Add(CType(ctrl.Tag, Kenmerk).ID)
                End If
            Next
            Return resultaat
        End Get
    End Property

    Private Sub cmbFilterSoort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFilterSoort.SelectedIndexChanged
        ' Only selection index 1 shows cmbTotEnMet; any other index hides it.
        If cmbFilterSoort.SelectedIndex = 1 Then
            cmbTotEnMet.Visible = True
        Else
            cmbTotEnMet.Visible = False
        End If
        RaiseEvent FilterChanged(Me, e)
    End Sub

    Private Sub cmbDateTime_EditValueChanged(sender As Object, e As EventArgs) Handles cmbDateTime.EditValueChanged
        ' Copying the start date into cmbTotEnMet can fire that editor's handler, which raises
        ' FilterChanged before DateChanged is raised here.
        cmbTotEnMet.EditValue = cmbDateTime.EditValue
        RaiseEvent DateChanged(Me, e)
    End Sub

    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles TextEdit1.EditValueChanged
        RaiseEvent FilterChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Wired to CheckStateChanged, so every state change of the box raises FilterChanged.
    ''' </summary>
    Private Sub chkIngechecked_CheckedChanged(sender As Object, e As EventArgs) Handles chkIngechecked.CheckStateChanged
        RaiseEvent FilterChanged(Me, e)
    End Sub

    Private Sub txtHuisdieren_EditValueChanged(sender As Object, e As EventArgs) Handles txtHuisdieren.EditValueChanged
        RaiseEvent FilterChanged(Me, e)
    End Sub

    Private Sub txtPersonen_EditValueChanged(sender As Object, e As EventArgs) Handles txtPersonen.EditValueChanged
        RaiseEvent FilterChanged(Me, e)
    End Sub


    Private Sub cmbTotEnMet_EditValueChanged(sender As Object, e As EventArgs) Handles cmbTotEnMet.EditValueChanged
        RaiseEvent FilterChanged(Me, e)
    End Sub
End Class
