' Manages the main window: ribbon buttons are shown or hidden from module licences, node
' visibility and user permissions, and the form registers itself as an observer of the
' accommodation list controller. Window placement is restored from settings at startup and saved
' again on closing. Closing asks for confirmation, closes the other open forms and logs out of the
' connection. Navigation bar group changes go to the tree for that group, and planboard nodes
' choose between a lazily created single-accommodation reservation control and a shared control
' for many accommodations or a reservation group. Option Compare Text makes the caption and name
' comparisons with = and Select Case case-insensitive.
Option Compare Text

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraPrinting.Localization

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)
    Implements IReportProgress


    Private Sub FillControls()

        ' OrElse short-circuits, so the node's visibility is only checked when the module is
        ' licensed.
        If LicentiecodeController.IsModuleActive(GarrofenModule.Eigenaren) = False OrElse eigenarenNode.Visible = False Then
            btnNieuweEigenaar.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            btnNieuweEigenaar.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If

        If LicentiecodeController.IsModuleActive(GarrofenModule.Internetfuncties) = False OrElse gebruikerNode.Visible = False Then
            btnNieuweGebruiker.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            ' When the module is active and the node is visible but the action is not permitted,
            ' no branch sets the button, so it keeps its current visibility.
            If GebruikerBeheerController.ActieToegestaanV2("_Users_NewEdit") = True Then
                btnNieuweGebruiker.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
        End If

        ' Only hides; when the module is active these controls are left as they are.
        If LicentiecodeController.IsModuleActive(GarrofenModule.ReservatieDagProgramma) = False Then
            grpReserveringActies.Visible = False
            btnIndelingOptimaliseren.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        ' Removing before adding means a repeated FillControls call does not rely on AddObserver
        ' ignoring a second registration of this form.
        Call AccommodatieLijstController.InstanceGet.RemoveObserver(Me)
        Call AccommodatieLijstController.InstanceGet.AddObserver(Me)

    End Sub

    Private Sub PositionProgram()
        ' Uses the placement values that frmMain_FormClosing stores.
        UIHelper.PositionForm(Me, My.Settings.ProgLeft, My.Settings.ProgTop, My.Settings.ProgWidth, My.Settings.ProgHeight, My.Settings.ProgMaximized)
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved before the confirmation question, so they are stored even when the
        ' user answers No. Any exception skips the remaining assignments and Save but does not
        ' stop the close.
        Try 'opslaan van laatste uiterlijk / stijl / lay-out
            My.Settings.ProgLeft = Left
            My.Settings.ProgTop = Top
            ' Size is clamped to a minimum, e.g. a width of 640 is saved as 800.
            My.Settings.ProgWidth = Math.Max(Width, 800)
            My.Settings.ProgHeight = Math.Max(Height, 600)
            My.Settings.ProgMaximized = (WindowState = FormWindowState.Maximized)
            My.Settings.Stijl = UserLookAndFeel.Default.ActiveSkinName
            My.Settings.PalleteName = UserLookAndFeel.Default.ActiveSvgPaletteName
            My.Settings.ReserveringenVanaf = CDate(cmbToonReserveringenVanaf.EditValue)
            ' The last analysis selections are cleared on every close attempt.
            My.Settings.LastAnalyeDagKosten = ""
            My.Settings.LastAnalsyeAccommodaties = ""
            My.Settings.LastAnalyeDag = ""
            My.Settings.LastAnalyseReserveringen = ""
            My.Settings.LastAnalsyeKosten = ""
            My.Settings.Save()
        Catch ex As Exception
        End Try

        Try

            ' With varCloseApp set, the handler returns without asking, closing other forms or
            ' logging out, and e.Cancel stays as it was.
            If varCloseApp = True Then Return

            ' varCloseLicentie skips only the question; other forms are still closed.
            If varCloseLicentie = False Then
                ' Button2 makes No the default answer.
                Dim varMessageBoxResult As System.Windows.Forms.DialogResult = XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUHetProgrammaWiltAfsluiten, My.Resources.UIStrings.ProgrammaAfsluiten1, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                If varMessageBoxResult = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                    Exit Sub
                ElseIf varMessageBoxResult = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            'Roep de close all forms routine aan (maar dan in een try block)
            e.Cancel = CloseForms()

            If (e.Cancel <> True) Then
                ' Logout only happens when the close goes ahead.
                GarrofenServices.LogoutConnectionstring()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Renames only the first item whose caption matches across all groups. String.Equals is an
    ''' ordinal, case-sensitive comparison and is not affected by Option Compare Text.
    ''' </summary>
    Private Sub SetGalleryItemCaption(galleryDropDown As DevExpress.XtraBars.Ribbon.GalleryDropDown, oldCaption As String, newCaption As String)
        For Each group As DevExpress.XtraBars.Ribbon.GalleryItemGroup In galleryDropDown.Gallery.Groups
            For Each item As DevExpress.XtraBars.Ribbon.GalleryItem In group.Items
                If item.Caption.Equals(oldCaption) Then
                    item.Caption = newCaption
                    Exit Sub
                End If
            Next
        Next
    End Sub

    Private Function CloseForms() As Boolean
        ' IsFormClosing is True only while the loop runs and is reset on both return paths.
        IsFormClosing = True
        'Sluit alle geopende vormen af via dit event zodat openstaande toepassingen zoals
        'Word en Excel ook gesloten worden

        Dim varCloseForms As Integer = 0

        ' Iterates backwards because a closed form leaves OpenForms, so a forward loop would skip
        ' entries.
        For i As Integer = My.Application.OpenForms.Count - 1 To 0 Step -1
            If (My.Application.OpenForms.Item(i) Is Me) Then
                varCloseForms += 1
            Else
                ' The main form and the splash screen are counted as forms expected to stay open.
                If (TypeOf My.Application.OpenForms.Item(i) Is SplashScreen1) Then
                    varCloseForms += 1
                Else
                    My.Application.OpenForms.Item(i).Close()
                End If

            End If
        Next
        ' Example: 5 open forms, with main and splash counted as 2. Two others close and one
        ' refuses, leaving 3, which is more than 2, so the method returns True.
        If (My.Application.OpenForms.Count > varCloseForms) Then
            IsFormClosing = False
            Return True
        Else
            IsFormClosing = False
            Return False
        End If

    End Function

    ''' <summary>
    ''' Handles ActiveGroupChanged. Any exception is swallowed, e.g. Nodes(0) on an empty tree.
    ''' </summary>
    Private Sub MainNavigationBar_ActiveGroupChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraNavBar.NavBarGroupEventArgs) Handles NavBarControl1.ActiveGroupChanged

        If Not e.Group Is Nothing Then
            Try
                Select Case CType(e.Group, NavElement).Caption
                    Case My.Resources.UIStrings.Planbord
                        If treeReserveringen.FocusedNode Is Nothing Then
                            treeReserveringen.SetFocusedNode(treeReserveringen.Nodes(0))
                        Else
                            ' With a node already focused, the menu and content are refreshed
                            ' directly for that node.
                            SetNieuwMenuAndControlReserveringen(treeReserveringen.FocusedNode)
                        End If
                    Case My.Resources.UIStrings.Stamgegevens
                        If treeStamgegevens.FocusedNode Is Nothing Then
                            treeStamgegevens.SetFocusedNode(treeStamgegevens.Nodes(0))
                        Else
                            SetNieuwMenuAndControl(treeStamgegevens.FocusedNode)
                        End If
                    Case My.Resources.UIStrings.Rapportage
                        If TreeReports.FocusedNode Is Nothing Then
                            ' Focuses the first child of the first report node.
                            TreeReports.SetFocusedNode(TreeReports.Nodes(0).Nodes(0))
                        Else
                            ' Calls the focus handler directly with Nothing as the old node.
                            TreeReports_FocusedNodeChanged(Me, New DevExpress.XtraTreeList.FocusedNodeChangedEventArgs(Nothing, TreeReports.FocusedNode))
                        End If
                        ActiveControl = PrintControl1
                        ' Widens the preview dock panel whose title matches a localized preview
                        ' string to 240 pixels scaled for the screen. If no panel matches,
                        ' FirstOrDefault yields Nothing and the resulting exception is swallowed.
                        PrintControl1.DockManager.Panels.FirstOrDefault(Function(x) x.Text = PreviewLocalizer.GetString(CType(51, PreviewStringId))).Width = DrawingUtils.PixelsToScreen(240)
                    Case My.Resources.UIStrings.Onderhoud1
                        If TreeOnderhoud.FocusedNode Is Nothing Then
                            TreeOnderhoud.SetFocusedNode(TreeOnderhoud.Nodes(0))
                        Else
                            SetNieuwMenuAndControl(TreeOnderhoud.FocusedNode)
                        End If
                    ' Literal captions here, unlike the resource strings above.
                    Case "Analyse"
                        ReserveringenItem_LinkPressed(Me, Nothing)
                    Case "Favorieten"
                        FillFavorites()
                        ' Opens the first favourite after the list is rebuilt, if there is one.
                        If grpFavorieten.ItemLinks.Count > 0 Then
                            NavBarControl1_LinkClicked(Me, New NavBarLinkEventArgs(e.Group.ItemLinks(0)))
                        End If
                End Select
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub SetNieuwMenuAndControlReserveringen(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        ' Nothing happens without a connection string. The node's Tag decides the view: an
        ' Accommodatie gets the single-accommodation control, a ReserveringGroep filters the
        ' shared control, and any other node shows the shared control unfiltered.
        If (String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) = False) Then
            Try
                Dim selectedaccommodatie As Accommodatie = TryCast(node.Tag, Accommodatie)
                Dim selectedReservationGroup As ReserveringGroep = TryCast(node.Tag, ReserveringGroep)

                If selectedaccommodatie IsNot Nothing Then
                    ' Created once, hidden and docked into the right panel; later calls reuse it.
                    If varReserveringenAccommodatie Is Nothing Then
                        varReserveringenAccommodatie = New usrReservering
                        varReserveringenAccommodatie.Dock = DockStyle.Fill
                        varReserveringenAccommodatie.Visible = False
                        ' A jaar equal to Nothing (zero for a numeric setting) falls back to the
                        ' current year.
                        varReserveringenAccommodatie.SetJaar(If(My.Settings.jaar = Nothing, Now.Year, My.Settings.jaar))
                        SplitContainerControl1.Panel2.Controls.Add(varReserveringenAccommodatie)
                    End If
                    ActiveControl = varReserveringenAccommodatie
                    varReserveringenAccommodatie.SetAccommodatie(selectedaccommodatie)
                Else
                    If Not selectedReservationGroup Is Nothing Then
                        ActiveControl = varReserveringenAccommodaties
                        ' GetValueOrDefault gives 0 when no group is set. The property is assigned
                        ' only when the group actually changes.
                        If varReserveringenAccommodaties.ReservationGroup.GetValueOrDefault() <> selectedReservationGroup.ID Then
                            varReserveringenAccommodaties.ReservationGroup = selectedReservationGroup.ID
                        End If
                    Else
                        ActiveControl = varReserveringenAccommodaties
                        ' The group filter is cleared only when one is set.
                        If varReserveringenAccommodaties.ReservationGroup.HasValue Then
                            varReserveringenAccommodaties.ReservationGroup = Nothing
                        End If
                        ' Node names are compared case-insensitively; any name other than the
                        ' objects entry gives IsObject False.
                        If CStr(node("Naam")) = My.Resources.UIStrings.Accommodaties Then
                            varReserveringenAccommodaties.IsObject = False
                        ElseIf CStr(node("Naam")) = My.Resources.UIStrings.Objecten1 Then
                            varReserveringenAccommodaties.IsObject = True
                        Else
                            varReserveringenAccommodaties.IsObject = False
                        End If

                    End If
                End If
                ' Tag "res" marks the New button as creating reservations.
                mnubtnNieuw.Tag = "res"
                mnubtnNieuw.Glyph = My.Resources.gantt_chart


                Refresh()

            Catch ex As Exception
            End Try
        End If
    End Sub


End Class
