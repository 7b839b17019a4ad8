' A dialog for editing one reservation group: its name per language, its twelve monthly targets
' for the current or the next year, and which other groups it is linked to. The constructor
' creates a controller for the group and sets the captions, and Load then fills the tabs, name,
' targets and link list while varInViewUpdate is set. After that, each edit is passed straight to
' one of the controller's Wijzig methods together with _groep. OK writes the checked links back
' into the group and calls UpdateGroep, while Cancel closes without calling it.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Public Class frmGroepVertalingen
    ''' <summary>
    ''' The group being edited; every change handler passes this same instance to the controller.
    ''' </summary>
    Private ReadOnly _groep As ReserveringGroep

    Private varController As ReserveringGroepBeheerController

    ''' <summary>
    ''' True while code fills the controls, so the TextChanged and EditValueChanged handlers do not
    ''' send those values to the controller as user edits.
    ''' </summary>
    Private varInViewUpdate As Boolean = False

    Public Sub New(groep As ReserveringGroep)
        MyBase.New
        _groep = groep
        Call InitializeComponent()

        ' Refresh runs here, before Load enumerates varController.ReserveringGroep to build the
        ' link list.
        varController = New ReserveringGroepBeheerController(groep.IsObject)
        varController.Refresh()

        ' The caption is the translated group name followed by the ID in brackets, e.g. " (42)"
        ' for ID 42.
        Me.Text = String.Format(My.Resources.UIStrings.VertaalGroepX0, groep.Naam) & String.Format(" ({0})", groep.ID)
        btnOk.Text = My.Resources.UIStrings.Ok
        btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        ' Off means the current year and On means the next year; FillTargets and every month
        ' handler read this same switch to choose which set of targets they use.
        ToggleSwitch1.Properties.OffText = Garrofen.Dto.Resources.ResourceStrings.TargetsDitJaar & String.Format(" ({0})", Date.Now.Year)
        ToggleSwitch1.Properties.OnText = Garrofen.Dto.Resources.ResourceStrings.TargetsVolgendJaar & String.Format(" ({0})", Date.Now.Year + 1)
        LabelControl13.Text = String.Format("ID: {0}", groep.ID)


    End Sub

    Private Sub frmGroepVertalingen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Stays set for the whole load: adding tabs and setting the name text raise events whose
        ' handlers would otherwise call the controller.
        varInViewUpdate = True
        GenerateLandenTabs(TaalLijstController.InstanceGet().FetchAll())
        ' Reads the selected tab's Tag, so at least one language tab must exist at this point.
        SetOmschrijvingActiveTab()
        FillTargets()

        'Fill controls for linking
        Dim gekoppeldeGroepen As New List(Of Integer)
        ' A comma-separated list of IDs; entries that are not integers are skipped, e.g. "3, x,7"
        ' gives 3 and 7, and an empty string gives no IDs.
        Dim sourceIDs As String = _groep.ConnectedGroupsForMyEnvironment
        For Each v In sourceIDs.Split(","c)
            Dim value = v.Trim
            Dim numericValue As Integer = 0
            If Integer.TryParse(value, numericValue) Then
                gekoppeldeGroepen.Add(Integer.Parse(v.Trim))
            End If
        Next

        ' Adds every group except this one, so a group cannot be linked to itself; a group is
        ' pre-checked when its ID was in the stored list.
        For Each groep In varController.ReserveringGroep
            If groep.ID <> _groep.ID Then
                Dim index = CheckedListBoxControl1.Items.Add(groep)
                If gekoppeldeGroepen.Contains(groep.ID) Then
                    CheckedListBoxControl1.Items(index).CheckState = CheckState.Checked
                End If
            End If
        Next

        ' When BoekenPerGroep is off, the list is hidden and the form shrinks by its width, but it
        ' is still filled, so OK still saves its checked items.
        If Not InstellingenBeheerController.InstanceGet().GetObservableObject().BoekenPerGroep Then
            Me.Width -= CheckedListBoxControl1.Width
            CheckedListBoxControl1.Visible = False
        End If
        varInViewUpdate = False
    End Sub

    ''' <summary>
    ''' The switch chooses the source: off loads the current-year targets and on loads the Next
    ''' ones. When called from the switch handler the flag is not set, so each assignment fires its
    ''' month handler, which passes the loaded value back for the year now selected.
    ''' </summary>
    Private Sub FillTargets()
        If (Not CBool(ToggleSwitch1.EditValue)) Then
            txtTargetJan.EditValue = _groep.TargetJan
            txtTargetFeb.EditValue = _groep.TargetFeb
            txtTargetMrt.EditValue = _groep.TargetMrt
            txtTargetApr.EditValue = _groep.TargetApr
            txtTargetMei.EditValue = _groep.TargetMei
            txtTargetJun.EditValue = _groep.TargetJun
            txtTargetJul.EditValue = _groep.TargetJul
            txtTargetAug.EditValue = _groep.TargetAug
            txtTargetSep.EditValue = _groep.TargetSep
            txtTargetOkt.EditValue = _groep.TargetOkt
            txtTargetNov.EditValue = _groep.TargetNov
            txtTargetDec.EditValue = _groep.TargetDec
        Else
            txtTargetJan.EditValue = _groep.TargetJanNext
            txtTargetFeb.EditValue = _groep.TargetFebNext
            txtTargetMrt.EditValue = _groep.TargetMrtNext
            txtTargetApr.EditValue = _groep.TargetAprNext
            txtTargetMei.EditValue = _groep.TargetMeiNext
            txtTargetJun.EditValue = _groep.TargetJunNext
            txtTargetJul.EditValue = _groep.TargetJulNext
            txtTargetAug.EditValue = _groep.TargetAugNext
            txtTargetSep.EditValue = _groep.TargetSepNext
            txtTargetOkt.EditValue = _groep.TargetOktNext
            txtTargetNov.EditValue = _groep.TargetNovNext
            txtTargetDec.EditValue = _groep.TargetDecNext
        End If

    End Sub

    ''' <summary>
    ''' Clears first so the tabs are not duplicated; each tab has the language's Omschrijving as its
    ''' caption and the language ID as a string in Tag.
    ''' </summary>
    Private Sub GenerateLandenTabs(ByVal landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()

        For Each _land As Taal In landen
            Dim tab As DevExpress.XtraTab.XtraTabPage = tabOmschrijvingen.TabPages.Add(_land.Omschrijving)
            tab.Tag = CStr(_land.ID)
        Next
    End Sub

    ''' <summary>
    ''' Shows the Naam of the first description whose TaalID matches the selected tab's ID, or an
    ''' empty text when the group has none for that language.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab()
        If Not _groep Is Nothing Then
            Dim atabID As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)

            For Each _groepOmschrijving As ReserveringGroepOmschrijving In _groep.Omschrijvingen
                If atabID = _groepOmschrijving.TaalID Then
                    txtOmschrijving.Text = _groepOmschrijving.Naam
                    Exit Sub
                End If
            Next

            txtOmschrijving.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' There is one OmschrijvingPanel; adding it to the selected page's Controls moves it there, so
    ''' all tabs share the same name editor.
    ''' </summary>
    Private Sub tabOmschrijvingen_ActiveTabChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If Not tabOmschrijvingen.SelectedTabPage Is Nothing Then
            OmschrijvingPanel.Dock = DockStyle.Fill
            tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingPanel)

            SetOmschrijvingActiveTab()
        End If
    End Sub

    ''' <summary>
    ''' Sends every text change at once, tied to the language ID of the tab that is currently
    ''' selected.
    ''' </summary>
    Private Sub txtOmschrijving_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOmschrijving.TextChanged
        If Not varInViewUpdate Then
            Dim atabID As Integer = CInt(tabOmschrijvingen.SelectedTabPage.Tag)
            varController.WijzigLandNaam(_groep, atabID, txtOmschrijving.Text)
        End If
    End Sub

    Private Sub btnAnnuleren_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnuleren.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checked groups become a list of their IDs, e.g. 3 and 7 give "3,7", and none gives an empty
    ''' string. Stored IDs that matched no listed group were never checked, so they are dropped on
    ''' save.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim gekoppeldeGroepen As New List(Of Integer)
        For Each groep As DevExpress.XtraEditors.Controls.CheckedListBoxItem In CheckedListBoxControl1.CheckedItems
            gekoppeldeGroepen.Add(CType(groep.Value, ReserveringGroep).ID)
        Next

        _groep.ConnectedGroupsForMyEnvironment = String.Join(",", gekoppeldeGroepen)

        varController.UpdateGroep(_groep)
        Me.Close()
    End Sub


    ''' <summary>
    ''' All twelve month handlers follow this pattern: CDec converts the edit value, and the last
    ''' argument is True when the switch is off, meaning the current year is edited rather than the
    ''' next one.
    ''' </summary>
    Private Sub txtTargetJan_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetJan.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetJan(_groep, CDec(txtTargetJan.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetFeb_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetFeb.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetFeb(_groep, CDec(txtTargetFeb.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetMrt_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetMrt.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetMrt(_groep, CDec(txtTargetMrt.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetApr_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetApr.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetApr(_groep, CDec(txtTargetApr.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetMei_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetMei.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetMei(_groep, CDec(txtTargetMei.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetJun_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetJun.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetJun(_groep, CDec(txtTargetJun.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetJul_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetJul.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetJul(_groep, CDec(txtTargetJul.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetAug_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetAug.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetAug(_groep, CDec(txtTargetAug.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetSep_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetSep.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetSep(_groep, CDec(txtTargetSep.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetOkt_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetOkt.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetOkt(_groep, CDec(txtTargetOkt.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetNov_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetNov.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetNov(_groep, CDec(txtTargetNov.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub

    Private Sub txtTargetDec_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTargetDec.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigTargetDec(_groep, CDec(txtTargetDec.EditValue), Not CBool(ToggleSwitch1.EditValue))
        End If
    End Sub


    ''' <summary>
    ''' Switching years reloads all twelve fields from the other set of targets.
    ''' </summary>
    Private Sub ToggleSwitch1_EditValueChanged(sender As Object, e As EventArgs) Handles ToggleSwitch1.EditValueChanged
        If Not varInViewUpdate Then
            FillTargets()
        End If
    End Sub
End Class
