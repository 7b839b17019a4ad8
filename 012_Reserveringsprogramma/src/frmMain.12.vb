' Handles the main ribbon window's commands and tree events. The New button dispatches on its Tag,
' navigation and delete buttons act on whichever MasterSlaveControl has focus, and the report tree
' loads stored layouts into a print preview. The reservation-group tree supports inline renaming
' and right-click menus that save and restore the focused node. Sync commands stop both check
' timers, run a dialog or an external process, refresh database connections and restart the timers
' in a Finally block. Option Compare Text makes string comparisons here case-insensitive,
' including the Select Case on the New button's Tag.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports AtLeisureClasses
Imports Garrofen.Business.Interfaces
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Api
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.Data.Helpers
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.Extensions
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports ExactOnline.Client.Sdk.Delegates
Imports ExactOnline.Client.OAuth
Imports Garrofen.Controls

Partial Public Class frmMain
    Inherits RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs)


    ''' <summary>
    ''' Flag required by the accommodation-list observer interface. The group-list observer's
    ''' DisableNotify below is a separate property with its own storage.
    ''' </summary>
    Public Property DisableNotify As Boolean Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Walks up from a report-tree node to the nearest ancestor (or the node itself) whose Tag is
    ''' an AnalyseType. That ancestor decides which report class is used. The loop assumes such an
    ''' ancestor exists; it dereferences ParentNode without a null check.
    ''' </summary>
    Private Function GetBaseNode(node As TreeListNode) As TreeListNode
        Dim res As TreeListNode = node
        Do Until TypeOf res.Tag Is AnalyseType
            res = res.ParentNode
        Loop
        Return res
    End Function

    ''' <summary>
    ''' Shows the selected report in PrintControl1. An AnalyseItem node takes its report class from
    ''' its AnalyseType ancestor and gets its layout from the stored analysis bytes. Any other node
    ''' uses its own report, or moves focus to its first child when it has none. The handler does
    ''' nothing while varInitialising is set.
    ''' </summary>
    Private Sub TreeReports_FocusedNodeChanged(sender As Object, e As FocusedNodeChangedEventArgs) Handles TreeReports.FocusedNodeChanged
        If e.Node IsNot Nothing Then
            If Not varInitialising Then
                Dim report As XtraReport
                ' The current cursor is saved so the Finally block can restore it on every exit
                ' path, including the early Exit Sub calls.
                Dim cur As Cursor = Cursor.Current
                Try
                    Cursor.Current = Cursors.WaitCursor
                    If TypeOf e.Node.Tag Is AnalyseItem Then
                        report = GetReportByNode(GetBaseNode(e.Node))
                        Try
                            ' The stored analysis supplies a serialized layout; loading it
                            ' overwrites the layout of the report instance returned for the base
                            ' node.
                            Dim analyseData = _rapportController.GetAnalyse(DirectCast(e.Node.Tag, AnalyseItem).ID)
                            Using stream = New MemoryStream(analyseData.Layout)
                                report.LoadLayout(stream)
                                ' A layout saved with a BindingSource is swapped for an
                                ' ObjectDataSource wrapping the same underlying data. The
                                ' replacement goes through DataSourceManager so the report's
                                ' bindings follow it.
                                If TypeOf report.DataSource Is BindingSource Then
                                    Dim oldDataSource = DirectCast(report.DataSource, BindingSource)
                                    Dim ds As New DevExpress.DataAccess.ObjectBinding.ObjectDataSource
                                    ds.DataSource = oldDataSource.DataSource
                                    DataSourceManager.ReplaceDataSource(report, report.DataSource, ds, False)
                                End If
                                ' Reports that implement ISetReportParameters fill their
                                ' parameters after the layout load, because loading a layout
                                ' replaces the parameter definitions.
                                Dim parameterReport = TryCast(report, ISetReportParameters)
                                If parameterReport IsNot Nothing Then
                                    parameterReport.SetParameters()
                                End If
                            End Using

                        Catch ex As Exception
                            ' If reading or loading the layout fails, the handler leaves without
                            ' touching the preview, so the previous report stays visible.
                            Exit Sub
                        End Try
                    Else
                        report = GetReportByNode(e.Node)
                        If report Is Nothing Then
                            ' Moving focus raises FocusedNodeChanged again for the child, so a
                            ' category node with no report of its own shows its first report
                            ' instead.
                            TreeReports.SetFocusedNode(e.Node.FirstNode)
                            Exit Sub
                        End If
                    End If
                Finally
                    Cursor.Current = cur
                End Try
                ' Assign a new printing system.
                If PrintControl1.PrintingSystem IsNot Nothing Then
                    ' The preview's current printing system is disposed before the new report's
                    ' printing system is attached, so the previous report's document is released.
                    PrintControl1.PrintingSystem.Dispose()
                    PrintControl1.PrintingSystem = Nothing
                End If
                PrintControl1.PrintingSystem = report.PrintingSystem
                ' Create the report's document so that it becomes accessible 
                ' to the Document Map, Parameters and Find Text panels.
                report.CreateDocument(True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' The settings dialog is modal, so colours are reloaded only after it closes, whatever the
    ''' user chose.
    ''' </summary>
    Private Sub mnuInstellingen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuInstellingen.ItemClick
        Using frm = New frmInstellingen
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            REM Opnieuw inladen van de kleurwaardes
            varReserveringenAccommodaties.RefillColors()
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the current record of the focused MasterSlaveControl. It does nothing when no such
    ''' control has focus or it has no rows, and it shows any exception's message instead of letting
    ''' it propagate.
    ''' </summary>
    Private Sub mnuItemVerwijderen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuItemVerwijderen.ItemClick
        Try
            Dim frm As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
            If frm IsNot Nothing AndAlso frm.GetRowCount > 0 Then
                frm.Delete()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The first/previous/next/last handlers share one pattern: act only on a focused
    ''' MasterSlaveControl that has at least one row.
    ''' </summary>
    Private Sub mnuEerste_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuEerste.ItemClick
        Dim frm As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
        If frm IsNot Nothing AndAlso frm.GetRowCount > 0 Then
            frm.Eerste()
        End If
    End Sub

    Private Sub mnuVorige_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuVorige.ItemClick
        Dim frm As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
        If frm IsNot Nothing AndAlso frm.GetRowCount > 0 Then
            frm.Vorige()
        End If
    End Sub

    Private Sub mnuVolgende_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuVolgende.ItemClick
        Dim frm As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
        If frm IsNot Nothing AndAlso frm.GetRowCount > 0 Then
            frm.Volgende()
        End If
    End Sub

    Private Sub mnuLaatste_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuLaatste.ItemClick
        Dim frm As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
        If frm IsNot Nothing AndAlso frm.GetRowCount > 0 Then
            frm.Laatste()
        End If
    End Sub

    ''' <summary>
    ''' The shared New button carries a short code in its Tag, set elsewhere, that names the kind of
    ''' record to create. Because of Option Compare Text, "ACC" matches "acc". An unknown or empty
    ''' Tag falls back to creating a reservation.
    ''' </summary>
    Private Sub mnubtnNieuw_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnubtnNieuw.ItemClick
        Select Case CStr(mnubtnNieuw.Tag)
            Case "acc"
                CreateAccommodatie(Nothing, False)
            ' The second argument distinguishes an object from a plain accommodation; neither case
            ' passes a group ID.
            Case "obj"
                CreateAccommodatie(Nothing, True)
            Case "klt"
                CreateKlant()
            Case "res"
                createReservering()
            Case "kst"
                CreateKosten()
            Case "eig"
                CreateEigenaar()
            Case "act"
                CreateActie()
            Case "gebr"
                CreateGebruiker()
            Case "prs"
                CreatePrijs()
            Case "arr"
                CreateArrangement()
            Case "rvw"
                CreateReview()
            Case "rtp"
                CreateRateplan()
            Case "vak"
                CreateVakantie()
            Case "tkn"
                CreateTaak()
            Case "tour"
                CreateTouroperator()
            Case "bet"
                CreateBetaalwijze()
            Case "ken"
                CreateKenmerk(False)
            Case "kenobj"
                CreateKenmerk(True)
            Case "brf"
                CreateBrief()
            Case "lay"
                CreateLayout()
            Case Else
                createReservering()
        End Select
    End Sub

    Private Sub btnNieuwDocument_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuwDocument.ItemClick
        CreateLayout()
    End Sub

    Private Sub btnNieuweBrief_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuweBrief.ItemClick
        CreateBrief()
    End Sub

    Private Sub btnNieuwReservering_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuwReservering.ItemClick
        createReservering()
    End Sub

    Private Sub btnNieuwAccommodatie_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuwAccommodatie.ItemClick
        CreateAccommodatie(Nothing, False)
    End Sub

    Private Sub btnNieuwKlant_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuwKlant.ItemClick
        CreateKlant()
    End Sub

    Private Sub btnNieuwKosten_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuwKosten.ItemClick
        CreateKosten()
    End Sub

    ''' <summary>
    ''' Sets the focused MasterSlaveControl's split orientation; the menus named Links and Boven map
    ''' to Vertical and Horizontal respectively.
    ''' </summary>
    Private Sub mnuLinks_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuLinks.ItemClick
        Dim frm As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
        If frm IsNot Nothing Then
            frm.Orientation = Orientation.Vertical
        End If
    End Sub

    Private Sub mnuBoven_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuBoven.ItemClick
        Dim frm As MasterSlaveControl = TryCast(ActiveControl, MasterSlaveControl)
        If frm IsNot Nothing Then
            frm.Orientation = Orientation.Horizontal
        End If
    End Sub

    ''' <summary>
    ''' Expands the master-data group and focuses the tree node whose Naam equals the localized
    ''' resource text. If no node matches, FindNodeByFieldValue returns Nothing and focus is
    ''' cleared.
    ''' </summary>
    Private Sub btnGaNaarAccommodaties_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnGaNaarAccommodaties.ItemClick
        NavBarControl1.Groups("grpStamgegevens").Expanded = True
        treeStamgegevens.FocusedNode = treeStamgegevens.FindNodeByFieldValue("Naam", My.Resources.UIStrings.Accommodaties)
    End Sub

    Private Sub btnGaNaarKlanten_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnGaNaarKlanten.ItemClick
        NavBarControl1.Groups("grpStamgegevens").Expanded = True
        treeStamgegevens.FocusedNode = treeStamgegevens.FindNodeByFieldValue("Naam", My.Resources.UIStrings.Klanten)
    End Sub

    Private Sub btnGaNaarExtraKosten_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnGaNaarExtraKosten.ItemClick
        NavBarControl1.Groups("grpStamgegevens").Expanded = True
        treeStamgegevens.FocusedNode = treeStamgegevens.FindNodeByFieldValue("Naam", My.Resources.UIStrings.ExtraKosten)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
                components = Nothing
            End If
            ' The report controller is released on both the disposing and the finalizer path, and
            ' set to Nothing so a second Dispose call skips it.
            If _rapportController IsNot Nothing Then
                _rapportController.Dispose()
                _rapportController = Nothing
            End If

            REM Verzekeren dat de applicatie echt wordt afgesloten
            ' Only when disposed: from the finalizer (the process is ending already) Exit would raise
            ' the other windows' closing events on the finalizer thread.
            If disposing Then Application.Exit()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub mnuInhoud_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuInhoud.ItemClick
        OpenWebpage("https://get.anydesk.com/CUSTOM_CLIENT_ID/AnyDesk_Custom_Client.exe")
    End Sub

    Private Sub mnuHelpZoeken_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles mnuHelpZoeken.ItemClick
        OpenWebpage("http://helpdesk.example/support/solutions")
    End Sub

    ''' <summary>
    ''' Opens the Info dialog modally, centred on this form.
    ''' </summary>
    Private Sub mnuAbout_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Using frm As New Info With {.StartPosition = FormStartPosition.CenterParent}
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuAfsluiten_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The reservation tree is rebuilt after the licence dialog closes, whatever the dialog result,
    ''' with no group or accommodation to reselect.
    ''' </summary>
    Private Sub btnLicentie_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnLicentie.ItemClick
        Using frm = New frmLicentiecode()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
        End Using
        RefreshReserveringenNode(Nothing, Nothing, False)
    End Sub

    Private Sub btnOnlineInstellingen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOnlineInstellingen.ItemClick

        ' GetValueOrDefault() on a null date returns Date.MinValue, the same as the explicit
        ' default used here. A setting that stays empty therefore compares equal and does not
        ' trigger optimisation.
        Dim vanDatumOud = InstellingenBeheerController.InstanceGet().GetObservableObject().OnlineBoekenTotEnMet.GetValueOrDefault(Date.MinValue)

        Using frm = New frmOnlineInstellingen()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
        End Using

        Dim vanDatumNieuw = InstellingenBeheerController.InstanceGet().GetObservableObject().OnlineBoekenTotEnMet.GetValueOrDefault()

        ' Example: a setting that changes from empty to a date compares Date.MinValue with that
        ' date, so the optimise handler runs as if its button were clicked.
        If vanDatumNieuw <> vanDatumOud Then
            btnOptimaliseren_ItemClick(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Fires when the inline editor closes. It switches editing off again and saves the cell's Naam
    ''' through the group controller. The controller's WijzigNaam receives the focused node's group,
    ''' which ShowingEditor guarantees is a ReserveringGroep.
    ''' </summary>
    Private Sub treeReserveringen_HiddenEditor(sender As Object, e As EventArgs) Handles treeReserveringen.HiddenEditor
        treeReserveringen.OptionsBehavior.Editable = False
        Dim groep As ReserveringGroep = DirectCast(treeReserveringen.FocusedNode.Tag, ReserveringGroep)
        varReserveringGroepBeheerController.WijzigNaam(groep, CStr(treeReserveringen.FocusedNode.GetValue("Naam")))
    End Sub

    Private Sub TreeReports_MouseUp(sender As Object, e As MouseEventArgs) Handles TreeReports.MouseUp
        Dim tree As TreeList = TryCast(sender, TreeList)
        ' Only a plain right-click on a cell, while the tree is not editing or dragging, opens the
        ' menu. The clicked node is focused and saved first, so menu commands act on it.
        If e.Button = MouseButtons.Right AndAlso Control.ModifierKeys = Keys.None AndAlso tree.State = TreeListState.Regular Then
            Dim p As Point = tree.PointToClient(MousePosition)
            Dim hitInfo As TreeListHitInfo = tree.CalcHitInfo(p)
            If hitInfo.HitInfoType = HitInfoType.Cell Then
                tree.FocusedNode = hitInfo.Node
                SavedFocused = tree.FocusedNode
                NeedRestoreFocused = True
                ' Nodes without a Tag get focus but no context menu.
                If SavedFocused IsNot Nothing AndAlso SavedFocused.Tag IsNot Nothing Then
                    PopupMenuReports.ShowPopup(MousePosition)
                End If
            End If
        End If
    End Sub

    Private Sub treeReserveringen_MouseUp(sender As Object, e As MouseEventArgs) Handles treeReserveringen.MouseUp
        Dim tree As TreeList = TryCast(sender, TreeList)
        If e.Button = MouseButtons.Right AndAlso Control.ModifierKeys = Keys.None AndAlso tree.State = TreeListState.Regular Then
            Dim p As Point = tree.PointToClient(MousePosition)
            Dim hitInfo As TreeListHitInfo = tree.CalcHitInfo(p)
            If hitInfo.HitInfoType = HitInfoType.Cell Then
                tree.FocusedNode = hitInfo.Node
                SavedFocused = tree.FocusedNode
                NeedRestoreFocused = True
                PopupMenu1.ShowPopup(MousePosition)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts focus back on the node saved at right-click unless a menu command cleared
    ''' NeedRestoreFocused. The commands that create a group or start renaming clear it so they keep
    ''' the focus they set. This restore applies only to treeReserveringen's menu.
    ''' </summary>
    Private Sub popupMenuNodes_CloseUp(sender As Object, e As EventArgs) Handles PopupMenu1.CloseUp
        If NeedRestoreFocused Then
            treeReserveringen.FocusedNode = SavedFocused
        End If
    End Sub

    Private Sub btnNieuweMap_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweMap.ItemClick
        ' Button2 is the default, so pressing Enter answers No and no group is created.
        Dim res = XtraMessageBox.Show(Me, "Weet u zeker dat u een nieuwe groep wilt aanmaken?", "Groep aanmaken?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If res = DialogResult.No Then
            Exit Sub
        End If
        NeedRestoreFocused = False
        ' The first child of the root is the accommodation-groups branch. A focused root node,
        ' that branch or any of its descendants adds to the accommodation groups; any other
        ' position adds to the object groups. The new group starts with an empty name.
        Dim mainNode = treeReserveringen.Nodes(0).Nodes(0)
        If treeReserveringen.FocusedNode.HasAsParent(mainNode) OrElse treeReserveringen.FocusedNode Is mainNode OrElse treeReserveringen.FocusedNode Is treeReserveringen.Nodes(0) Then
            varReserveringGroepBeheerController.AddGroep("")
        Else
            varReserveringGroepObjectenBeheerController.AddGroep("")
        End If
    End Sub

    Private Sub btnVerwijderMap_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVerwijderMap.ItemClick
        ' The tree is rebuilt after deletion, and the CloseUp handler then refocuses the node
        ' saved at right-click.
        NeedRestoreFocused = True
        ' TryCast gives Nothing when the focused node is not a group, and that Nothing is passed
        ' straight to VerwijderGroep.
        Dim groep = TryCast(treeReserveringen.FocusedNode.Tag, ReserveringGroep)
        varReserveringGroepBeheerController.VerwijderGroep(groep)
        RefreshReserveringenNode(Nothing, Nothing, False)
    End Sub

    Private Property DisableNotifyAccommodatieGroepen As Boolean Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs).DisableNotify

    ''' <summary>
    ''' Observer callback for group-list changes. It rebuilds the reservation tree and passes along
    ''' the last changed group and accommodation and the edit mode, so the refresh can reselect and
    ''' edit them.
    ''' </summary>
    Public Sub UpdateViewAccommodtieGroepen(observable As List(Of ReserveringGroep), viewUpdateArgs As ReserveringGroepViewUpdateArgs) Implements IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs).UpdateView
        RefreshReserveringenNode(viewUpdateArgs.LastChangedReserveringGroep, viewUpdateArgs.LastChangedAccommodatie, viewUpdateArgs.EditMode)
    End Sub

    Private Sub btnWijzigNaam_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnWijzigNaam.ItemClick
        NeedRestoreFocused = False
        ShowTreeEditor()
    End Sub


    ''' <summary>
    ''' Opens the translations dialog only for a focused node that is a ReserveringGroep; otherwise
    ''' it returns silently.
    ''' </summary>
    Private Sub btnReserveringgroepVertalingen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnReserveringgroepVertalingen.ItemClick
        If treeReserveringen.FocusedNode Is Nothing Then
            Exit Sub
        End If
        Dim groep As ReserveringGroep = TryCast(treeReserveringen.FocusedNode.Tag, ReserveringGroep)
        If groep Is Nothing Then
            Exit Sub
        End If
        Using frm = New frmGroepVertalingen(groep)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Only ReserveringGroep nodes may be renamed inline; any other node cancels the editor before
    ''' it appears.
    ''' </summary>
    Private Sub treeReserveringen_ShowingEditor(sender As Object, e As CancelEventArgs) Handles treeReserveringen.ShowingEditor
        If Not TypeOf treeReserveringen.FocusedNode.Tag Is Garrofen.Data.Models.ReserveringGroep Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' When the focused node is a group, its ID goes to CreateAccommodatie; for any other node no
    ''' group ID is passed.
    ''' </summary>
    Private Sub btnNieuweAccommodatie_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnNieuweAccommodatie.ItemClick
        Dim groep As ReserveringGroep = TryCast(treeReserveringen.FocusedNode.Tag, ReserveringGroep)
        If groep IsNot Nothing Then
            CreateAccommodatie(groep.ID, False)
        Else
            CreateAccommodatie(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds an accounting-service client from the stored connection settings and opens the sync
    ''' dialog with it. The background timers are paused for the whole operation and restarted in
    ''' Finally, even on error.
    ''' </summary>
    Private Sub btnSyncYob_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSyncExact.ItemClick

        Try
            StopTimers()

            Dim connection = InstellingenBeheerController.InstanceGet().GetObservableObject
            Dim exactConnector As Connector = New Connector(connection.KoppelingGebruiker, connection.KoppelingWachtwoord, New Uri("https://auth.example/Exactauth/"))

            Dim divisie As Integer
            Dim exactClient As CustomExactOnlineClient
            ' KoppelingAdministratie selects the division only when it parses as an integer.
            ' Example: "12" uses division 12, while an empty or non-numeric value uses the client
            ' constructor without a division.
            If Integer.TryParse(connection.KoppelingAdministratie, divisie) Then
                exactClient = New CustomExactOnlineClient(exactConnector.EndPoint, divisie, GetAccessToken(exactConnector))
            Else
                exactClient = New CustomExactOnlineClient(exactConnector.EndPoint, GetAccessToken(exactConnector))
            End If

            Using frm = New frmSnelStartSync(exactClient)
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog(Me)
            End Using

            REM Databaseconnecties verversen
            RefreshDatabase()

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijHetImporterenVanDeSnelstartInstelli, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            StartTimers()
        End Try

    End Sub

    ''' <summary>
    ''' Returns a delegate instead of a token, so the connector is asked for a token each time the
    ''' client invokes it. The lambda keeps the connector alive for as long as the client holds the
    ''' delegate.
    ''' </summary>
    Private Shared Function GetAccessToken(exactConnector As Connector) As AccessTokenManagerDelegate
        Return Function() exactConnector.GetAccessToken()
    End Function

    Private Sub btnSyncSnelStart_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnSyncSnelStart.ItemClick
        SnelStartSynchroniseren(True)
    End Sub

    ''' <summary>
    ''' Process.Exited is raised on a worker thread when no synchronizing object is set. The handler
    ''' therefore re-enters itself on the UI thread before touching the button.
    ''' </summary>
    Private Sub snelstartproces_Exited(sender As Object, e As EventArgs)
        If InvokeRequired Then
            Invoke(New MethodInvoker(Sub() snelstartproces_Exited(sender, e)))
            Exit Sub
        End If

        btnSyncSnelStart.Enabled = True
        RefreshDatabase()
        ' The handler detaches itself after the run, so the next sync adds it to a fresh Process
        ' without stacking handlers.
        RemoveHandler _snelstartproces.Exited, AddressOf snelstartproces_Exited

    End Sub

    ''' <summary>
    ''' With the module licensed, the sync runs in an external executable so the window stays
    ''' responsive, and the button stays disabled until that process exits. Without the module, a
    ''' modal dialog runs instead. Timers restart in Finally as soon as the process has started, not
    ''' when it exits.
    ''' </summary>
    Private Sub SnelStartSynchroniseren(alleenBijgewerkt As Boolean)

        Try
            StopTimers()

            If LicentiecodeController.IsModuleActive(GarrofenModule.SnelStart) Then
                REM Een styl proces opstarten om de export/import naar SnelStart uit te voeren en de gui vrij te houden
                If _snelstartproces IsNot Nothing Then
                    _snelstartproces.Dispose()
                End If

                btnSyncSnelStart.Enabled = False

                Dim connstring As String = DatabaseController.ConnectionString
                ' Double quotes in the connection string become single quotes. The encrypted text
                ' is then wrapped in double quotes so it reaches the executable as one
                ' command-line argument.
                Dim encrstring = Garrofen.[Shared].Cryptography.Encrypt(connstring.Replace("""", "'"), Nothing)
                encrstring = """" & encrstring & """"

                Dim snelstartejob As New ProcessStartInfo("SnelStartSync.exe", encrstring)

                _snelstartproces = New Process
                AddHandler _snelstartproces.Exited, AddressOf snelstartproces_Exited
                _snelstartproces.StartInfo = snelstartejob
                ' Exited is raised only with EnableRaisingEvents set, and it is set before Start.
                _snelstartproces.EnableRaisingEvents = True
                _snelstartproces.Start()

            Else
                Using frm = New frmSnelStartSync("")
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog(Me)
                End Using

                REM Databaseconnecties verversen
                RefreshDatabase()
            End If

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijHetImporterenVanDeSnelstartInstelli, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            StartTimers()
        End Try

    End Sub

    Private Sub BarButtonItem14_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnEmailInstellingen.ItemClick
        Using frm = New frmEmailInstellingen()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' An alert's Tag may carry an address to open when clicked. The alert closes whether or not
    ''' one is present.
    ''' </summary>
    Private Sub AlertControl1_AlertClick(sender As Object, e As AlertClickEventArgs) Handles AlertControl1.AlertClick
        If Not String.IsNullOrWhiteSpace(CStr(e.Info.Tag)) Then
            OpenWebpage(CStr(e.Info.Tag))
        End If
        e.AlertForm.Close()
    End Sub

    ''' <summary>
    ''' StartTimers and StopTimers are paired around the sync operations so the update and
    ''' database-change checks do not run during a sync.
    ''' </summary>
    Private Sub StartTimers()
        varUpdateCheck.Start()
        varDatabaseCheck.Start()
    End Sub

    Private Sub StopTimers()
        varUpdateCheck.Stop()
        varDatabaseCheck.Stop()
    End Sub


    ''' <summary>
    ''' Sets the status text and starts CheckForChanges on its own thread, so the blocking wait on
    ''' the change query stays off the UI thread. With the online module licensed, it also updates
    ''' the key plan on the calling thread. Any exception in these steps is caught and ignored.
    ''' </summary>
    Private Sub varDBWijzigingenCheck_Tick()
        Try
            SetStatusTekst(My.Resources.UIStrings.WijzigingenAnderePcSControleren)

            Dim updatethread As New Threading.Thread(AddressOf CheckForChanges)
            updatethread.Start()

            If LicentiecodeController.IsModuleActive(GarrofenModule.Online) Then
                REM Is online module actief?
                varReserveringenAccommodaties.UpdateKeyplan()

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the background thread started by the tick handler. It returns early when no Entity
    ''' Framework connection string is configured. Otherwise it waits synchronously for the change
    ''' list and hands it to NotifyWijzigingen on this same thread.
    ''' </summary>
    Private Sub CheckForChanges()
        If String.IsNullOrWhiteSpace(DatabaseController.ConnectionStringEF) Then
            Exit Sub
        End If

        Dim wijzigingen = DatabaseNotifier.GetWijzigingen().Result

        NotifyWijzigingen(wijzigingen)

    End Sub


End Class
