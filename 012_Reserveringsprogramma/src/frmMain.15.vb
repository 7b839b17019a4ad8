' Wires the main form's navigation links and ribbon buttons to their actions. The five analysis
' controls are created on first use, docked into SplitContainerControl1.Panel2, given the layout
' last saved in My.Settings and then focused. Favourites come from _rapportController and are
' rebuilt into grpFavorieten after every change. A right-click records the chosen favourite link
' in _favoriteToRemove, and the remove, up and down buttons act on that link. Opening a favourite
' either switches to an analysis control with the stored layout or builds a report from
' TreeReports and shows it in PrintControl1. Under Option Compare Text, the = comparison between
' the typed key and "O" in frmMain_KeyPress is case-insensitive.
Option Compare Text

Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports DevExpress.DataAccess.ObjectBinding
Imports System.Text
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports Unity

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Declaraties"


#End Region

#Region "Producties"

#Region "Reserveringen"

    ''' <summary>
    ''' Creates the reservations analysis control on the first call and reuses it afterwards. Every
    ''' call then reapplies the saved layout, when one exists, and moves focus to the control.
    ''' </summary>
    Private Sub SetReserveringenMining()
        If UrsReserveringenMining1 Is Nothing Then
            UrsReserveringenMining1 = New ursReserveringenMining()
            Me.UrsReserveringenMining1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UrsReserveringenMining1.Location = New System.Drawing.Point(0, 0)
            Me.UrsReserveringenMining1.Name = "UrsReserveringenMining1"
            Me.UrsReserveringenMining1.Size = New System.Drawing.Size(1252, 642)
            Me.UrsReserveringenMining1.TabIndex = 0
            ' Because the control is added only inside the Nothing check, repeated calls never put
            ' a second copy into Panel2.
            SplitContainerControl1.Panel2.Controls.Add(UrsReserveringenMining1)
        End If
        ' An empty or whitespace-only setting skips the restore, so the control keeps whatever
        ' layout it already has.
        If Not String.IsNullOrWhiteSpace(My.Settings.LastAnalyseReserveringen) Then
            UrsReserveringenMining1.SetCurrentLayout(My.Settings.LastAnalyseReserveringen)
        End If
        Me.ActiveControl = UrsReserveringenMining1
    End Sub

#End Region

#Region "Accommodaties"

    ''' <summary>
    ''' Handles both LinkClicked and LinkPressed. If both fire for one click, the Nothing guard in
    ''' SetAccommodatieMining means the second call only reapplies the layout and focus.
    ''' </summary>
    Private Sub AccommodatieItem_LinkPressed(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles accommodatieItem.LinkClicked, accommodatieItem.LinkPressed
        SetAccommodatieMining()
    End Sub

    ''' <summary>
    ''' Follows the same create-once, restore-layout, focus pattern as SetReserveringenMining, but
    ''' takes its layout from the LastAnalsyeAccommodaties setting.
    ''' </summary>
    Private Sub SetAccommodatieMining()
        If UrsAccommodatieMining1 Is Nothing Then
            UrsAccommodatieMining1 = New ursAccommodatieMining()
            Me.UrsAccommodatieMining1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UrsAccommodatieMining1.Location = New System.Drawing.Point(0, 0)
            Me.UrsAccommodatieMining1.Name = "UrsAccommodatieMining1"
            Me.UrsAccommodatieMining1.Size = New System.Drawing.Size(1252, 642)
            Me.UrsAccommodatieMining1.TabIndex = 0
            SplitContainerControl1.Panel2.Controls.Add(UrsAccommodatieMining1)
        End If
        If Not String.IsNullOrWhiteSpace(My.Settings.LastAnalsyeAccommodaties) Then
            UrsAccommodatieMining1.SetCurrentLayout(My.Settings.LastAnalsyeAccommodaties)
        End If
        Me.ActiveControl = UrsAccommodatieMining1
    End Sub

#End Region

#Region "Kosten"

    Private Sub ExtrakostenItem_LinkPressed(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles extrakostenItem.LinkClicked, extrakostenItem.LinkPressed
        SetKostenMining()
    End Sub

    ''' <summary>
    ''' Follows the same create-once pattern for the cost analysis, restoring its layout from
    ''' LastAnalsyeKosten.
    ''' </summary>
    Private Sub SetKostenMining()
        If UrsKostenMining1 Is Nothing Then
            UrsKostenMining1 = New ursKostenMining()
            Me.UrsKostenMining1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.UrsKostenMining1.Location = New System.Drawing.Point(0, 0)
            Me.UrsKostenMining1.Name = "UrsKostenMining1"
            Me.UrsKostenMining1.Size = New System.Drawing.Size(1252, 642)
            Me.UrsKostenMining1.TabIndex = 0
            Me.SplitContainerControl1.Panel2.Controls.Add(Me.UrsKostenMining1)
        End If
        If Not String.IsNullOrWhiteSpace(My.Settings.LastAnalsyeKosten) Then
            UrsKostenMining1.SetCurrentLayout(My.Settings.LastAnalsyeKosten)
        End If
        Me.ActiveControl = UrsKostenMining1
    End Sub

#End Region

#Region "Dagrapportage"

    Private Sub DagrapportageItem_LinkPressed(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles dagrapportageItem.LinkClicked, dagrapportageItem.LinkPressed
        SetDagRapportage()
    End Sub

    ''' <summary>
    ''' Creates the daily-report analysis once and keeps it in varDagRapportage.
    ''' NavBarControl1_LinkClicked uses the same field when it opens a daily-report favourite.
    ''' </summary>
    Private Sub SetDagRapportage()
        If varDagRapportage Is Nothing Then
            varDagRapportage = New ursReserveringenDagRapportageMining()
            Me.varDagRapportage.Dock = System.Windows.Forms.DockStyle.Fill
            Me.varDagRapportage.Location = New System.Drawing.Point(0, 0)
            Me.varDagRapportage.Name = "ursReserveringenDagRapportageMining1"
            Me.varDagRapportage.Size = New System.Drawing.Size(1252, 642)
            Me.varDagRapportage.TabIndex = 0
            Me.SplitContainerControl1.Panel2.Controls.Add(Me.varDagRapportage)
        End If
        If Not String.IsNullOrWhiteSpace(My.Settings.LastAnalyeDag) Then
            varDagRapportage.SetCurrentLayout(My.Settings.LastAnalyeDag)
        End If
        Me.ActiveControl = varDagRapportage
    End Sub

    Private Sub kostenDagrapportageItem_LinkPressed(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles kostendagrapportageItem.LinkClicked, kostendagrapportageItem.LinkPressed
        SetKostenDagrapportage()
    End Sub

    ''' <summary>
    ''' Follows the same pattern for the daily cost report, kept in varKostenDagRapportage, with its
    ''' layout taken from LastAnalyeDagKosten.
    ''' </summary>
    Private Sub SetKostenDagrapportage()
        If varKostenDagRapportage Is Nothing Then
            varKostenDagRapportage = New ursKostenDagRapportageMining()
            Me.varKostenDagRapportage.Dock = System.Windows.Forms.DockStyle.Fill
            Me.varKostenDagRapportage.Location = New System.Drawing.Point(0, 0)
            Me.varKostenDagRapportage.Name = "ursReserveringenDagRapportageMining1"
            Me.varKostenDagRapportage.Size = New System.Drawing.Size(1252, 642)
            Me.varKostenDagRapportage.TabIndex = 0
            Me.SplitContainerControl1.Panel2.Controls.Add(Me.varKostenDagRapportage)
        End If
        If Not String.IsNullOrWhiteSpace(My.Settings.LastAnalyeDagKosten) Then
            varKostenDagRapportage.SetCurrentLayout(My.Settings.LastAnalyeDagKosten)
        End If
        Me.ActiveControl = varKostenDagRapportage

    End Sub

#End Region

#End Region

    Private Sub btnDatabaseRefresh_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDatabaseRefresh.ItemClick
        RefreshDatabase()
    End Sub

    ''' <summary>
    ''' Reopens the database through OpenNewDatabaseIntern with an empty argument while a wait
    ''' cursor shows. An exception is caught and discarded, and Finally restores the previous cursor
    ''' in every case.
    ''' </summary>
    Private Sub RefreshDatabase()
        Dim varCurrent = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            OpenNewDatabaseIntern(String.Empty)
        Catch
        Finally
            Cursor.Current = varCurrent
        End Try
    End Sub

    Private Sub btnNieuweReview_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnNieuweReview.ItemClick
        CreateReview()
    End Sub

    Private Sub btnLinkedAccommodationsCheck_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnLinkedAccommodationsCheck.ItemClick
        ' Each reservation returned by the check is listed by number, one per line, under a fixed
        ' heading. An empty result still shows the heading alone.
        Dim reservations = ReserveringLijstController.CheckLinkedAccommodations()
        Dim report = New StringBuilder()
        report.AppendLine("Foute reserveringen gevonden:")
        For Each reservation In reservations
            report.AppendLine(reservation.Reserveringnummer.ToString())
        Next
        DevExpress.XtraEditors.XtraMessageBox.Show(Me, report.ToString())
    End Sub

    ''' <summary>
    ''' Asks for a filter, asks for confirmation and then recalculates VAT for the matching
    ''' reservations. Errors from the recalculation are caught by the inner handler and shown with
    ''' their message. Failures outside it, such as while building the dialog, reach the outer
    ''' handler, which shows the full exception text.
    ''' </summary>
    Private Sub btwnBtwHerberekenen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btwnBtwHerberekenen.ItemClick
        Try
            Using varFrm = New frmInReserveringenHerberekenen("Btw herberekenen")
                If varFrm.ShowDialog(Me) = DialogResult.OK Then
                    If XtraMessageBox.Show(Me, "Weet u zeker dat u de btw in de reserveringen wilt herberekenen?", "Reserveringen herberekenen?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                        ' Builds the status filter from the checkboxes in the order listed. If no
                        ' box is ticked, an empty list is passed on unchanged.
                        Dim reserveringFilter As New List(Of ReserveringStatus)
                        If varFrm.chkReservering.Checked Then reserveringFilter.Add(ReserveringStatus.Reservering)
                        If varFrm.chkBevestiging.Checked Then reserveringFilter.Add(ReserveringStatus.Bevestiging)
                        If varFrm.chkFactuur.Checked Then reserveringFilter.Add(ReserveringStatus.Factuur)
                        If varFrm.chkAnnulering.Checked Then reserveringFilter.Add(ReserveringStatus.Annulering)
                        If varFrm.chkGeannuleerdeFactuur.Checked Then reserveringFilter.Add(ReserveringStatus.GeannuleerdeFactuur)
                        If varFrm.chkAanvullendeOrder.Checked Then reserveringFilter.Add(ReserveringStatus.AanvullendeOrder)
                        If varFrm.chkAanvullendeFactuur.Checked Then reserveringFilter.Add(ReserveringStatus.AanvullendeFactuur)

                        ' The wait form is shown only around the controller call. The CInt
                        ' conversions below are evaluated inside the inner Try, so an
                        ' unconvertible reservation number goes to the same error message and the
                        ' wait form still closes.
                        SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                        Try
                            ReserveringBeheerController.BtwInReserveringenHerberekenen(
                                    reserveringFilter,
                                    varFrm.dtAankomstVanaf.DateTime,
                                    varFrm.dtAankomstTotEnMet.DateTime,
                                    varFrm.dtVertrekVanaf.DateTime,
                                    varFrm.dtVertrekTotEnMet.DateTime,
                                    CInt(varFrm.txtReserveringsnummerVanaf.EditValue),
                                    CInt(varFrm.txtReserveringsnummerTotEnMet.EditValue),
                                    varFrm.Accommodations)
                        Catch ex As Exception
                            XtraMessageBox.Show(Me, ex.Message, "Fout bij verwerken", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Finally
                            ' Runs on success and on failure, so the wait form never stays open
                            ' after the call.
                            SplashScreenManager.CloseForm(False)
                        End Try
                    End If
                End If
            End Using

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString())
        End Try

    End Sub

    Private Sub btnspecialetekens_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnspecialetekens.ItemClick
        Dim varFrm As Form
        ' Shown modelessly and owned by the main form, so the user can keep working while the
        ' symbols window stays on top. It is not disposed here.
        varFrm = New frmSymbols
        varFrm.StartPosition = FormStartPosition.CenterScreen
        varFrm.Show(Me)
    End Sub

    Private Sub BarButtonItem36_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem36.ItemClick
        ' Modal. The Using block disposes the form once the dialog closes.
        Using varfrm = New frmAudit
            varfrm.StartPosition = FormStartPosition.CenterParent
            varfrm.ShowDialog(Me)
        End Using

    End Sub

    Private Sub btnChannelCorrections_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnChannelCorrections.ItemClick
        Using varfrm As New frmChannelCorrection
            varfrm.StartPosition = FormStartPosition.CenterParent
            varfrm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Collects typed characters in lastchars so that typing OPENRES-123 and then Enter calls
    ''' usrReservering.OpenByID(123, Me). Any O or o clears the buffer and is then appended as the
    ''' first character, which starts a new sequence.
    ''' </summary>
    Private Sub frmMain_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If e.KeyChar = "O" Then lastchars = ""
            ' StartsWith is a String method, not the = operator, so Option Compare Text does not
            ' apply to it. A buffer beginning with a lowercase "openres-" therefore does not open
            ' anything.
            If e.KeyChar = Convert.ToChar(13) AndAlso lastchars.StartsWith("OPENRES-") Then
                ' Replace removes the prefix. For "OPENRES-123" the result is "123", and CInt
                ' gives 123. A non-numeric remainder throws, and the Catch below clears the
                ' buffer.
                usrReservering.OpenByID(CInt(lastchars.Replace("OPENRES-", "")), Me)
                lastchars = ""
                e.Handled = True
            Else
                ' Every other key is appended, including an Enter that does not follow the prefix,
                ' so the buffer only starts over at the next O.
                lastchars &= e.KeyChar
            End If
        Catch varE As Exception
            lastchars = ""
        End Try
    End Sub

    Private Sub btnAvsExport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAvsExport.ItemClick
        Using varFrm = New frmExportAvs()
            varFrm.StartPosition = FormStartPosition.CenterParent
            varFrm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Runs price optimisation over a user-chosen date range. The range defaults to today through
    ''' two years from today.
    ''' </summary>
    Private Sub btnSetMaxstays_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSetMaxstays.ItemClick
        Dim varcurr = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor
            Using varFrm = New frmSelectieVanTot
                varFrm.Vanaf.DateTime = Date.Now
                varFrm.TotEnMet.DateTime = Date.Now.AddYears(2)

                If varFrm.ShowDialog(Me) = DialogResult.OK Then
                    ' IPriceController is resolved from the shared Unity root container, and the
                    ' instance is disposed explicitly after use.
                    Dim varBL = Garrofen.Shared.Container.RootContainer.Resolve(Of IPriceController)()
                    varBL.OptimizePrices(True, varFrm.Vanaf.DateTime, varFrm.TotEnMet.DateTime)
                    CType(varBL, IDisposable).Dispose()
                End If
            End Using
            ' Runs after the dialog whether the user pressed OK or cancelled. RefreshDatabase
            ' restores the wait cursor it found, and the outer Finally then restores the original
            ' cursor.
            RefreshDatabase()
        Catch

        Finally
            Cursor.Current = varcurr
        End Try

    End Sub


#Region "Favorieten"

    Private Sub btnSepa_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnSepa.ItemClick
        ' Relies on the active control being a customer control. The SEPA form opens only when
        ' that control's controller holds a customer, and it uses that customer's KlantType.
        Dim varCtrl = CType(ActiveControl, usrKlant)
        If Not varCtrl.Controller.Klant Is Nothing Then
            Using varFrm As New frmSepa(varCtrl.Controller.Klant.KlantType)
                varFrm.StartPosition = FormStartPosition.CenterParent
                varFrm.ShowDialog(Me)
            End Using

        End If
    End Sub

    ''' <summary>
    ''' SavedFocused is the last focused report node. A Tag holding an AnalyseType adds that type
    ''' under the node's Naam column value, and a Tag holding an AnalyseItem adds that saved
    ''' analysis. Any other node adds nothing, but the favourites are still rebuilt.
    ''' </summary>
    Private Sub btnAddToFavorites_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnAddToFavorites.ItemClick
        Try
            If SavedFocused IsNot Nothing AndAlso TypeOf SavedFocused.Tag Is AnalyseType Then
                _rapportController.AddToFavorites(CType(SavedFocused.Tag, AnalyseType), CStr(SavedFocused.GetValue("Naam")))
            ElseIf SavedFocused IsNot Nothing AndAlso TypeOf SavedFocused.Tag Is AnalyseItem Then
                _rapportController.AddToFavorites(CType(SavedFocused.Tag, AnalyseItem))
            End If
            FillFavorites()
        Catch varE As Exception
            XtraMessageBox.Show(Me, varE.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to links whose Tag is an AnalyseItem, which are the favourites built by
    ''' FillFavorites. The stored analysis is looked up by its ID.
    ''' </summary>
    Private Sub NavBarControl1_LinkClicked(sender As Object, e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarControl1.LinkClicked
        Dim varReport As XtraReport = Nothing

        If TypeOf e.Link.Item.Tag Is AnalyseItem Then
            Dim varItem = CType(e.Link.Item.Tag, AnalyseItem)
            Dim varAnalyse = _rapportController.GetAnalyse(varItem.ID)
            Select Case varItem.Type
                Case AnalyseType.Kosten
                    ' SetKostenMining first applies the layout from settings, and the stored
                    ' favourite layout applied next then replaces it. The same order holds for the
                    ' other four analysis types.
                    SetKostenMining()
                    UrsKostenMining1.SetCurrentLayout(varAnalyse.Layout)
                    Exit Sub
                Case AnalyseType.Accommodaties
                    SetAccommodatieMining()
                    UrsAccommodatieMining1.SetCurrentLayout(varAnalyse.Layout)
                    Exit Sub
                Case AnalyseType.KostenDagrapportage
                    SetKostenDagrapportage()
                    varKostenDagRapportage.SetCurrentLayout(varAnalyse.Layout)
                    Exit Sub
                Case AnalyseType.Dagrapportage
                    SetDagRapportage()
                    varDagRapportage.SetCurrentLayout(varAnalyse.Layout)
                    Exit Sub
                Case AnalyseType.Reserveringen
                    SetReserveringenMining()
                    UrsReserveringenMining1.SetCurrentLayout(varAnalyse.Layout)
                    Exit Sub
                ' Any other type is a printed report. The two-level tree scan matches child nodes
                ' whose numeric Tag equals the type. If several match, the last match is the
                ' report shown.
                Case Else
                    Dim varCurrent = Cursor.Current
                    Try
                        Cursor.Current = Cursors.WaitCursor
                        For Each varMainNode As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeReports.Nodes
                            For Each varChildNode As DevExpress.XtraTreeList.Nodes.TreeListNode In varMainNode.Nodes
                                If CInt(varChildNode.Tag) = varItem.Type Then
                                    varReport = GetReportByNode(varChildNode)
                                    Try
                                        ' A layout equal to AnalyseItem.BASELAYOUT is skipped, so
                                        ' the report keeps the layout GetReportByNode gave it.
                                        If Not varAnalyse.Layout.SequenceEqual(AnalyseItem.BASELAYOUT) Then
                                            Using varMs = New IO.MemoryStream(varAnalyse.Layout)
                                                varReport.LoadLayout(varMs)
                                                ' A layout loaded with a BindingSource data source
                                                ' gets an ObjectDataSource wrapping the same
                                                ' underlying data in its place.
                                                If TypeOf varReport.DataSource Is BindingSource Then
                                                    Dim varDatasource = New ObjectDataSource
                                                    varDatasource.DataSource = (CType(varReport.DataSource, BindingSource).DataSource)
                                                    DataSourceManager.ReplaceDataSource(varReport, varReport.DataSource, varDatasource, False)
                                                End If

                                                ' Reports that implement ISetReportParameters fill
                                                ' their parameters after the layout load, so the
                                                ' loaded layout cannot override those values.
                                                Dim varParamReport = TryCast(varReport, ISetReportParameters)
                                                If Not varParamReport Is Nothing Then
                                                    varParamReport.SetParameters()
                                                End If
                                            End Using
                                        End If

                                    Catch varE As Exception
                                        ' A failure while loading the layout leaves without
                                        ' changing the preview. The Finally below still restores
                                        ' the cursor.
                                        Exit Sub
                                    End Try


                                End If
                            Next
                        Next
                    Finally
                        Cursor.Current = varCurrent
                    End Try


            End Select
            ' Disposes the previous report's printing system before the new one takes its place,
            ' so the old document is released.
            If PrintControl1.PrintingSystem IsNot Nothing Then
                PrintControl1.PrintingSystem.Dispose()
                PrintControl1.PrintingSystem = Nothing

            End If
            PrintControl1.PrintingSystem = varReport.PrintingSystem
            Me.ActiveControl = PrintControl1
            ' With True, pages are built in the background, so the preview appears while later
            ' pages are still being generated.
            varReport.CreateDocument(True)
        End If
    End Sub

    ''' <summary>
    ''' A right-click on a link in the favourites group records that link for the popup commands and
    ''' opens the menu at the cursor's screen position. Right-clicks anywhere else leave
    ''' _favoriteToRemove unchanged.
    ''' </summary>
    Private Sub NavBarControl1_MouseUp(sender As Object, e As MouseEventArgs) Handles NavBarControl1.MouseUp
        Dim varNavbar As DevExpress.XtraNavBar.NavBarControl = CType(sender, DevExpress.XtraNavBar.NavBarControl)
        Dim varLocation = New Point(e.X, e.Y)
        If e.Button = MouseButtons.Right Then
            Dim varInfo As DevExpress.XtraNavBar.NavBarHitInfo = varNavbar.CalcHitInfo(varLocation)
            If Not varInfo.Link Is Nothing AndAlso varInfo.Link.Group Is grpFavorieten Then
                _favoriteToRemove = varInfo.Link
                PopupMenuFavorites.ShowPopup(varNavbar.PointToScreen(varLocation))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the analyses, then rebuilds the favourites group from scratch in the order the
    ''' controller returns them.
    ''' </summary>
    Private Sub FillFavorites()
        _rapportController.FillAnalyses(Nothing)
        grpFavorieten.ItemLinks.Clear()
        Dim varAListFavs = _rapportController.GetFavorites()

        For Each varAListFav In varAListFavs
            Dim varAddToFavs = False
            Select Case varAListFav.Type
                ' All five analysis types share the single "Planbord.Analyse" permission check.
                Case AnalyseType.Accommodaties, AnalyseType.Kosten, AnalyseType.Dagrapportage, AnalyseType.KostenDagrapportage, AnalyseType.Reserveringen
                    If GebruikerBeheerController.ActieToegestaan("Planbord.Analyse") Then
                        varAddToFavs = True
                    End If
                Case Else
                    ' A report favourite is listed only when a visible tree node with the same
                    ' numeric Tag exists, so reports hidden from the user also drop out of the
                    ' favourites.
                    For Each varMainNode As DevExpress.XtraTreeList.Nodes.TreeListNode In TreeReports.Nodes
                        For Each varChildNode As DevExpress.XtraTreeList.Nodes.TreeListNode In varMainNode.Nodes
                            If CInt(varChildNode.Tag) = varAListFav.Type AndAlso varChildNode.Visible Then
                                varAddToFavs = True
                            End If
                        Next
                    Next
            End Select
            If varAddToFavs Then
                ' The AnalyseItem is kept in Tag, because NavBarControl1_LinkClicked and the
                ' remove and move handlers read it back from there.
                grpFavorieten.ItemLinks.Add(New DevExpress.XtraNavBar.NavBarItem() With {.Caption = varAListFav.Naam, .Tag = varAListFav})
            End If
        Next varAListFav

        ' Visibility follows the controller's full count, not the number added. With three
        ' favourites and no analysis permission, the group shows but stays empty.
        grpFavorieten.Visible = varAListFavs.Count > 0
    End Sub

    Private Sub bnRemoveFromFavorites_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bnRemoveFromFavorites.ItemClick
        Try
            ' Acts on the link recorded by NavBarControl1_MouseUp, then rebuilds the list so the
            ' group matches the controller.
            _rapportController.RemoveFavorite(_favoriteToRemove.Item.Tag)
            FillFavorites()
        Catch varE As Exception
            XtraMessageBox.Show(Me, varE.Message)
        End Try
    End Sub

    Private Sub btnFavUp_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnFavUp.ItemClick
        Try
            ' Moves the recorded favourite up one place, then rebuilds the group so it shows the
            ' new order.
            _rapportController.MoveFavoriteUp(_favoriteToRemove.Item.Tag)
            FillFavorites()
        Catch varE As Exception
            XtraMessageBox.Show(Me, varE.Message)
        End Try
    End Sub

    Private Sub btnFavDown_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnFavDown.ItemClick
        Try
            ' Moves the recorded favourite down one place, then rebuilds the group in the same way
            ' as the up handler.
            _rapportController.MoveFavoriteDown(_favoriteToRemove.Item.Tag)
            FillFavorites()
        Catch varE As Exception
            XtraMessageBox.Show(Me, varE.Message)
        End Try
    End Sub
#End Region
End Class
