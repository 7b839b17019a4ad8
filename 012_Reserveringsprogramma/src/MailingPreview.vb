' Shows a grid of reservations to be mailed, fills the subject and a mail-merged letter for the
' focused row, and sends it by e-mail one at a time or all at once. The constructor can filter the
' list by e-mail address, binds it to the grid and builds every column in code. Each focus change
' runs SelectActiveRow, which reads the customer and reservation, picks the letter language and
' merges the template into the editor. VerstuurMail then builds and sends a MailMessage from those
' editors and clears them. Sent rows are deleted from the grid, so focus moves to the next
' recipient.
Option Compare Text
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Net.Mail
Imports Garrofen
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Public Class MailingPreview
    ''' <summary>
    ''' Letter layout holding one template and subject per language; SelectActiveRow chooses among
    ''' its LayoutBriefTalen.
    ''' </summary>
    Private ReadOnly _brief As LayoutBrief
    ''' <summary>
    ''' Subject given by the caller; when it is blank or whitespace, SelectActiveRow uses the
    ''' subject of the chosen letter language instead.
    ''' </summary>
    Private ReadOnly _onderwerp As String
    ''' <summary>
    ''' Counts SelectActiveRow runs that had a focused row, so a garbage collection can be forced
    ''' every 100 runs during long bulk mailings.
    ''' </summary>
    Private varCount As Integer
    ''' <summary>
    ''' Kept for the whole form so its ReserveringMailMergeBindingSource can be reused as the merge
    ''' data source for every row.
    ''' </summary>
    Private varBriefDesigner As New BriefReserveringDesigner(BriefType.Factuur, Nothing)

    ''' <summary>
    ''' The list is filtered in place, so the caller's own List object loses the removed entries
    ''' too.
    ''' </summary>
    Sub New(ByVal list As List(Of ReserveringenGroupedView), brief As LayoutBrief, alleenUniek As Boolean, verwijderDubbel As Boolean, onderwerp As String)

        Me.InitializeComponent()

        _brief = brief
        _onderwerp = onderwerp

        ' Filtering, including dropping entries without an e-mail address, only happens when at
        ' least one of the two flags is set; otherwise every entry is shown.
        If alleenUniek OrElse verwijderDubbel Then
            Dim lijst As New HashSet(Of String)

            ' Walks backwards so RemoveAt only shifts entries that were already visited. With
            ' alleenUniek and addresses [a, b, a], index 2 keeps a, index 1 keeps b and index 0 is
            ' dropped, giving [b, a]: the last occurrence survives.
            For i = list.Count - 1 To 0 Step -1
                ' Null or empty addresses cannot be mailed, so these rows are removed whenever
                ' filtering is on.
                If String.IsNullOrEmpty(list(i).Email) Then
                    list.RemoveAt(i)
                ElseIf lijst.Contains(list(i).Email) Then
                    If alleenUniek Then
                        list.RemoveAt(i)
                    ElseIf verwijderDubbel Then
                        For j = list.Count - 1 To 0 Step -1
                            If list(j).Email = list(i).Email Then
                                list.RemoveAt(i)
                            End If
                        Next
                    End If
                Else
                    ' First sighting of an address, counting from the end, is recorded and the row
                    ' stays.
                    lijst.Add(list(i).Email)
                End If
            Next
        End If

        ' The filtered list itself is bound, which lets grid row deletions act on this same list
        ' later in the bulk send.
        Me.GridControl1.DataSource = list

        With Me.gridViewReserveringen
            ' Columns are rebuilt from scratch so only the fields configured below appear, in the
            ' given order.
            .Columns.Clear()

            Dim col As GridColumn = .Columns.AddField("Kleur")
            col.VisibleIndex = 1
            Dim rep As New RepositoryItemColorEdit
            ' The color column shows only the color swatch, because HideText blanks its display
            ' text.
            AddHandler rep.CustomDisplayText, AddressOf HideText
            col.ColumnEdit = rep
            col.Width = Utils.DrawingUtils.PixelsToScreen(40)
            ' Filtering uses the column's own value rather than a separate sort field.
            col.OptionsFilter.FilterBySortField = DevExpress.Utils.DefaultBoolean.[False]

            .Columns.AddField("EigenKemerk").VisibleIndex = 2

            col = .Columns.AddField("DatumTijdLaatstGewijzigd")
            col.VisibleIndex = 3
            col.Caption = My.Resources.UIStrings.LaatstGewijzigd
            col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            col.MinWidth = Utils.DrawingUtils.PixelsToScreen(80)
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)
            Dim rep2 As New RepositoryItemTextEdit
            col.ColumnEdit = rep2

            col = .Columns.AddField("StatusText")
            col.VisibleIndex = 4
            col.Caption = My.Resources.UIStrings.Status
            col.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
            col.MinWidth = Utils.DrawingUtils.PixelsToScreen(80)
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)
            ' DisplayText filtering makes the filter match the status text as shown, not the
            ' underlying value.
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText

            col = .Columns.AddField("Accommodaties")
            col.VisibleIndex = 5
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("Reserveringnummer")
            col.VisibleIndex = 5
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)
            col.Caption = My.Resources.UIStrings.Reserveringnummer

            col = .Columns.AddField("Factuurnummer")
            col.VisibleIndex = 6
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)
            col.Caption = My.Resources.UIStrings.Factuurnummer

            col = .Columns.AddField("Contactpersoon")
            col.VisibleIndex = 7
            col.Caption = My.Resources.UIStrings.Contactpersoon
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            ' Auto-filter row entries match any part of the text instead of only its start.
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("Adres")
            col.VisibleIndex = 8
            col.Caption = My.Resources.UIStrings.Adres
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("Postcode")
            col.VisibleIndex = 9
            col.Caption = My.Resources.UIStrings.Postcode
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Plaats")
            col.VisibleIndex = 10
            col.Caption = My.Resources.UIStrings.Plaats
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("Land")
            col.VisibleIndex = 11
            col.Caption = My.Resources.UIStrings.Land
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("Taal")
            col.VisibleIndex = 12
            col.Caption = My.Resources.UIStrings.Taal
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("Aankomstdatum")
            col.VisibleIndex = 13
            col.Caption = My.Resources.UIStrings.Aankomstdatum
            col.ColumnEdit = New RepositoryItemDateEdit
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Vertrekdatum")
            col.Caption = My.Resources.UIStrings.Vertrekdatum
            col.VisibleIndex = 14
            col.ColumnEdit = New RepositoryItemDateEdit
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("AantalPersonen")
            col.Caption = My.Resources.UIStrings.Aantal
            col.VisibleIndex = 15
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("TotaalInclusiefBtw")
            col.VisibleIndex = 16
            col.Caption = My.Resources.UIStrings.TotaalInclBtw
            col.ColumnEdit = UIHelper.getCurrencyCalcEdit()
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Betaald")
            col.VisibleIndex = 17
            col.Caption = My.Resources.UIStrings.Betaald
            col.ColumnEdit = UIHelper.getCurrencyCalcEdit()
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Openstaand")
            col.VisibleIndex = 18
            col.Caption = My.Resources.UIStrings.Openstaand
            col.ColumnEdit = UIHelper.getCurrencyCalcEdit()
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Datum")
            col.VisibleIndex = 19
            col.Caption = My.Resources.UIStrings.Datum
            col.ColumnEdit = New RepositoryItemDateEdit
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Factuurdatum")
            col.VisibleIndex = 20
            col.Caption = My.Resources.UIStrings.Factuurdatum
            col.ColumnEdit = New RepositoryItemDateEdit
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("BevestigingDatum")
            col.VisibleIndex = 21
            col.ColumnEdit = New RepositoryItemDateEdit
            col.Caption = My.Resources.UIStrings.Bevestigingsdatum
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("AnnuleringDatum")
            col.VisibleIndex = 22
            col.Caption = My.Resources.UIStrings.Annuleringsdatum
            col.ColumnEdit = New RepositoryItemDateEdit
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Vervaldatum")
            col.VisibleIndex = 23
            col.Caption = My.Resources.UIStrings.Vervaldatum
            col.ColumnEdit = New RepositoryItemDateEdit
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Factuurnummer")
            col.VisibleIndex = 24
            col.Caption = My.Resources.UIStrings.Factuurnummer
            col.Width = Utils.DrawingUtils.PixelsToScreen(80)

            col = .Columns.AddField("Memo")
            col.VisibleIndex = 7
            col.Caption = My.Resources.UIStrings.Memo
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("OnlineBetalenBedrag")
            col.VisibleIndex = 25
            col.Caption = "Online betaald bedrag"
            col.ColumnEdit = UIHelper.getCurrencyCalcEdit()
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            col = .Columns.AddField("OnlineBetalenID")
            col.VisibleIndex = 26
            col.Caption = "Transactie ID"
            col.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
            col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            col.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
            col.Width = Utils.DrawingUtils.PixelsToScreen(120)

            'Create an unbound column with an image repository.
            Dim iImageUnboundColumn As New GridColumn()

            iImageUnboundColumn.Caption = "#"
            Dim iRepositoryItemPictureEdit As New RepositoryItemPictureEdit()
            iRepositoryItemPictureEdit.NullText = " "
            iImageUnboundColumn.Width = Utils.DrawingUtils.PixelsToScreen(20)
            ' Sorting and grouping on this column use the Vlag field, because the column itself is
            ' unbound.
            iImageUnboundColumn.FieldNameSortGroup = "Vlag"
            iImageUnboundColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
            iImageUnboundColumn.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[True]
            iImageUnboundColumn.OptionsFilter.AllowFilter = False
            iImageUnboundColumn.OptionsFilter.FilterBySortField = DevExpress.Utils.DefaultBoolean.[False]
            iImageUnboundColumn.ColumnEdit = iRepositoryItemPictureEdit
            ' Unbound column with Object values, shown through a picture editor; NullText of a
            ' single space keeps empty cells blank.
            iImageUnboundColumn.FieldName = "cust"
            iImageUnboundColumn.Name = "Type"

            iImageUnboundColumn.OptionsColumn.AllowEdit = False
            iImageUnboundColumn.UnboundType = DevExpress.Data.UnboundColumnType.Object
            iImageUnboundColumn.Visible = True
            iImageUnboundColumn.VisibleIndex = 0

            ' Inserted at position 0 and given VisibleIndex 0 so it appears as the first, narrow
            ' column.
            .Columns.Insert(0, iImageUnboundColumn)
        End With
    End Sub

    ''' <summary>
    ''' Blanks the text of the color editor so cells show only the color.
    ''' </summary>
    Private Sub HideText(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs)
        e.DisplayText = ""
    End Sub

    ''' <summary>
    ''' Sends the subject and message currently in the editors to the address in txtEmail. Returns
    ''' False without sending when that address is blank, and True after a send. When a writer is
    ''' given, a log line is written first. Exceptions from building or sending propagate to the
    ''' caller.
    ''' </summary>
    Private Function VerstuurMail(mvrStream As IO.StreamWriter) As Boolean

        If String.IsNullOrWhiteSpace(Me.txtEmail.Text) Then
            Return False
        End If

        ' The log line describes the focused row, so the caller must send while the matching row
        ' still has focus.
        If mvrStream IsNot Nothing Then
            Dim lvrReservering = DirectCast(gridViewReserveringen.GetRow(gridViewReserveringen.FocusedRowHandle), ReserveringenGroupedView)
            mvrStream.WriteLine(String.Format("{0} - Mail versturen aan {1}. Aankomst: {2}, Vertrek: {3}", Date.Now.ToString, Me.txtEmail.Text, lvrReservering.Aankomstdatum.ToShortDateString, lvrReservering.Vertrekdatum.ToShortDateString))
        End If

        Dim varInstellingenOnline = OnlineInstellingenBeheerController.InstanceGet. _
                                    GetObservableObject
        ' The current cursor is saved so the Finally block can restore it even when sending
        ' throws.
        Dim varCursor As Cursor = Cursor.Current
        Try
            Cursor.Current = Cursors.WaitCursor

            Using varMailMessage As New MailMessage()
                ' With InNameOf and UseGarrofenSmtp both set, mail goes out under a fixed sender
                ' address with the configured display name, and replies are routed to the
                ' configured address. Otherwise the configured address is the sender.
                If CBool(varInstellingenOnline.InNameOf) AndAlso varInstellingenOnline.UseGarrofenSmtp Then
                    varMailMessage.From = New MailAddress("noreply@mail.example", varInstellingenOnline.EmailNaam)
                    varMailMessage.ReplyToList.Add(New MailAddress(varInstellingenOnline.EmailAdres, varInstellingenOnline.EmailNaam))
                Else
                    varMailMessage.From = New MailAddress(varInstellingenOnline.EmailAdres, varInstellingenOnline.EmailNaam)
                End If
                varMailMessage.Subject = Me.txtOnderwerp.EditValue
                ' The recipient is read from txtEmail, which SelectActiveRow fills with the
                ' customer's stored e-mail address.
                varMailMessage.[To].Add(Me.txtEmail.Text)

                ' The exporter copies the rich-text editor content into the message body. Send
                ' runs inside both Using blocks so the message is still alive.
                Using varExporter = New RichEditMailMessageExporter(Me.txtBericht, varMailMessage)
                    varExporter.Export
                    MailController.Send(varMailMessage)
                End Using
            End Using

            ' Editors are cleared only after a successful send; on an exception they keep their
            ' content.
            Me.txtEmail.Text = ""
            Me.txtOnderwerp.EditValue = ""
            Me.txtBericht.Text = ""

            Return True
        Finally
            Cursor.Current = varCursor
        End Try
    End Function

    Private Sub btnVersturen_Click(sender As Object, e As EventArgs) Handles btnVersturen.Click
        ' A negative handle means no data row has focus, for example in an empty grid, and then
        ' nothing is sent.
        If gridViewReserveringen.FocusedRowHandle >= 0 Then
            Try
                VerstuurMail(Nothing)

                ' The row is removed once VerstuurMail returns without throwing. Removing it moves
                ' focus to another row, and SelectActiveRow then prepares that row's mail.
                gridViewReserveringen.DeleteRow(gridViewReserveringen.FocusedRowHandle)

                SelectActiveRow()

            Catch ex As Exception
                ' Errors are reported to RayGun and shown to the user, and the row stays in the
                ' grid.
                RayGun.SendException(ex)
                XtraMessageBox.Show(Me, ex.Message, My.Resources.UIStrings.FoutBijHetVersturenVanDeEMail, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub btnAllesVersturen_Click(sender As Object, e As EventArgs) Handles btnAllesVersturen.Click
        ' The count shown is the grid's current RowCount; answering No cancels before anything is
        ' sent or logged.
        Dim varResult As DialogResult = XtraMessageBox.Show(Me, String.Format("U staat op het punt om {0} mails te verzenden, wilt u doorgaan?", Me.gridViewReserveringen.RowCount), "Garrofen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If varResult = DialogResult.No Then Exit Sub

        ' The log is recreated on every bulk run in the user's application data folder, so it only
        ' holds the latest run.
        Dim varBestand = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\MailingLog.txt"
        If IO.File.Exists(varBestand) Then
            IO.File.Delete(varBestand)
        End If

        Dim failedList = New List(Of ReserveringenGroupedView)
        Using varStream As IO.StreamWriter = IO.File.CreateText(varBestand)
            ' AutoFlush writes each log line straight away, so the log stays complete if the run
            ' stops halfway.
            varStream.AutoFlush = True
            ' Loops until the grid is empty: each iteration deletes the focused row, whether it
            ' was sent or failed, and focus moves to a remaining row until the handle turns
            ' negative.
            While Me.gridViewReserveringen.FocusedRowHandle >= 0
                Try
                    ' Called explicitly so the editors certainly hold the focused row's address,
                    ' letter and subject before sending.
                    SelectActiveRow()

                    VerstuurMail(varStream)
                    gridViewReserveringen.DeleteRow(gridViewReserveringen.FocusedRowHandle)
                Catch ex As Exception
                    ' A failed row is logged with the full exception, saved in failedList and
                    ' deleted, so the loop can go on to the next row.
                    Try
                        varStream.WriteLine(ex.ToString)

                        ' The failed row is captured before DeleteRow, while it still has focus.
                        failedList.Add(DirectCast(Me.gridViewReserveringen.GetRow(gridViewReserveringen.FocusedRowHandle), ReserveringenGroupedView))
                        Me.gridViewReserveringen.DeleteRow(gridViewReserveringen.FocusedRowHandle)
                    Catch ex2 As Exception
                        ' If even the failure handling throws, the error is reported and shown.
                        ' Every row still in the bound list then counts as failed, and the loop
                        ' stops.
                        RayGun.SendException(ex2)
                        XtraMessageBox.Show(Me, ex2.ToString, "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        failedList.AddRange(DirectCast(Me.GridControl1.DataSource, List(Of ReserveringenGroupedView)))
                        Exit While
                    End Try
                End Try
            End While

        End Using
        ' An empty failedList means every row was sent.
        If failedList.Count = 0 Then
            XtraMessageBox.Show(Me, "Alle brieven zijn verstuurd", "Brieven verstuurd", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            XtraMessageBox.Show(Me, "Niet alle brieven zijn verstuurd, de reserveringen/klanten die nog in de lijst staan hebben geen brief ontvangen", "Brieven verstuurd", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Rebinding to failedList leaves only the unsent reservations on screen, so the user
            ' can retry them.
            Me.GridControl1.DataSource = failedList
            Me.GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the mail for each newly focused row; exceptions are swallowed, so a row that cannot
    ''' be prepared leaves the editors unchanged or only partly filled.
    ''' </summary>
    Private Sub gridViewReserveringen_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gridViewReserveringen.FocusedRowChanged
        Try
            SelectActiveRow()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the focused row's customer and reservation by their IDs, puts the customer's e-mail
    ''' address in txtEmail and merges the letter template for the customer's language into
    ''' txtBericht. It then sets the subject.
    ''' </summary>
    Private Sub SelectActiveRow()
        If Me.gridViewReserveringen.FocusedRowHandle >= 0 Then
            varCount += 1
            Dim bsi As New KlantBeheerController
            Dim bsir As New ReserveringBeheerController
            Dim reservering = DirectCast(Me.gridViewReserveringen.GetRow(gridViewReserveringen.FocusedRowHandle), ReserveringenGroupedView)
            bsi.Read(reservering.KlantID)
            bsir.Read(reservering.ID)
            Me.txtEmail.Text = bsi.Klant.Email

            ' Chooses the template whose TaalID equals the customer's Taal. With no match, the
            ' first language is used; First throws when the layout has no languages at all.
            Dim taalID As LayoutBriefTaal = _brief.LayoutBriefTalen.Where(Function(l) l.TaalID = bsi.Klant.Taal).FirstOrDefault
            If taalID Is Nothing Then
                taalID = _brief.LayoutBriefTalen.First
            End If

            varBriefDesigner.SetText(taalID.Brief)

            ' Wraps the loaded reservation in a ReserveringMailMerge object as the single merge
            ' record for the template's fields.
            Me.varBriefDesigner.ReserveringMailMergeBindingSource.DataSource = New ReserveringMailMerge(bsir.Reservering, "")

            ' A separate document server performs the merge, so the template never has to be
            ' loaded into the visible editor.
            Using var As New DevExpress.XtraRichEdit.RichEditDocumentServer
                ' Assign the mail merge template to the server. 
                var.RtfText = taalID.Brief
                ' Assign the object data source 
                var.Options.MailMerge.DataSource = varBriefDesigner.ReserveringMailMergeBindingSource
                ' With ViewMergedData on, reading RtfText returns the document with field values
                ' filled in instead of field codes.
                var.Options.MailMerge.ViewMergedData = True
                ' Masked numbers in the merge use a comma for decimals and a dot for thousands, so
                ' 1234.5 displays as 1.234,50 under a two-decimal mask.
                var.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ","
                var.Options.MailMerge.CustomSeparators.MaskGroupSeparator = "."
                Dim varResult As String = var.RtfText
                Me.txtBericht.RtfText = varResult
            End Using
            ' The caller's subject takes precedence; the language-specific subject is only a
            ' fallback.
            If String.IsNullOrWhiteSpace(_onderwerp) Then
                Me.txtOnderwerp.Text = taalID.Onderwerp
            Else
                Me.txtOnderwerp.Text = _onderwerp
            End If

            ' DoEvents keeps the form repainting and responsive while the bulk loop prepares rows
            ' one after another.
            Windows.Forms.Application.DoEvents()
            ' With varCount at 100, 200 and so on, a full collection is forced to release memory
            ' left by the per-row controllers and document servers.
            If varCount Mod 100 = 0 Then
                GC.Collect()
            End If

        End If
    End Sub

End Class
