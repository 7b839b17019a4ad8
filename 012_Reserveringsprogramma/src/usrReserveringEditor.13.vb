' Option Compare Text makes the = operator compare strings case-insensitively in this file, but
' String.Contains and String.Replace below stay case-sensitive. This part of the reservation
' editor control sends user edits to Controller, and every such handler is skipped while
' varInViewupdate is set, so refreshing the view does not echo back as a change. It builds HTML
' price tooltips for composite-priced grid rows and applies a chosen price through a tooltip
' hyperlink. It also totals pay-on-arrival amounts from a split dialog, shows audit history with
' icons, readable text and a before/after diff, and loads history suggestion lists on first use.
Option Compare Text

Imports System.Composition
Imports System.Linq
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Data.ODataLinq.Helpers
Imports DevExpress.Utils
Imports DevExpress.Utils.Design
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports KellermanSoftware.CompareNetObjects
Imports Touroperator = Garrofen.Data.Models.Touroperator

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region " view layout "
    Private Sub cmbAankomstdatum_Enter(sender As Object, e As EventArgs) Handles cmbAankomstdatum.Enter, cmbVertrekdatum.Enter
        ' Selects the first two characters of the date text on entry, so typing replaces them
        ' instead of adding to the existing value.
        DirectCast(sender, DevExpress.XtraEditors.DateEdit).Select(0, 2)
    End Sub

#End Region


#Region " views"

    Private Sub txtHousekeeping2Text_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping2Text.EditValueChanged
        ' Skips the controller call when the text was set by the view refresh rather than typed by
        ' the user; otherwise each refresh would be reported back as an edit.
        If Me.varInViewupdate = False Then

            Controller.WijzigHousekeepingText2(Me.txtHousekeeping2Text.Text)

        End If
    End Sub
    Private Sub txtHousekeeping3Text_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping3Text.EditValueChanged
        If Me.varInViewupdate = False Then

            Controller.WijzigHousekeepingText3(Me.txtHousekeeping3Text.Text)

        End If
    End Sub
    Private Sub txtHousekeeping4Text_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping4Text.EditValueChanged
        If Me.varInViewupdate = False Then

            Controller.WijzigHousekeepingText4(Me.txtHousekeeping4Text.Text)

        End If
    End Sub
    Private Sub txtHousekeeping5Text_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping5Text.EditValueChanged
        If Me.varInViewupdate = False Then

            Controller.WijzigHousekeepingText5(Me.txtHousekeeping5Text.Text)

        End If
    End Sub
#End Region

#Region " Prijzen "

    Private Sub ToolTipController1_BeforeShow(sender As Object, e As ToolTipControllerShowEventArgs) Handles ToolTipController1.BeforeShow
        ' ActiveObject is whatever GetActiveObjectInfo stored, so only price cells that passed its
        ' checks reach this branch.
        If TypeOf ToolTipController1.ActiveObject Is ReserveringRegel Then
            Dim rbi As ReserveringRegel = ToolTipController1.ActiveObject
            ' Here the prices are only listed, with False and -1; the hyperlink handler calls the
            ' same method with True and the chosen index.
            Dim pr = Controller.GetPricesWithoutRestrictions(rbi, False, -1)

            e.AllowHtmlText = DefaultBoolean.True
            e.ToolTipType = ToolTipType.SuperTip
            e.AutoHide = False

            Dim SuperTip1 As New SuperToolTip()
            Dim toolTipTitleItem1 As New ToolTipTitleItem()
            Dim toolTipItem1 As New ToolTipItem()

            toolTipTitleItem1.Text = "Mogelijke prijzen"

            ' An empty result still shows a tooltip, with a single message line instead of price
            ' blocks.
            If pr.Count = 0 Then
                toolTipItem1.Text = "Geen prijzen gevonden"
            Else
                ' counter is the price's position in pr and goes into the link. For example, the
                ' second price for the line at collection index 3 gives the link "1:3".
                Dim counter = 0
                For Each p In pr
                    toolTipItem1.Text += "<b>Prijs</b>" & vbLf
                    For Each pp In p.UsedPriceParts
                        toolTipItem1.Text += String.Format("{0}", pp.ToString) & vbLf
                    Next
                    toolTipItem1.Text += String.Format("<b>Totaal: {0:c}</b>", p.Price) & vbLf & vbLf
                    ' The apply link is only written when the current user is allowed that action,
                    ' so users without it see the prices but cannot apply one.
                    If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Prijzen vrijgeven") Then
                        ' The row part is the line's index in
                        ' Controller.Reservering.ReserveringRegel, not the grid row handle,
                        ' because HyperlinkClick indexes that same collection.
                        toolTipItem1.Text += String.Format("<href={0}:{1}>Prijzen vrijgeven en toepassen</href>", counter, Controller.Reservering.ReserveringRegel.IndexOf(ToolTipController1.ActiveObject))
                    End If
                    toolTipItem1.Text += vbLf & vbLf

                    counter += 1
                Next
            End If

            SuperTip1.Items.Add(toolTipTitleItem1)
            SuperTip1.Items.AddSeparator()
            SuperTip1.Items.Add(toolTipItem1)
            SuperTip1.Items.AddSeparator()

            e.SuperTip = SuperTip1
        End If
    End Sub


    ''' <summary>
    ''' Picks the object a tooltip is shown for. Only cells of the eenheidprijs column whose row has
    ''' PrijsStatus SamengesteldVerwerkt get one, and the row itself becomes ActiveObject.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(sender As Object, e As ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        Try

            If e.SelectedControl Is GridControlReserveringRegels Then
                Dim info As GridHitInfo = GridViewReserveringRegels.CalcHitInfo(e.ControlMousePosition)
                ' Under Option Compare Text this = is already case-insensitive, so the column name
                ' matches in any casing.
                If info.InRowCell AndAlso info.Column.FieldName.ToLower = "eenheidprijs" Then
                    Dim rbi As ReserveringRegel = GridViewReserveringRegels.GetRow(info.RowHandle)
                    If Not rbi Is Nothing AndAlso rbi.PrijsStatus = Status.SamengesteldVerwerkt Then
                        Dim s = String.Concat(info.RowHandle.ToString, " - ", info.Column.ToString)
                        ' The "TEST" text is never seen, because BeforeShow replaces it with a
                        ' SuperTip for ReserveringRegel objects.
                        e.Info = New ToolTipControlInfo(rbi, "TEST")

                    End If
                End If
            End If

        Catch ex As Exception
            ' Beware:
            ' Sometimes an active object may be something ,does not support ToString method overriding and the base method 
            ' (GetType().FullName) may not be customized to be used as a displayed text.

        End Try

    End Sub


    Private Sub ToolTipController1_HyperlinkClick(sender As Object, e As HyperlinkClickEventArgs) Handles ToolTipController1.HyperlinkClick
        'link bestaat uit twee deelen gescheiden door een :
        '[Index van prijs opsplitsing}:{Index van de reserveringregel in de grid}
        Dim ind = CInt(e.Link.Split(":"c)(0)) 'prijs opsplitsing
        ' The row index comes from the link built in BeforeShow, so it points into the same
        ' ReserveringRegel collection.
        Dim rbi = Controller.Reservering.ReserveringRegel(CInt(e.Link.Split(":"c)(1))) 'gridregel

        ' Applies the chosen price to the line first; Herberekenen then recalculates the
        ' reservation with that price in place.
        Controller.GetPricesWithoutRestrictions(rbi, True, ind)
        Controller.Herberekenen()

    End Sub

#End Region

#Region " Provisie "

    ''' <summary>
    ''' Unlocks the commission fields once and then hides its own button. The reservation's own
    ''' commission stays read-only when VerwerktInEindafrekening has a value, while the tour
    ''' operator fields are unlocked in every case.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        If Controller.Reservering.VerwerktInEindafrekening.HasValue Then
            Me.txtProvisiePerc.ReadOnly = True
            Me.txtProvisieBedr.ReadOnly = True
        Else
            Me.txtProvisiePerc.ReadOnly = False
            Me.txtProvisieBedr.ReadOnly = False
        End If
        Me.txtTouroperatorProvisieBedrag.ReadOnly = False
        Me.txtTouroperatorProvisiePercentage.ReadOnly = False
        Me.SimpleButton1.Visible = False
    End Sub

#End Region

#Region " Betaling "

#End Region

#Region "betalingen"

    Private Sub chkBetaaldatumsOpSlot_CheckedChanged(sender As Object, e As EventArgs) Handles chkBetaaldatumsOpSlot.CheckedChanged
        ' Same guard as the other handlers, so only a user click changes the payment-date lock.
        If Me.varInViewupdate = False Then

            Controller.WijzigPaydatesLock(Me.chkBetaaldatumsOpSlot.Checked)


        End If

    End Sub
    ''' <summary>
    ''' The button opens the split dialog over the reservation lines and sums PrijsInclusief of the
    ''' selected line indexes. For example, lines priced 100 and 50 give 150.
    ''' </summary>
    Private Sub txtPayOnArrival_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles txtPayOnArrival.ButtonClick
        If Me.varInViewupdate = False Then
            Dim total As Decimal
            Using frmSpitsen As New frmReserveringSpitsen(Controller.Reservering, False)

                frmSpitsen.StartPosition = Windows.Forms.FormStartPosition.CenterParent
                Dim result As DialogResult = frmSpitsen.ShowDialog(Me)
                If result = DialogResult.OK Then
                    For Each ind In frmSpitsen.SelectedIndexes
                        total += Controller.Reservering.ReserveringRegel(ind).PrijsInclusief
                    Next
                End If
            End Using

            ' This runs whatever the dialog result is. If the dialog is not closed with OK, total
            ' stays 0 and 0 is sent.
            Controller.WijzigPayOnArrival(total)

        End If

    End Sub
    Private Sub txtPayOnArrival_EditValueChanged(sender As Object, e As EventArgs) Handles txtPayOnArrival.EditValueChanged
        If Me.varInViewupdate = False Then
            ' Typed values take this path; amounts picked through the button are sent directly by
            ' the ButtonClick handler above.
            Controller.WijzigPayOnArrival(CDec(txtPayOnArrival.EditValue))
        End If
    End Sub

#End Region

#Region "Persons"
    ''' <summary>
    ''' Builds the popup on first open only. pnlPersons is moved into a new PopupContainerControl
    ''' sized to the panel, docked to fill it, and reused on later opens.
    ''' </summary>
    Private Sub TextEdit2_QueryPopUp(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSamenstelling.QueryPopUp
        Dim txtedit = DirectCast(sender, PopupContainerEdit)
        If txtedit.Properties.PopupControl Is Nothing Then
            txtedit.Properties.PopupControl = New PopupContainerControl()
            txtedit.Properties.PopupControl.Size = pnlPersons.Size
            pnlPersons.Visible = True
            pnlPersons.Dock = DockStyle.Fill

            txtedit.Properties.PopupControl.Controls.Add(pnlPersons)
        End If
    End Sub

    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtJongeren.EditValueChanged
        If Not Me.varInViewupdate Then
            Controller.WijzigJongeren(CInt(txtJongeren.EditValue), False)
        End If
    End Sub


#End Region

#Region "audit"
    ''' <summary>
    ''' Called from a background thread, it re-runs the same work on the UI thread through Invoke
    ''' and returns. A Nothing source also clears the rows shown in ItemsView1.
    ''' </summary>
    Private Sub SetDataSource(datasource As List(Of GarrofenAuditView))
        If InvokeRequired Then
            Me.Invoke(Sub()
                          GridControlAudit.DataSource = datasource
                          If datasource Is Nothing Then
                              Me.ItemsView1.SelectAll()
                              Me.ItemsView1.DeleteSelectedRows()
                          End If

                      End Sub)
            Return
        End If

        GridControlAudit.DataSource = datasource

        If datasource Is Nothing Then
            Me.ItemsView1.SelectAll()
            Me.ItemsView1.DeleteSelectedRows()
        End If

    End Sub
    ''' <summary>
    ''' Picks a 40x40 icon for an audit message from the first tag it contains, in the order
    ''' checked, drawn with the palette of the current look and feel. Any "[Task_" prefix matches,
    ''' and a message with no known tag gets Nothing.
    ''' </summary>
    Private Function GetIconFromGarrofenMessage(message As String) As Image
        Dim palette As ISvgPaletteProvider = SvgPaletteHelper.GetSvgPalette(Me.LookAndFeel, ObjectState.Normal)
        Dim Image As Image
        If message.Contains("[UserAddedPayment]") Then
            Image = Me.SvgImageCollection1.GetImage("currency", palette, New Size(40, 40))
        ElseIf message.Contains("[UserSendEmailLetter]") Then
            Image = Me.SvgImageCollection1.GetImage("glyph_mail", palette, New Size(40, 40))
        ElseIf message.Contains("[UserPrintedLetter]") Then
            Image = Me.SvgImageCollection1.GetImage("print", palette, New Size(40, 40))
        ElseIf message.Contains("[UserSendEmailDocument]") Then
            Image = Me.SvgImageCollection1.GetImage("glyph_mail", palette, New Size(40, 40))
        ElseIf message.Contains("[UserChangedStatusTo]") Then
            Image = Me.SvgImageCollection1.GetImage("actions_edit", palette, New Size(40, 40))
        ElseIf message.Contains("[UserPrintedDocument]") Then
            Image = Me.SvgImageCollection1.GetImage("print", palette, New Size(40, 40))
        ElseIf message.Contains("[Task_") Then
            Image = Me.SvgImageCollection1.GetImage("glyph_mail", palette, New Size(40, 40))
        Else
            Return Nothing
        End If

        Return Image
    End Function
    Private Function GetMessagePartFromGarrofenMessage(message As String) As String
        ' Action tags are removed as regex patterns. "\[Task_.*\]" is greedy, so it removes
        ' everything from "[Task_" up to the last "]" in the message.
        Dim mes0 As String() = {"\[UserAddedPayment\]", "\[UserSendEmailLetter\]", "\[UserPrintedLetter\]", "\[UserSendEmailDocument\]", "\[UserChangedStatusTo\]", "\[UserPrintedDocument\]", "\[Task_.*\]"}

        For Each s In mes0
            Dim regex As New System.Text.RegularExpressions.Regex(s)
            message = regex.Replace(message, "")
        Next

        'kon in regex niet schelen, dan zijn replace drie lijnen
        Dim dic As New Dictionary(Of String, String) From {{"[Factuur]", "Gefactureerd"}, _
                                                           {"[Bevestiging]", "Bevestigd"}, _
                                                           {"[Reservering]", "Reservering gemaakt"}, _
                                                           {"[Optie]", "Reservering gemaakt"}, _
                                                           {"[Annulering]", "Geannuleerd"}, _
                                                           {"[AanvullendeOrder]", "Aanvullende order gemaakt"}, _
                                                           {"[AanvullendeFactuur]", "Aanvullende factuur gemaakt"}, _
                                                           {"[Creditering]", "Gecrediteerd"}}

        For Each kvp In dic
            message = message.Replace(kvp.Key, kvp.Value)
        Next

        Return message
    End Function

    Private Sub toggleAudit_Toggled(sender As Object, e As EventArgs) Handles toggleAudit.Toggled
        FillHistory()
    End Sub

    Private Sub ItemsView1_HyperlinkClick(sender As Object, e As ColumnViewHyperlinkClickEventArgs) Handles ItemsView1.HyperlinkClick
        ' Negative row handles are not data rows, so clicks on them are ignored.
        If e.RowHandle >= 0 Then
            Dim row As GarrofenAuditView = CType(Me.ItemsView1.GetRow(e.RowHandle), GarrofenAuditView)
            Dim Audit = AuditBeheerController.GetAuditRecord(row.AuditID)
            Dim voorReservering As Garrofen.Data.Models.Reservering
            Try
                ' Both snapshots are stored compressed as JSON; each is decompressed and
                ' deserialized to a Reservering before comparing.
                voorReservering = StringUtils.FromJsonString(Of Garrofen.Data.Models.Reservering)(CompressString.StringCompressor.DecompressString(Audit.ObjectVoor))
                Dim afterreservering = StringUtils.FromJsonString(Of Garrofen.Data.Models.Reservering)(CompressString.StringCompressor.DecompressString(Audit.ObjectNa))

                Dim comparer As New CompareLogic()
                ' Raises the difference limit so the viewer gets the full list of changes rather
                ' than stopping early. Members that are expected to differ between snapshots
                ' (TimeStamp, GUID, BtwPercentage, Tag) are left out of the comparison.
                comparer.Config.MaxDifferences = 1000
                comparer.Config.MembersToIgnore.Add("TimeStamp")
                comparer.Config.MembersToIgnore.Add("GUID")
                comparer.Config.MembersToIgnore.Add("BtwPercentage")
                comparer.Config.MembersToIgnore.Add("Tag")
                Dim result As ComparisonResult = comparer.Compare(voorReservering, afterreservering)
                Using form As New Reserveringsprogramma.frmAuditViewer(result.Differences, False, voorReservering, afterreservering)
                    form.StartPosition = FormStartPosition.CenterParent
                    form.ShowDialog(Me)
                End Using

            Catch ex As Exception
                ' XML niet gevuld??
                Using form As New Reserveringsprogramma.frmXmlViewer(CompressString.StringCompressor.DecompressString(Audit.ObjectNa))
                    form.StartPosition = FormStartPosition.CenterParent
                    form.ShowDialog(Me)
                End Using
            End Try


        End If
    End Sub


#Region "historieverwerking"

    Private Sub txtGevondenVia_BeforePopup(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtGevondenVia.QueryPopUp, txtEigenKenmerk.QueryPopUp, cmbBron.QueryPopUp, txtVrijveld5.QueryPopUp, txtVrijveld4.QueryPopUp, txtVrijveld3.QueryPopUp, txtVrijveld2.QueryPopUp, txtVrijveld1.QueryPopUp
        ' FillHistoryLists contains no Await, so it runs to completion here before the popup
        ' opens, even though it is not awaited. e.Cancel = False lets the popup open.
        FillHistoryLists()
        e.Cancel = False
    End Sub

    Private Sub cmbBron_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbBron.KeyDown, txtEigenKenmerk.KeyDown, txtVrijveld5.KeyDown, txtVrijveld4.KeyDown, txtVrijveld3.KeyDown, txtVrijveld2.KeyDown, txtVrijveld1.KeyDown, txtGevondenVia.KeyDown
        ' Typing in any of these fields also triggers the one-time load, so suggestions are ready
        ' before the popup is opened.
        FillHistoryLists()
    End Sub

    Private Async Function FillHistoryLists() As Task
        If Not _historyFilled Then
            ' The flag is set before the lists are queried, so every later popup or keystroke
            ' skips loading for the life of this control.
            _historyFilled = True
            Dim gevondenVia As List(Of String) = ReserveringLijstController.GetGevondenViaHistorieLijst()
            Dim labels As List(Of String) = ReserveringLijstController.GetLabelHistorieLijst()
            Dim vrijveld1 As List(Of String) = ReserveringLijstController.GetVrijveldHistorieLijst(1)
            Dim vrijveld2 As List(Of String) = ReserveringLijstController.GetVrijveldHistorieLijst(2)
            Dim vrijveld3 As List(Of String) = ReserveringLijstController.GetVrijveldHistorieLijst(3)
            Dim vrijveld4 As List(Of String) = ReserveringLijstController.GetVrijveldHistorieLijst(4)
            Dim vrijveld5 As List(Of String) = ReserveringLijstController.GetVrijveldHistorieLijst(5)
            Dim bronnen As List(Of String) = ReserveringLijstController.GetBronHistorieLijst()
            FillHistorieView(gevondenVia, labels, vrijveld1, vrijveld2, vrijveld3, vrijveld4, vrijveld5, bronnen)
        End If
    End Function

    ''' <summary>
    ''' Runs the history query on the thread pool. After Await, execution returns to the UI thread
    ''' through the WinForms context to fill the view. Exceptions are swallowed, and as an Async Sub
    ''' it cannot be awaited by its callers.
    ''' </summary>
    Private Async Sub HistorieReserveringenBijwerken()
        ' Nothing is loaded until a reservation is set and the invoices tab exists.
        If Controller.Reservering IsNot Nothing AndAlso tabPageFacturen IsNot Nothing Then
            Try
                Dim lijst As List(Of ReserveringenGroupedView) = Await Task.Run(Function() ReserveringLijstController.GetHistorieLijstReserveringenForView(Controller.Reservering.ID))
                FillHistorieView(lijst)
            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

#End Region


End Class
