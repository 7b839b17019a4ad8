' Handles ribbon and menu commands on the main reservation window, along with the routine that
' opens the database of the selected park. Editing a report loads a stored layout into a designer
' dialog and captures what the designer saves through a command handler. The result is written
' back through the report controller, after which the reports tree is rebuilt and the edited item
' is selected again. Opening a database parses the park's licence, retries the connection several
' times, and gives the connection string to the shared container before the reservations tree is
' refreshed. Option Compare Text makes string comparisons in this file case-insensitive, including
' the button caption check and the channel manager key.
Option Compare Text

Imports System.IO
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraTreeList.Nodes
Imports Unity

Partial Public Class frmMain
    Inherits RibbonForm
    Implements IObserver(Of List(Of Accommodatie), ViewUpdateArgs),
               IObserver(Of List(Of ReserveringGroep), ReserveringGroepViewUpdateArgs),
               IReportProgress

    ''' <summary>
    ''' Works only when SavedFocused holds an AnalyseItem, and does nothing otherwise. The report
    ''' class comes from the item's base node, and the stored analysis record supplies the layout
    ''' bytes that are loaded into it.
    ''' </summary>
    Private Sub btnWijzigenRapport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnWijzigenRapport.ItemClick
        Try
            If SavedFocused IsNot Nothing AndAlso TypeOf SavedFocused.Tag Is AnalyseItem Then
                Using designer = New XRDesignRibbonFormEx
                    Dim report = GetReportByNode(GetBaseNode(SavedFocused))

                    Dim analyseData = _rapportController.GetAnalyse(CType(SavedFocused.Tag, AnalyseItem).ID)
                    Using ms = New MemoryStream(analyseData.Layout)
                        ms.Position = 0
                        report.LoadLayout(ms)
                    End Using

                    ' Reports that implement ISetReportParameters fill in their own parameters
                    ' before the document is built, so the designer opens with values in place.
                    If TypeOf report Is ISetReportParameters Then
                        CType(report, ISetReportParameters).SetParameters()
                    End If

                    ' If building the preview document fails, the failure is dropped, so the
                    ' designer still opens with the loaded layout.
                    Try
                        report.CreateDocument()
                    Catch ex As Exception

                    End Try


                    designer.OpenReport(report)
                    designer.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
                    designer.SetWindowVisibility(DevExpress.XtraReports.UserDesigner.DesignDockPanelType.ReportExplorer, False)
                    designer.StartPosition = FormStartPosition.CenterParent

                    ' The handler is registered on the design panel before ShowDialog, so save
                    ' commands given inside the designer land in its two memory streams. After the
                    ' dialog closes, a non-empty stream means the user saved at least once.
                    Using handler As New SaveCommandHandler(designer.DesignPanel)
                        designer.DesignPanel.AddCommandHandler(handler)
                        designer.ShowDialog(Me)

                        ' Either stream being non-empty is enough to offer storing. Both the
                        ' binary and the XML layout are then copied onto the same analysis record,
                        ' even if only one of them has content.
                        If handler.MemorystreamXml.Length > 0 OrElse handler.Memorystream.Length > 0 Then
                            If XtraMessageBox.Show(Me, My.Resources.UIStrings.WiltUDeOpgeslagenLayoutInstellen, "Garrofen",
                                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                                analyseData.Layout = handler.Memorystream.ToArray()
                                analyseData.LayoutXml = handler.MemorystreamXml.ToArray()
                                _rapportController.SaveAnalyse(analyseData)


                                ' Rebuilding the tree replaces its nodes, so the edited item has
                                ' to be found again by ID rather than through the old node
                                ' reference.
                                ReFillReportsTree()
                                InitLicence()

                                NavBarControl1.ActiveGroup = grpRapportage
                                ActiveControl = PrintControl1


                                ' Walks three levels (top node, report node, analysis node) and
                                ' focuses the node whose AnalyseItem ID matches the edited one.
                                ' Every third-level node is expected to carry an AnalyseItem tag.
                                TreeReports.ClearSelection()
                                For Each node As TreeListNode In TreeReports.Nodes
                                    For Each rapportNode As TreeListNode In node.Nodes
                                        If rapportNode.Nodes IsNot Nothing Then
                                            For Each n As TreeListNode In rapportNode.Nodes
                                                If CType(SavedFocused.Tag, AnalyseItem).ID = CType(n.Tag, AnalyseItem).ID Then
                                                    TreeReports.SelectNode(n)
                                                    TreeReports.FocusedNode = n
                                                End If
                                            Next
                                        End If
                                    Next
                                Next
                                ' The focus-changed handler is called directly with the newly
                                ' focused node, so the report view follows the reselected item.
                                ' The old node is passed as Nothing.
                                TreeReports_FocusedNodeChanged(Me, New DevExpress.XtraTreeList.FocusedNodeChangedEventArgs(Nothing, TreeReports.FocusedNode))
                            End If
                        End If
                    End Using
                End Using
            End If
        Catch ex As Exception
            ' A failure while loading, designing or saving lands here, and only its message is
            ' shown.
            XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutOpgetreden, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Parameterless delegate used with Control.Invoke. It wraps ConnectionToMefirst, and also the
    ''' lambda in UpdateProgress.
    ''' </summary>
    Private Delegate Sub OpenConnection()

    ''' <summary>
    ''' Makes the main window the active one before a park is opened, so the dialogs that opening
    ''' may show (licence, login) belong to it.
    ''' </summary>
    Private Sub ConnectionToMefirst()
        Activate()
    End Sub

    ' Bepaal bij elke lus of connectionstring gevonden kan worden
    Private Sub OpenNewDatabaseIntern(databaseAccessReason As String)
        ' IsDragging stays set for the whole open operation and is cleared in Finally, whether the
        ' connection succeeds or the last retry rethrows.
        Try
            IsDragging = True

            ' When called from another thread, only the activation is marshalled to the UI thread;
            ' the rest of the method keeps running on the calling thread.
            If Me.InvokeRequired Then
                Me.Invoke(New OpenConnection(AddressOf ConnectionToMefirst))
            End If

            ' A park must be selected in the combo box, because its licence code and database name
            ' are read straight away.
            Dim geselecteerdPark As Park = cmbDatabases.EditValue

            ' The licence is parsed and remembered in settings only when the park has a code.
            ' Parks without one leave the previously saved licence name and code unchanged.
            If Not String.IsNullOrWhiteSpace(geselecteerdPark.Licentiecode) Then
                LicentiecodeController.Parse(geselecteerdPark.Licentiecode, geselecteerdPark.Database)

                My.Settings.Licentienaam = geselecteerdPark.Database
                My.Settings.Licentiecode = geselecteerdPark.Licentiecode
                My.Settings.Save()
            End If

            ' The counter limits the retries. Failures at teller 0, 1 and 2 each wait one second
            ' and try again; the failure at teller 3 rethrows. That gives four attempts and three
            ' pauses at most.
            Dim teller = 0
            Do While True

                Try
                    ' The connection string is worked out again on every attempt, so a park whose
                    ' connection becomes reachable during the pauses can still open.
                    DatabaseController.ConnectionString = GetConnectionStringFromPark(geselecteerdPark, databaseAccessReason)

                    ' The container's IHaveConnectionString receives the new string and database
                    ' name before OpenNewDatabase runs, so it points at the chosen park.
                    Garrofen.Shared.Container.RootContainer.Resolve(Of IHaveConnectionString).ConnectionString = DatabaseController.ConnectionString
                    Garrofen.Shared.Container.RootContainer.Resolve(Of IHaveConnectionString).Database = DatabaseController.DatabaseName
                    OpenNewDatabase()
                    Exit Do
                Catch ex As Exception
                    If teller < 3 Then
                        System.Threading.Thread.Sleep(1000)
                    Else
                        Throw
                    End If
                End Try
                teller += 1
            Loop

        Finally
            IsDragging = False
            ' The reservations tree is refreshed after success and also after the final failure.
            RefreshReserveringenNode(Nothing, Nothing, False)
        End Try
    End Sub

    Private Sub btnPrijs_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrijs.ItemClick
        CreatePrijs()
    End Sub

    Private Sub BtnNewRateplan_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNewRateplan.ItemClick
        CreateRateplan()
    End Sub

    Private Sub btnVakanties_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVakanties.ItemClick
        CreateVakantie()
    End Sub

    Private Sub btnNieuwTouroperator_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuwTouroperator.ItemClick
        CreateTouroperator()
    End Sub

    Private Sub btnNieuweBetaalwijze_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuweBetaalwijze.ItemClick
        CreateBetaalwijze()
    End Sub

    Private Sub btnExtraVerkoop_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnExtraVerkoop.ItemClick
        Try

            ' After OK, an order window is opened only when the dialog produced a saved
            ' reservation (ID not 0). The window is shown before CreateOrderReservering runs, and
            ' an error in that step gets its own message instead of reaching the outer catch.
            Using frm = New frmExtraVerkoop
                frm.StartPosition = FormStartPosition.CenterParent
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    If frm.Reservering.ID <> 0 Then
                        Try
                            Dim reserveringVenster = New frmReservering With {.StartPosition = FormStartPosition.CenterParent}
                            reserveringVenster.Show(Me)
                            reserveringVenster.CreateOrderReservering(frm.Reservering.ID)
                        Catch ex As Exception
                            XtraMessageBox.Show(Me, String.Format(My.Resources.UIStrings.FoutBijHetMakenVanDeOrderX0, ex.Message), My.Resources.UIStrings.OrderMakenMislukt, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub BarWorkspaceMenuItem1_ListItemClick(sender As Object, e As ListItemClickEventArgs) Handles BarWorkspaceMenuItem1.ListItemClick

    End Sub


    Private Sub btnVerzamelfactuur_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnVerzamelfactuur.ItemClick
        Try
            ' Create is called before Show, and the window is opened modeless without an owner.
            Dim frm = New frmVerzamelfactuur()

            frm.Create()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.Show()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub btnNieuwKenmerk_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuwKenmerk.ItemClick
        CreateKenmerk(False)
    End Sub

    Private Sub btnUpdaten_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnUpdaten.ItemClick
        ' The button caption doubles as state. When it shows the update-error text, the user is
        ' warned and sent to download the installer. Any other caption, such as the restart prompt
        ' set by UpdateProgress, closes the main window.
        If btnUpdaten.Caption = My.Resources.UIStrings.FoutBijUpdaten Then
            XtraMessageBox.Show(Me, "Let op! Sluit Garrofen af voordat u de installatie start.", "Garrofen afsluiten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            OpenWebpage("http://cdn.example/install/Setup.exe")
        Else
            Try
                Me.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Safe to call from any thread: off the UI thread it re-invokes itself through Invoke and
    ''' returns.
    ''' </summary>
    Private Sub UpdateProgress(progress As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New OpenConnection(Sub() UpdateProgress(progress)))
        Else
            ' For example, progress 40 puts 40 into both the formatted caption and the bar. At 100
            ' or more, the caption switches to the restart prompt, which btnUpdaten_ItemClick
            ' answers by closing the window.
            btnUpdaten.Caption = String.Format(My.Resources.UIStrings.BezigMetInstallerenX0, progress)


            ProgressBarEditItem1.Visibility = BarItemVisibility.Always
            ' The bar is an editor item, so it is disabled to keep the user from changing the
            ' value it shows.
            ProgressBarEditItem1.Enabled = False
            ProgressBarEditItem1.EditValue = progress


            If progress >= 100 Then btnUpdaten.Caption = My.Resources.UIStrings.UpdateKlaarKlikHierOmOpnieuwOpTeStarten1
        End If
    End Sub

    Private Sub btnReserveringenImporteren_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnReserveringenImporteren.ItemClick
        Try
            Dim frm = New frmImport() With {.StartPosition = FormStartPosition.CenterParent}
            frm.Show()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' First optimises prices, then rebuilds the booking price table per accommodation. The wait
    ''' cursor stays up for the whole run and is restored in Finally; errors are not shown.
    ''' </summary>
    Private Sub btnOptimaliseren_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnOptimaliseren.ItemClick
        Dim oldcursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Using controller As IPriceController = Garrofen.Shared.Container.RootContainer.Resolve(Of IPriceController)
                controller.OptimizePrices(False, Nothing, Nothing)
            End Using

            ' The range runs from today at midnight to the same date two years later.
            Dim vanafDatum = DateTime.Now.Date
            Dim totDatum = vanafDatum.AddYears(2)
            Using unit = Garrofen.Shared.Container.RootContainer.Resolve(Of UnitOfWork)
                Dim accommodatieIDs As List(Of Integer)

                ' With per-group booking, one accommodation per ReserveringGroepID is kept, and
                ' the master comes first because True sorts ahead of False descending. For
                ' example, a group holding master A and member B yields only A. Only
                ' accommodations whose IsDeleted is Nothing are included.
                If unit.Instelling.FindAll().FirstOrDefault().BoekenPerGroep Then
                    accommodatieIDs = unit.Accommodatie.FindWhere(Function(a) a.IsDeleted Is Nothing).GroupBy(Function(g) g.ReserveringGroepID).Select(Function(a) a.OrderByDescending(Function(ag) ag.IsMaster).FirstOrDefault.ID).ToList
                Else
                    accommodatieIDs = unit.Accommodatie.FindWhere(Function(a) a.IsDeleted Is Nothing).Select(Function(a) a.ID).ToList
                End If

                For Each accommodatieID In accommodatieIDs
                    '' De Container changed tijdens de Resolve() van de pricecontroller => Nieuwe DBcontext => Oude dbcontext wordt niet opgeruimd => Memoryleak. Hierdoor draait onze updater vast
                    Using childContainer = Garrofen.Shared.Container.RootContainer.CreateChildContainer()
                        Using pc = childContainer.Resolve(Of IPriceController)
                            pc.UpdateBookingPriceTable(vanafDatum, totDatum, accommodatieID)
                        End Using
                    End Using
                Next
            End Using

        Catch ex As Exception

        Finally
            Cursor.Current = oldcursor
        End Try

    End Sub

    ''' <summary>
    ''' Both IReportProgress setters write straight into the ribbon progress bar and ignore any
    ''' exception, so reporting progress never interrupts the caller.
    ''' </summary>
    Public WriteOnly Property PercentageDone() As Integer Implements IReportProgress.PercentageDone
        Set(value As Integer)
            Try
                ProgressBarEditItem1.EditValue = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public WriteOnly Property CurrentState() As String Implements IReportProgress.CurrentState
        Set(value As String)
            Try
                ProgressBarEditItem1.Caption = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Sub btnChannelLog_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnChannelLog.ItemClick
        ' _channelmanager is set by DetermineChannelManager when PopupMenu3 opens. Every key
        ' except one only gets a "not yet active" message.
        If _channelmanager <> "booking.com" Then
            XtraMessageBox.Show(Me, "Nog niet actief")
        End If
    End Sub
    ''' <summary>
    ''' Runs before PopupMenu3 opens and uses the item behind the activating link to decide which
    ''' channel manager button opened the menu. It stores a lowercase key for that button. If no
    ''' button matches, the previous key stays.
    ''' </summary>
    Private Sub DetermineChannelManager(sender As PopupMenu)


        Dim link = CType(sender.Activator, BarButtonItemLink)


        ' Both channel-specific items are hidden each time the menu opens, before the key is
        ' chosen.
        btnSmarthotelReserveringenOphalen.Visibility = BarItemVisibility.Never
        btnChannelLog.Visibility = BarItemVisibility.Never

        If link.Item Is btnSmartHotel Then
            _channelmanager = "smarthotel"
        End If
        If link.Item Is btnCubilis Then
            _channelmanager = "cubilis"
        End If
        If link.Item Is btnTor Then
            _channelmanager = "tor"
        End If
        If link.Item Is btnAirbnb Then
            _channelmanager = "airbnb"
        End If
        If link.Item Is btnAtLeisure Then
            _channelmanager = "atleisure"
        End If
        If link.Item Is btnBookingCom Then
            _channelmanager = "booking.com"
        End If
        If link.Item Is btnWebhotelier Then
            _channelmanager = "webhotelier"
        End If
    End Sub

    Private Sub ReserveringenVanafDagen_EditValueChanged(sender As Object, e As EventArgs) Handles ReserveringenVanafDagen.EditValueChanged
        ' The day count becomes a start date, so 14 sets today minus 14 days. The count is also
        ' stored in settings, but Save is not called here.
        cmbToonReserveringenVanaf.EditValue = Date.Now.Date.AddDays(-CInt(ReserveringenVanafDagen.EditValue))
        My.Settings.ReserveringenVanafDagen = CInt(ReserveringenVanafDagen.EditValue)
    End Sub

    Private Sub btnNuvopos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNuvopos.ItemClick
        Using window = New frmNuvopos
            window.StartPosition = FormStartPosition.CenterParent
            If window.ShowDialog(Me) = DialogResult.OK Then

                My.Settings.NuvoposExporteren = window.chkICYExporteren.Checked
                ' The chosen time is stored as ticks. NuvoposVasteTijd is True only when the first
                ' option (index 0) is selected.
                My.Settings.NuvoposTijd = CType(window.txtTijd.Time.Ticks, Long)
                My.Settings.NuvoposVasteTijd = window.cmbTijdstip.SelectedIndex = 0
                My.Settings.NuvoposPerxMinuten = CInt(window.txtElkeMinuten.EditValue)
                My.Settings.Save()
                ' The caption is rebuilt from the stored last-export value, which this dialog does
                ' not change.
                btnNuvopos.Caption = String.Format(My.Resources.UIStrings.LaatsteSync, Environment.NewLine, My.Settings.NuvoposLaatsteExport)
            End If
        End Using
    End Sub

    Private Sub chkToegangSupportBarItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkToegangSupportBarItem.ItemClick
        If (XtraMessageBox.Show(Me, "Weet u zeker dat u de toegang voor support wilt wijzigen?", "Toegang support wijzigen", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
            ' The value flips only after a Yes answer; No leaves access as it was.
            chkToegangSupportBarItem.EditValue = Not CType(chkToegangSupportBarItem.EditValue, Boolean)
        End If
    End Sub

    Private Sub btnGroepenDichtklappen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnGroepenDichtklappen.ItemClick
        ' NodesIterator.All visits nodes at every level, so nested groups collapse as well.
        For Each node As TreeListNode In treeReserveringen.NodesIterator.All
            If TypeOf (node.Tag) Is ReserveringGroep Then
                node.Collapse()
            End If
        Next
    End Sub

    Private Sub PopupMenu1_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PopupMenu1.BeforePopup
        ' Zorg dat de groepen opties beschikbaar worden als gebruiker bezig is met groepen.
        If treeReserveringen.FocusedNode IsNot Nothing AndAlso TypeOf (treeReserveringen.FocusedNode.Tag) Is ReserveringGroep Then
            btnGroepOmhoog.Visibility = BarItemVisibility.Always
            btnGroepOmlaag.Visibility = BarItemVisibility.Always
        Else
            btnGroepOmhoog.Visibility = BarItemVisibility.Never
            btnGroepOmlaag.Visibility = BarItemVisibility.Never
        End If
    End Sub

    ''' <summary>
    ''' The move buttons are visible only when the focused node's tag is a ReserveringGroep, as set
    ''' in PopupMenu1_BeforePopup. IsObject picks which controller moves the group, and the tree is
    ''' rebuilt afterwards with NeedRestoreFocused set.
    ''' </summary>
    Private Sub btnGroepOmhoog_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnGroepOmhoog.ItemClick
        NeedRestoreFocused = True

        Dim groep = TryCast(treeReserveringen.FocusedNode.Tag, ReserveringGroep)
        If groep.IsObject = False Then
            varReserveringGroepBeheerController.GroepOmhoog(groep)
        Else
            varReserveringGroepObjectenBeheerController.GroepOmhoog(groep)
        End If

        RefreshReserveringenNode(Nothing, Nothing, False)
    End Sub

    Private Sub btnGroepOmlaag_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnGroepOmlaag.ItemClick
        ' Mirrors btnGroepOmhoog_ItemClick, with the same flag, controller choice and refresh, but
        ' moves the group down.
        NeedRestoreFocused = True

        Dim groep = TryCast(treeReserveringen.FocusedNode.Tag, ReserveringGroep)
        If groep.IsObject = False Then
            varReserveringGroepBeheerController.GroepOmlaag(groep)
        Else
            varReserveringGroepObjectenBeheerController.GroepOmlaag(groep)
        End If

        RefreshReserveringenNode(Nothing, Nothing, False)
    End Sub

    Private Sub btnNieuweTaak_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuweTaak.ItemClick
        CreateTaak()
    End Sub

    Private Sub btnArrangement_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnArrangement.ItemClick
        CreateArrangement()
    End Sub

    Private Sub btnPrijzenControleren_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrijzenControleren.ItemClick
        Using f As New PrijzenControleren
            f.ShowDialog(Me)
        End Using

    End Sub

    Private Sub BtnPrullenbak_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPrullenbak.ItemClick
        Using frm As New frmRecycleBin
            frm.StartPosition = FormStartPosition.CenterParent
            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' Recycle bin is leeg gegooid (maar misschien dat niet alle items zijn verwijderd, vandaar dat we de verversknop gebruiken).
                btnDbVerversen_ItemClick(Me, Nothing)
            End If
        End Using
    End Sub

    Private Sub PopupMenu3_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PopupMenu3.BeforePopup
        ' The key is decided before the menu is drawn, so its items act on the button that opened
        ' it.
        DetermineChannelManager(CType(sender, PopupMenu))
    End Sub

    ''' <summary>
    ''' Pressing and clicking the link both run SetReserveringenMining.
    ''' </summary>
    Private Sub ReserveringenItem_LinkPressed(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles reserveringenItem.LinkPressed, reserveringenItem.LinkClicked
        SetReserveringenMining()
    End Sub
End Class
