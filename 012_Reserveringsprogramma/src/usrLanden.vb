' A user control for editing countries: choosing one in the list makes the controller read it, and
' the controller pushes it back through UpdateView. Each edited field is then forwarded to the
' controller through its matching Wijzig call, and SaveChanges asks the controller to update. The
' varInViewUpdate flag is raised while the control writes into its own editors, so the change
' events this causes are not sent back as user edits. Description text is kept per language on
' tabs built from the language list, and one shared panel is moved onto whichever tab is selected.
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma

Public Class usrLanden
    Implements IObserver(Of Land, ViewUpdateArgs)

#Region "Properties"
    ''' <summary>
    ''' Created in OnCreateControl rather than in the constructor, so the handlers that use it rely
    ''' on the control having been created outside design mode.
    ''' </summary>
    Private varController As LandBeheerController
    Private varTaalcontroller As Controllers.TaalLijstController
    ''' <summary>
    ''' Starts True so events raised during InitializeComponent are ignored; the constructor clears
    ''' it once designer setup is done.
    ''' </summary>
    Private varInViewUpdate As Boolean = True
    Property DisableNotify As Boolean Implements IObserver(Of Land, ViewUpdateArgs).DisableNotify
#End Region

#Region "Constructor"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        varInViewUpdate = False
        LabelControl13.Text = ResourceStrings.Description
        Me.lblLandcode.Text = ResourceStrings.CountryCode
        Me.LabelControl1.Text = ResourceStrings.CountryCode2Letters

        varTaalcontroller = Garrofen.ReserveringsProgramma.Controllers.TaalLijstController.InstanceGet
    End Sub
#End Region

#Region "IView/Presenter"
    Sub SaveChanges()
        If varController IsNot Nothing Then
            varController.Update()
        End If
    End Sub

    ''' <summary>
    ''' Runtime setup happens here, and only outside design mode.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        If Not DesignMode Then
            ' Rebuilding the tabs raises SelectedPageChanged; the flag keeps the description text
            ' that this loads from being written back to the controller.
            varInViewUpdate = True
            Try
                varController = New LandBeheerController
                varController.AddObserver(Me)
                GenerateLandenTabs(Controllers.TaalLijstController.InstanceGet.FetchAll)
            Finally
                varInViewUpdate = False
            End Try
            lvLanden.DisplayMember = NameOf(Land.Landnaam)
            lvLanden.ValueMember = NameOf(Land.ID)
            ' Assigning the data source can raise SelectedIndexChanged once the flag is cleared,
            ' which makes the controller read the selected country.
            lvLanden.DataSource = Controllers.LandLijstController.InstanceGet.FetchAll
        End If
    End Sub
#End Region

#Region "WeergaveFuncties"
    Private Sub tabOmschrijvingen_ActiveTabChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If tabOmschrijvingen.SelectedTabPage IsNot Nothing Then
            'Kopieer omschrijvingspaneel naar geselecteerde tab
            OmschrijvingPanel.Dock = DockStyle.Fill
            ' A control has a single parent, so adding the panel here moves it off the previous
            ' tab; the text for this tab's language is then reloaded.
            tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingPanel)
            SetOmschrijvingActiveTab(varController.GetObservableObject)
        End If
    End Sub

    Private Sub GenerateLandenTabs(landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()
        For Each lnd In landen
            With tabOmschrijvingen.TabPages.Add(lnd.Omschrijving)
                ' The Tag holds the language ID that SetOmschrijvingActiveTab and
                ' txtOmschrijving_ValueChanged use to pick a description.
                .Tag = lnd.ID
            End With
        Next
    End Sub

    ''' <summary>
    ''' Shows the description whose Taal equals the selected tab's language ID; e.g. a tab with Tag
    ''' 2 shows the entry with Taal 2, and if there is none the box is cleared. With no country, the
    ''' text is left as it is.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(observable As Land)
        If observable IsNot Nothing Then
            Dim TaalId As Integer = tabOmschrijvingen.SelectedTabPage.Tag
            For Each landomschrijving In observable.LandOmschrijving
                If TaalId = landomschrijving.Taal Then
                    txtOmschrijving.Text = landomschrijving.Omschrijving
                    Exit Sub
                End If
            Next
            txtOmschrijving.Text = String.Empty
        End If
    End Sub
#End Region

#Region "EventHandlers"
    Private Sub cmbTaal_changed(sender As Object, e As EventArgs) Handles cmtTaal.SelectedIndexChanged
        If varInViewUpdate Then Return
        ' An empty selection is passed on as Nothing, clearing the country's language.
        If cmtTaal.SelectedItem Is Nothing Then
            varController.WijzigTaal(Nothing)
        Else
            varController.WijzigTaal(CType(cmtTaal.SelectedItem, Taal).ID)
        End If
    End Sub

    Private Sub txtOmschrijving_ValueChanged(sender As Object, e As EventArgs) Handles txtOmschrijving.TextChanged
        If Not varInViewUpdate Then
            ' The edit is stored under the language of the tab that is currently selected.
            varController.WijzigOmschrijving(tabOmschrijvingen.SelectedTabPage.Tag, txtOmschrijving.Text)
        End If
    End Sub

    ''' <summary>
    ''' Called by the controller with the current country; every editor is refilled with the flag
    ''' raised so that their change events do not call back into the controller.
    ''' </summary>
    Sub UpdateView(observable As Land, viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of Land, ViewUpdateArgs).UpdateView
        Try
            varInViewUpdate = True
            SetOmschrijvingActiveTab(observable)
            txtLandcode.Text = observable.Landcode
            txtLandcodeTweeLetterig.Text = observable.LandcodeTweeLetterig
            txtLocale.Text = observable.LandLocale
            txtVrijveld.Text = observable.Vrijveld
            txtVeltetro.Text = observable.LandcodeVeltetro
            txtNaam.Text = observable.Landnaam
            ' The combo list is rebuilt from the language list, keeping the index of the item
            ' whose ID matches the country's TaalID; it stays -1 (no selection) when none matches,
            ' and a missing TaalID compares as 0.
            Dim selectedindex As Integer = -1
            cmtTaal.Properties.Items.Clear()
            For Each tnd In varTaalcontroller.GetObservableObject
                If tnd.ID = observable.TaalID.GetValueOrDefault() Then
                    selectedindex = cmtTaal.Properties.Items.Add(tnd)
                Else
                    cmtTaal.Properties.Items.Add(tnd)
                End If
            Next
            cmtTaal.SelectedIndex = selectedindex
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    Private Sub lvLanden_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvLanden.SelectedIndexChanged
        If Not varInViewUpdate Then
            ' Asks the controller to read the chosen country by ID, which leads back into
            ' UpdateView.
            varController.Read(CType(lvLanden.SelectedItem, Land).ID)
        End If
    End Sub

    Private Sub txtLandcode_EditValueChanged(sender As Object, e As EventArgs) Handles txtLandcode.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigLandCode(txtLandcode.Text)
        End If
    End Sub

    Private Sub txtLandcodeTweeLetterig_EditValueChanged(sender As Object, e As EventArgs) Handles txtLandcodeTweeLetterig.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigLandCodeTweeLetterig(txtLandcodeTweeLetterig.Text)
        End If
    End Sub

    Private Sub txtLocale_EditValueChanged(sender As Object, e As EventArgs) Handles txtLocale.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigLandLocale(txtLocale.Text)
        End If

    End Sub

    Private Sub txtVrijveld_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigVrijveld(txtVrijveld.Text)
        End If
    End Sub

    Private Sub TxtNaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtNaam.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigNaam(txtNaam.Text)
        End If
    End Sub

    Private Sub txtVeltetro_EditValueChanged(sender As Object, e As EventArgs) Handles txtVeltetro.EditValueChanged
        If Not varInViewUpdate Then
            varController.WijzigVeltetroCode(txtVeltetro.Text)
        End If
    End Sub

#End Region


End Class
