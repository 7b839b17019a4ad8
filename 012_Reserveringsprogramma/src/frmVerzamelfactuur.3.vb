' Handles the user side of editing a Verzamelfactuur. Edits to the invoice number and date, the
' reservation grid and the payments grid are passed to the shared _controller, which holds the
' Factuur and its Reserveringen. The field handlers return early while _inViewUpdate is set, so
' values written into the editors during a view refresh are not sent back to the controller.
' Print, preview and e-mail all take the same path: they pick a stored layout by the clicked
' submenu item's Tag and the customer's language, load it into a VerzamelFactuurReport, bind a
' VerzamelfactuurPlaceholder built from the controller's data, and then show a preview or a mail
' dialog. Dispose unhooks the grid and submenu handlers and disposes the submenu items before it
' disposes the controller.
Imports System.ComponentModel
Imports System.IO
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Data.Services
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.Utils
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports Reserveringsprogramma.My.Resources

Partial Public Class frmVerzamelfactuur
    Inherits BaseForm
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Reservering, ViewUpdateArgs)

    'Required by the Windows Form Designer

    Private Sub txtFactuurnummer_EditValueChanged(sender As Object, e As EventArgs) Handles txtFactuurnummer.EditValueChanged
        If _inViewUpdate Then Return

        ' CType turns an empty EditValue (Nothing) into 0, while non-numeric text throws
        ' InvalidCastException.
        Dim factuurnummer = CType(txtFactuurnummer.EditValue, Integer)
        _controller.WijzigFactuurnummer(factuurnummer)
    End Sub

    Private Sub cmbFactuurDatum_EditValueChanged(sender As Object, e As EventArgs) Handles cmbFactuurDatum.EditValueChanged
        If _inViewUpdate Then Return
        _controller.WijzigFactuurDatum(cmbFactuurDatum.DateTime)
    End Sub

    Private Sub btnReserveringenToevoegen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnReserveringenToevoegen.ItemClick
        ' A customer that is Nothing or blank blocks the dialog, because the customer ID is needed
        ' to open it.
        If String.IsNullOrWhiteSpace(cmbKlant.EditValue) Then
            XtraMessageBox.Show(Me, "Geen klant gekozen", "Geen klant", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Try
            Dim klantId As Integer = cmbKlant.EditValue
            ' The dialog gets the customer and the IDs of the reservations the controller already
            ' holds.
            Using form = New frmFacturenToevoegen(klantId, _controller.Reserveringen.Select(Function(r) r.ID).ToList)
                form.StartPosition = FormStartPosition.CenterParent
                ' Reservations are added only when the dialog closes with OK; cancelling leaves
                ' the list as it was.
                If form.ShowDialog(Me) = DialogResult.OK Then
                    _controller.AddReservations(form.Reserveringen)
                End If
            End Using

        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnItemNieuw()
        Create()
    End Sub

    Public Sub Create()
        Try
            ' Delete is disabled before Create runs, so it stays off even if Create throws; it is
            ' turned on again only by a successful Read.
            btnVerwijderen.Enabled = False
            _controller.Create()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Loads the record, then searches the grid rows for selectResId and selects the first match;
    ''' if no row matches, the grid keeps its default selection.
    ''' </summary>
    Public Overloads Sub Read(ByVal id As Integer, selectResId As Integer)
        Me.Read(id)
        For i = 0 To GridView1.RowCount - 1 Step 1
            Dim r = CType(GridView1.GetRow(i), Reservering)
            If r.ID = selectResId Then
                ' Row 0 is selected by default after loading, so it is cleared before the matching
                ' row gets focus and selection; GridControl1.Select then gives the grid keyboard
                ' focus.
                GridView1.UnselectRow(0)
                GridView1.FocusedRowHandle = i
                GridView1.SelectRow(i)
                GridControl1.Select()
                Return
            End If
        Next
    End Sub

    Public Overloads Sub Read(ByVal id As Integer)
        Try
            _controller.Read(id)
            ' This line is reached only when the controller read did not throw, so Delete is
            ' offered only for a loaded record.
            btnVerwijderen.Enabled = True
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnItemVerwijderen()
        Try
            _controller.Delete()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnItemAnnuleren()
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' False is returned only when no customer is chosen; when Update throws, its message is shown
    ''' and the function still reaches Return True.
    ''' </summary>
    Protected Overrides Function OnItemOpslaan() As Boolean
        If String.IsNullOrWhiteSpace(cmbKlant.EditValue) Then
            XtraMessageBox.Show(Me, "Geen klant gekozen", "Geen klant", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Try
            _controller.Update()
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
        Return True
    End Function


#Region "IObserver"

    Public Property DisableNotify As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of Reservering, ViewUpdateArgs).DisableNotify


#End Region

    ''' <summary>
    ''' The Delete key removes every selected row through the controller; e.Handled keeps the grid
    ''' from processing the key further. With no selection, an empty list is passed.
    ''' </summary>
    Private Sub GridControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControl1.KeyDown
        Dim reservations As New List(Of Reservering)
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            For Each rowHandle In GridView1.GetSelectedRows
                reservations.Add(CType(GridView1.GetRow(rowHandle), Reservering))
            Next
            _controller.RemoveReservations(reservations)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Attached without a Handles clause and detached in Dispose. Setting e.Handled stops the
    ''' navigator's own Remove action, so rows are removed only through the controller.
    ''' </summary>
    Private Sub GridControl1_EmbeddedNavigator_ButtonClick(sender As Object, e As NavigatorButtonClickEventArgs)
        If e.Button.ButtonType = NavigatorButtonType.Remove Then
            Dim reservations As New List(Of Reservering)
            For Each rowHandle In GridView1.GetSelectedRows
                reservations.Add(CType(GridView1.GetRow(rowHandle), Reservering))
            Next
            _controller.RemoveReservations(reservations)
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Shared by the dynamic e-mail submenu items; e.Link.Data tells which parent menu the click
    ''' came from, and e.Item.Tag carries the layout ID that GetForPrint uses.
    ''' </summary>
    Private Sub Emailen_ItemClick(sender As Object, e As ItemClickEventArgs)
        If e.Link.Data Is btnEmailen Then
            ' A KlantID of 0 means no customer is set on the invoice, so no layout language can be
            ' resolved.
            If _controller.GetObservableObject().KlantID = 0 Then
                XtraMessageBox.Show(Me, UIStrings.UHeeftNogGeenKlantGeselecteerd, UIStrings.KlantIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Try
                    ' Saves before the report is built, so the mailed document reflects the stored
                    ' state.
                    _controller.Update()
                    Using report = New VerzamelFactuurReport()
                        Using controller = New ReserveringLayoutBeheerController
                            Dim rla = controller.GetForPrint(CInt(e.Item.Tag), KlantLijstController.GetById(CInt(cmbKlant.EditValue)).Taal)
                            ' Without a layout or its report bytes, nothing is mailed; the else
                            ' branch shows a message instead.
                            If rla IsNot Nothing AndAlso rla.Rapport IsNot Nothing Then
                                Using ms As New MemoryStream(rla.Rapport)
                                    report.LoadLayout(ms)
                                End Using
                                report.BindingSource1.DataSource = New VerzamelfactuurPlaceholder(_controller.Factuur, _controller.GetReserveringen)
                                ' When the loaded layout binds through a BindingSource, it is
                                ' replaced by an ObjectDataSource that wraps the same object, so
                                ' the report keeps the placeholder data.
                                If TypeOf report.DataSource Is BindingSource Then
                                    ' maak het leeg uit het rapport:
                                    Dim source = New ObjectDataSource
                                    source.DataSource = CType(report.DataSource, BindingSource).DataSource
                                    DataSourceManager.ReplaceDataSource(report, report.DataSource, source, False)
                                End If
                                ' Two mail paths: a template plus a configured
                                ' MailChimpTransactionalKey opens the template-based
                                ' frmMailMessage with _mandrillController; otherwise the RTF
                                ' EmailTekst is mail-merged.
                                If Not String.IsNullOrWhiteSpace(rla.MailTemplate) AndAlso
                                    Not String.IsNullOrWhiteSpace(OnlineInstellingenBeheerController.InstanceGet().GetObservableObject().MailChimpTransactionalKey) Then
                                    Using ms As New MemoryStream
                                        ' When NoAttachment is set, the stream stays empty but is
                                        ' still passed to the mail form.
                                        If Not rla.ReserveringLayout.NoAttachment Then
                                            report.ExportToPdf(ms)
                                            ' Rewinds after export so the reader starts at the
                                            ' beginning of the PDF bytes.
                                            ms.Position = 0
                                        End If
                                        Using resctrl As New ReserveringBeheerController
                                            ' A separate ReserveringBeheerController is read with
                                            ' the invoice's ID only to supply the Reservering from
                                            ' its report placeholder.
                                            resctrl.Read(_controller.Factuur.ID)
                                            Using form = New frmMailMessage(_controller.Factuur, resctrl.GetReportPlaceholder.Reservering _
                                                                            , ms, rla.MailTemplate, _mandrillController, rla.EmailOnderwerp, rla.ID, "Verzamelfactuur.pdf")
                                                form.StartPosition = FormStartPosition.CenterParent
                                                form.ShowDialog(Me)
                                            End Using
                                        End Using
                                    End Using
                                Else
                                    Using rict = New RichEditDocumentServer()
                                        rict.RtfText = rla.EmailTekst
                                        rict.Options.MailMerge.DataSource = New ReserveringMailMerge(_controller.Factuur, String.Empty)
                                        rict.Options.MailMerge.ViewMergedData = True
                                        ' Masked merge fields use a comma as the decimal separator
                                        ' and a period as the group separator.
                                        rict.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                                        rict.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                                        Using ms As New MemoryStream
                                            ' Unlike the template path, this path always attaches
                                            ' the PDF.
                                            report.ExportToPdf(ms)
                                            ms.Position = 0
                                            Using form = New frmMailMessage(_controller.Factuur, ms, rict _
                                                                        , rla.EmailOnderwerp, rla.ReserveringLayoutID, "Verzamelfactuur.pdf")
                                                form.StartPosition = FormStartPosition.CenterParent
                                                form.ShowDialog(Me)
                                            End Using
                                        End Using
                                    End Using
                                End If
                            Else
                                XtraMessageBox.Show(Me, "Geen layout gevonden voor de gekozen taal.", "Garrofen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If

                        End Using
                    End Using
                Catch ex As AnnuleringException
                    ' Only AnnuleringException is caught here; other exceptions leave this
                    ' handler.
                    XtraMessageBox.Show(Me, ex.Message, UIStrings.FoutBijHetAnnulerenVanDeReservering, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike print and e-mail, the preview does not save first, so it shows the current unsaved
    ''' state.
    ''' </summary>
    Private Sub btnAfdrukVoorbeeld_ItemClick(sender As Object, e As ItemClickEventArgs)

        If e.Link.Data Is btnAfdrukvoorbeeld Then
            If _controller.GetObservableObject().KlantID = 0 Then
                XtraMessageBox.Show(Me, UIStrings.UHeeftNogGeenKlantGeselecteerd, UIStrings.KlantIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                Try
                    Using report = New VerzamelFactuurReport()
                        Using controller = New ReserveringLayoutBeheerController
                            Dim rla = controller.GetForPrint(CInt(e.Item.Tag), KlantLijstController.GetById(CInt(cmbKlant.EditValue)).Taal)
                            ' When no layout is found, the report keeps its built-in layout
                            ' instead of stopping with a message.
                            If rla IsNot Nothing AndAlso rla.Rapport IsNot Nothing Then
                                Using ms As New MemoryStream(rla.Rapport)
                                    report.LoadLayout(ms)
                                End Using
                            End If
                        End Using

                        report.BindingSource1.DataSource = New VerzamelfactuurPlaceholder(_controller.Factuur, _controller.GetReserveringen)
                        If TypeOf report.DataSource Is BindingSource Then
                            ' maak het leeg uit het rapport:
                            Dim source = New ObjectDataSource
                            source.DataSource = CType(report.DataSource, BindingSource).DataSource
                            DataSourceManager.ReplaceDataSource(report, report.DataSource, source, False)
                        End If

                        If e.Link.Data Is btnAfdrukvoorbeeld Then
                            ' The preview carries a large light grey diagonal "Concept" watermark
                            ' drawn behind the content, which marks it apart from the real print.
                            report.Watermark.Text = UIStrings.Concept
                            report.Watermark.ShowBehind = True
                            report.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
                            report.Watermark.Font = New Font("Arial", 132, FontStyle.Bold)
                            report.Watermark.ForeColor = Color.Gainsboro
                        End If

                        Using printTool = New ReportPrintTool(report, False)
                            ' Hides the quick access toolbar, sets a blank 32x32 icon and turns
                            ' off glass on the preview window; ShowRibbonPreviewDialog is modal.
                            printTool.PreviewRibbonForm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
                            printTool.PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                            printTool.PreviewRibbonForm.AllowFormGlass = DefaultBoolean.False
                            printTool.ShowRibbonPreviewDialog()
                        End Using
                    End Using
                Catch ex As AnnuleringException
                    XtraMessageBox.Show(Me, ex.Message, UIStrings.FoutBijHetAnnulerenVanDeReservering, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Garrofen.ReserveringsProgramma.Controllers.SyncException
                    XtraMessageBox.Show(Me, ex.Message, "Fout bij bijwerken bezetting", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End If
    End Sub

    Private Sub btnAfdrukken_ItemClick(sender As Object, e As ItemClickEventArgs)

        If e.Link.Data Is btnAfdrukken Then
            If _controller.GetObservableObject().KlantID = 0 Then
                XtraMessageBox.Show(Me, UIStrings.UHeeftNogGeenKlantGeselecteerd, UIStrings.KlantIsVerplicht, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                ' Update runs outside the Try, so its exceptions are not handled by the catches
                ' below.
                _controller.Update()
                Try
                    Using report = New VerzamelFactuurReport()
                        Using controller = New ReserveringLayoutBeheerController
                            Dim rla = controller.GetForPrint(CInt(e.Item.Tag), KlantLijstController.GetById(CInt(cmbKlant.EditValue)).Taal)
                            If rla IsNot Nothing AndAlso rla.Rapport IsNot Nothing Then
                                Using ms As New MemoryStream(rla.Rapport)
                                    report.LoadLayout(ms)
                                End Using
                            End If
                        End Using
                        report.BindingSource1.DataSource = New VerzamelfactuurPlaceholder(_controller.Factuur, _controller.GetReserveringen)
                        If TypeOf report.DataSource Is BindingSource Then
                            ' maak het leeg uit het rapport:
                            Dim source = New ObjectDataSource
                            source.DataSource = CType(report.DataSource, BindingSource).DataSource
                            DataSourceManager.ReplaceDataSource(report, report.DataSource, source, False)
                        End If

                        Using printTool = New ReportPrintTool(report, False)
                            printTool.PreviewRibbonForm.RibbonControl.ToolbarLocation = RibbonQuickAccessToolbarLocation.Hidden
                            printTool.PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                            printTool.PreviewRibbonForm.AllowFormGlass = DefaultBoolean.False
                            printTool.ShowRibbonPreviewDialog()
                        End Using
                    End Using
                Catch ex As AnnuleringException
                    XtraMessageBox.Show(Me, ex.Message, UIStrings.FoutBijHetAnnulerenVanDeReservering, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Garrofen.ReserveringsProgramma.Controllers.SyncException
                    XtraMessageBox.Show(Me, ex.Message, "Fout bij bijwerken bezetting", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        End If
    End Sub

    Private Sub GridViewBetalingen_RowClick(sender As Object, e As RowClickEventArgs) Handles GridViewBetalingen.RowClick
        ' RowClickEventArgs is cast to MouseEventArgs to read Clicks; only a double-click opens
        ' the payment.
        If (CType(e, MouseEventArgs)).Clicks = 2 Then
            ' Converts the view row handle to a data source index, so sorting or filtering the
            ' grid does not change which payment is opened.
            Using form = New frmVerzamelFactuurBetaling(_controller, GridViewBetalingen.ViewRowHandleToDataSourceIndex(e.RowHandle), 0)
                form.StartPosition = FormStartPosition.CenterParent
                form.ShowDialog(Me)
            End Using
        End If
    End Sub

    Private Sub btnBetalingToevoegen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnBetalingToevoegen.ItemClick
        ' An index of -1 together with form.Create opens the payment form for a new payment.
        Using form = New frmVerzamelFactuurBetaling(_controller, -1, 0)
            form.Create()
            form.StartPosition = FormStartPosition.CenterParent
            form.ShowDialog(Me)
        End Using
    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' Cleanup runs only on an explicit dispose where the designer components exist; the base
        ' Dispose runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            _GarrofenServerModeSource?.Dispose()

            If GridControlBetalingen IsNot Nothing Then
                ' Detaches the CurrentChanged handler from the payments binding context, but only
                ' when a data source and a binding context exist.
                If GridViewBetalingen.DataSource IsNot Nothing AndAlso GridControlBetalingen.BindingContext(GridViewBetalingen.DataSource) IsNot Nothing Then _
                    RemoveHandler GridControlBetalingen.BindingContext(GridViewBetalingen.DataSource).CurrentChanged, AddressOf GridViewBetalingen_FocusedRowChanged
                If GridControlBetalingen.EmbeddedNavigator IsNot Nothing Then _
                    RemoveHandler GridControlBetalingen.EmbeddedNavigator.ButtonClick, AddressOf GridControlBetalingen_EmbeddedNavigator_ButtonClick
            End If

            ' Any failure while detaching the navigator handler is ignored, so the rest of the
            ' cleanup still runs.
            Try
                RemoveHandler GridControl1.EmbeddedNavigator.ButtonClick, AddressOf GridControl1_EmbeddedNavigator_ButtonClick
            Catch
            End Try


            If _mandrillController IsNot Nothing Then
                ' The Mandrill controller is disposed through IDisposable and the field is cleared
                ' so it cannot be disposed twice.
                CType(_mandrillController, IDisposable).Dispose()
                _mandrillController = Nothing
            End If

            ' The dynamic submenu items are removed before components.Dispose, and the controller
            ' is disposed last, after every handler that could call it is gone.
            ClearSubmenu(btnAfdrukken)
            ClearSubmenu(btnAfdrukvoorbeeld)
            ClearSubmenu(btnEmailen)

            components.Dispose()
            _controller.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Detaches all three shared click handlers from each dynamic item, because any of them may be
    ''' attached; RemoveHandler does nothing for a handler that is not attached.
    ''' </summary>
    Private Sub ClearSubmenu(button As BarButtonItem)
        'removing links from the popup menu
        Dim popupMenu As PopupMenu = CType(button.DropDownControl, PopupMenu)
        ' Walking from the end keeps the remaining indexes valid if disposing a link removes it
        ' from ItemLinks.
        For i As Integer = popupMenu.ItemLinks.Count - 1 To 0 Step -1
            Dim itemLink As BarItemLink = popupMenu.ItemLinks(i)
            RemoveHandler CType(itemLink.Item, BarButtonItem).ItemClick, AddressOf btnAfdrukken_ItemClick
            RemoveHandler CType(itemLink.Item, BarButtonItem).ItemClick, AddressOf btnAfdrukVoorbeeld_ItemClick
            RemoveHandler CType(itemLink.Item, BarButtonItem).ItemClick, AddressOf Emailen_ItemClick
            itemLink.Item.Dispose()
            itemLink.Dispose()
            ' The item reference is still read after Dispose so the item can also be removed from
            ' the bar manager's Items.
            button.Manager.Items.Remove(itemLink.Item)
        Next i
    End Sub

    Private Sub GridView1_RowClick(sender As Object, e As RowClickEventArgs) Handles GridView1.RowClick
        If (CType(e, MouseEventArgs)).Clicks = 2 Then
            ' Opens the reservation on the double-clicked row as a modeless form owned by the
            ' application's first open form, not by this form, so closing this form does not close
            ' it.
            Dim form = New frmReservering
            form.Read(CType(GridView1.GetRow(e.RowHandle), Reservering).ID, Nothing)
            form.Show(My.Application.OpenForms(0))
        End If
    End Sub
End Class
