' Builds a SEPA credit-transfer XML file that pays back customers whose invoices have a negative
' outstanding balance, and can optionally record each of those payments as well. The constructor
' sets up the grid columns and fills the sender fields. FillReserveringen loads the matching
' invoice rows and caches their billing customers in _klanten, and every date or date-kind edit
' runs it again. The export button turns the selected rows into transactions, looking up each
' row's customer in _klanten, and writes the file. It then adds a payment per row through
' ReserveringBeheerController when a payment method is chosen.
Option Compare Text
Imports System.Data.Entity
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Garrofen.Utils
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.TextEditController
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPivotGrid.PivotDataMatrix
Imports DevExpress.XtraSplashScreen
Imports Perrich.SepaWriter

Public Class frmSepa
    Private Sub HideText(sender As Object, e As CustomDisplayTextEventArgs)
        e.DisplayText = ""
    End Sub

    ''' <summary>
    ''' Limits the rows FillReserveringen loads to customers of this type.
    ''' </summary>
    Private _klantType As KlantType
    ''' <summary>
    ''' Billing customers of the currently loaded rows, rebuilt on every FillReserveringen; the
    ''' export reads each creditor's name and IBAN from here.
    ''' </summary>
    Private _klanten As IEnumerable(Of KlantViewModel)


    Public Sub New(klantType As KlantType)
        ' Dit is noodzakelijk voor de Windows Form Designer.
        InitializeComponent()

        ' The default range runs from 1 January of last year to 31 December of next year. Setting
        ' these values raises EditValueChanged, so FillReserveringen may already run here while
        ' _klantType still holds its default; the explicit call after the columns are built
        ' reloads with the real type.
        dtFactuurvanaf.EditValue = (New Date(Date.Now.Year - 1, 1, 1))
        dtFactuurTm.EditValue = (New Date(Date.Now.Year + 1, 12, 31))

        _klantType = klantType
        ' With auto-population off, only the columns added below are shown, in the order their
        ' VisibleIndex values set.
        gridViewReserveringen.OptionsBehavior.AutoPopulateColumns = False
        Dim _colStatus As GridColumn = gridViewReserveringen.Columns.AddField("StatusText")
        _colStatus.VisibleIndex = 0
        _colStatus.Caption = My.Resources.UIStrings.Status
        _colStatus.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
        _colStatus.MinWidth = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)
        _colStatus.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)
        ' Filtering works on the shown text rather than the underlying value.
        _colStatus.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText

        Dim _colFactuurdatum As GridColumn = gridViewReserveringen.Columns.AddField("FactuurDatum")
        _colFactuurdatum.VisibleIndex = 1
        _colFactuurdatum.Caption = My.Resources.UIStrings.Factuurdatum
        _colFactuurdatum.ColumnEdit = New RepositoryItemDateEdit()
        _colFactuurdatum.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)

        Dim _colFactuurnummer As GridColumn = gridViewReserveringen.Columns.AddField("Factuurnummer")
        _colFactuurnummer.VisibleIndex = 2
        _colFactuurnummer.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)
        _colFactuurnummer.Caption = My.Resources.UIStrings.Factuurnummer

        Dim _colOpenstaand As GridColumn = gridViewReserveringen.Columns.AddField("Openstaand")
        _colOpenstaand.VisibleIndex = 3
        _colOpenstaand.Caption = My.Resources.UIStrings.Openstaand
        _colOpenstaand.ColumnEdit = UIHelper.getCurrencyCalcEdit()
        _colOpenstaand.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)

        Dim _colContactpersoon As GridColumn = gridViewReserveringen.Columns.AddField("Contactpersoon")
        _colContactpersoon.VisibleIndex = 4
        _colContactpersoon.Caption = My.Resources.UIStrings.Contactpersoon
        _colContactpersoon.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        ' The auto-filter row matches any part of the text, not only its start.
        _colContactpersoon.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        _colContactpersoon.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
        _colContactpersoon.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)

        Dim _colAdres As GridColumn = gridViewReserveringen.Columns.AddField("Adres")
        _colAdres.VisibleIndex = 5
        _colAdres.Caption = My.Resources.UIStrings.Adres
        _colAdres.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        _colAdres.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        _colAdres.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
        _colAdres.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)

        Dim _colPostcode As GridColumn = gridViewReserveringen.Columns.AddField("Postcode")
        _colPostcode.VisibleIndex = 6
        _colPostcode.Caption = ResourceStrings.PostalCode
        _colPostcode.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        _colPostcode.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        _colPostcode.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
        _colPostcode.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)

        Dim _colPlaats As GridColumn = gridViewReserveringen.Columns.AddField("Plaats")
        _colPlaats.VisibleIndex = 7
        _colPlaats.Caption = My.Resources.UIStrings.Plaats
        _colPlaats.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        _colPlaats.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
        _colPlaats.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
        _colPlaats.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(120)

        Dim _colAankomstdatum As GridColumn = gridViewReserveringen.Columns.AddField("Aankomstdatum")
        _colAankomstdatum.VisibleIndex = 8
        _colAankomstdatum.Caption = My.Resources.UIStrings.Aankomstdatum
        _colAankomstdatum.ColumnEdit = New RepositoryItemDateEdit()
        _colAankomstdatum.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)

        Dim _colVertrekdatum As GridColumn = gridViewReserveringen.Columns.AddField("Vertrekdatum")
        _colVertrekdatum.Caption = My.Resources.UIStrings.Vertrekdatum
        _colVertrekdatum.VisibleIndex = 9
        _colVertrekdatum.ColumnEdit = New RepositoryItemDateEdit()
        _colVertrekdatum.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)

        Dim _colTotaal As GridColumn = gridViewReserveringen.Columns.AddField("TotaalInclusiefBtw")
        _colTotaal.VisibleIndex = 10
        _colTotaal.Caption = My.Resources.UIStrings.TotaalInclBtw
        _colTotaal.ColumnEdit = UIHelper.getCurrencyCalcEdit()
        _colTotaal.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)

        Dim _colBetaald As GridColumn = gridViewReserveringen.Columns.AddField("Betaald")
        _colBetaald.VisibleIndex = 11
        _colBetaald.Caption = My.Resources.UIStrings.Betaald
        _colBetaald.ColumnEdit = UIHelper.getCurrencyCalcEdit()
        _colBetaald.Width = Garrofen.Utils.DrawingUtils.PixelsToScreen(80)
        ' Runs only after the columns exist and _klantType is set, so the grid shows the right
        ' customer type.
        FillReserveringen()

        Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject()
        txtNaam.Text = instelling.Naam
        ' An empty IBAN or BIC in the settings object falls back to the value last typed here.
        ' Assigning Text raises the edit handlers below, which copy the value into My.Settings.
        If String.IsNullOrEmpty(instelling.Iban) Then
            txtIban.Text = My.Settings.Iban
        Else
            txtIban.Text = instelling.Iban
        End If
        If String.IsNullOrEmpty(instelling.Bic) Then
            txtBic.Text = My.Settings.Bic
        Else
            txtBic.Text = instelling.Bic
        End If
        ' Each transaction adds its invoice number after this text.
        txtOmschrijving.Text = "Betaling factuur"
        dtUitvoerdatum.EditValue = Date.Now.Date


        ' This entry must stay at index 0: the export registers payments only when SelectedIndex
        ' is above 0.
        cmbBetalingRegistreren.Properties.Items.Add("Betalingen niet registreren")
        For Each _betaalwijze In BetaalwijzeLijstController.InstanceGet.FetchAll()
            cmbBetalingRegistreren.Properties.Items.Add(_betaalwijze)
        Next

        ' Restores the payment method used last time and falls back to index 0 when nothing
        ' matches.
        Dim _lastPaymentSettings As Integer = 0
        If Not String.IsNullOrEmpty(My.Settings.LastPayment) Then
            For Each item In cmbBetalingRegistreren.Properties.Items
                ' Option Compare Text makes this comparison ignore case. If several items match,
                ' the last one wins.
                If My.Settings.LastPayment = item.ToString Then
                    _lastPaymentSettings = cmbBetalingRegistreren.Properties.Items.IndexOf(item)
                End If
            Next
        End If
        cmbBetalingRegistreren.SelectedIndex = _lastPaymentSettings
    End Sub

    ''' <summary>
    ''' Designer-only constructor; _klantType stays unset and nothing is loaded.
    ''' </summary>
    Private Sub New()
        ' Dit is noodzakelijk voor de Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Close()
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        ' A blank IBAN passes this check; only a non-blank value that fails validation stops the
        ' export.
        If Not String.IsNullOrWhiteSpace(txtIban.Text) AndAlso Not txtIban.Text.ValidateBankAccount Then
            XtraMessageBox.Show(Me, My.Resources.UIStrings.InvalidIBAN)
            Return
        End If

        ' Becomes True just before payments are registered, so a later failure tells the user to
        ' check those payments by hand. A failure before that point, such as writing the file,
        ' gives the plain message.
        Dim _hadUpdateError As Boolean = False
        Try
            ' Both ids are built from the current time down to the second.
            Dim _sepa As New SepaCreditTransfer With {
                .MessageIdentification = $"Garrofen{Date.Now:yyyyMMddhhmmss}MID",
                .PaymentInfoId = $"Garrofen{Date.Now:yyyyMMddhhmmss}PID",
                .InitiatingPartyName = txtNaam.Text,
                .Debtor = New SepaIbanData With {.Iban = txtIban.Text?.ToUpper, .Name = txtNaam.Text, .Bic = txtBic.Text?.ToUpper}
            }

            Dim _selectedRows = gridViewReserveringen.GetSelectedRows
            For Each _id In _selectedRows
                Dim _row As ReserveringenGroupedView = DirectCast(gridViewReserveringen.GetRow(_id), ReserveringenGroupedView)
                ' The invoice customer takes precedence over the booking customer, the same choice
                ' FillReserveringen uses to collect ids. Because rows are limited to customers
                ' present in _klanten, every loaded row finds a match.
                Dim _klant = _klanten.Where(Function(k) _row.FactuurKlantID.GetValueOrDefault(_row.KlantID) = k.ID).FirstOrDefault

                ' Every loaded row has Openstaand below zero, so negating it gives a positive
                ' amount. For example, -12.345 becomes 12.345, and Decimal.Round to two places,
                ' with its default round-half-to-even, gives 12.34. The creditor name falls back
                ' to the contact person when the company name is blank, and the BIC is marked
                ' unknown.
                _sepa.AddCreditTransfer(New SepaCreditTransferTransaction With {
                    .Creditor = New SepaIbanData With {.Name = If(String.IsNullOrWhiteSpace(_klant.Bedrijfsnaam), _klant.Contactpersoon, _klant.Bedrijfsnaam), .Iban = _klant.IBAN?.ToUpper, .UnknownBic = True},
                    .Amount = Decimal.Round(_row.Openstaand * -1, 2),
                    .EndToEndId = _row.Factuurnummer.ToString,
                    .Description = txtOmschrijving.Text & " " & _row.Factuurnummer.ToString,
                    .RemittanceInformation = txtOmschrijving.Text & " " & _row.Factuurnummer.ToString
                })
            Next
            _sepa.Schema = CType(2, SepaSchema)

            ' Saves the IBAN and BIC that the edit handlers copied into My.Settings, even when the
            ' dialog is cancelled afterwards.
            My.Settings.Save()

            Using dlg As New SaveFileDialog
                dlg.DefaultExt = ".xml"
                dlg.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*"
                If dlg.ShowDialog() = DialogResult.OK Then
                    Try
                        Dim _xml As String = _sepa.AsXmlString()
                        ' Rewrites the XML declaration and the root element's namespace
                        ' declaration by exact text match. If the generated text differs by any
                        ' character, Replace leaves it unchanged.
                        _xml = _xml.Replace("<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>", "<?xml version=""1.0"" encoding=""UTF-8""?>")
                        _xml = _xml.Replace("<Document xmlns=""urn:iso:std:iso:20022:tech:xsd:scthr:pain.001.001.03"">", "<Document xmlns=""urn:iso:std:iso:20022:tech:xsd:pain.001.001.03"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">")
                        ' FormatXml re-indents the document, or returns it unchanged if it cannot
                        ' be parsed.
                        IO.File.WriteAllText(dlg.FileName, FormatXml(_xml))

                        ' LastPayment is only updated here, so choosing not to register is never
                        ' remembered as the last choice.
                        If cmbBetalingRegistreren.SelectedIndex > 0 Then
                            My.Settings.LastPayment = DirectCast(cmbBetalingRegistreren.SelectedItem, Betaalwijze).ToString
                            My.Settings.Save()

                            SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
                            Try
                                ' Set before the loop so that any exception from here on produces
                                ' the message asking for a manual check.
                                _hadUpdateError = True
                                ' Each reservation gets its own controller and its own Update. If
                                ' one row fails, the rows before it are already saved and the rest
                                ' are not.
                                For Each _id In gridViewReserveringen.GetSelectedRows
                                    Using _controller As New ReserveringBeheerController
                                        Dim _reservering As ReserveringenGroupedView = DirectCast(gridViewReserveringen.GetRow(_id), ReserveringenGroupedView)
                                        _controller.Read(_reservering.ID)
                                        Dim _betalingID As Integer = _controller.AddBetaling()
                                        ' The payment amount is Openstaand rounded to two places
                                        ' with its sign unchanged, for example -12.50, and the
                                        ' note names the saved file.
                                        _controller.WijzigBetaling(_betalingID, Date.Now, DirectCast(cmbBetalingRegistreren.SelectedItem, Betaalwijze), Nothing, Decimal.Round(_reservering.Openstaand, 2), $"Via batch: {IO.Path.GetFileName(dlg.FileName)}")
                                        _controller.Update(UpdateCheckAction.None, False, True, False)
                                    End Using
                                Next
                            Finally
                                SplashScreenManager.CloseForm(False)
                            End Try
                        End If
                        ' The form closes only after the file is written and any payments are
                        ' registered.
                        Close()
                    Catch ex As Exception
                        If _hadUpdateError Then
                            XtraMessageBox.Show(Me, $"Fout bij het verwerken van de SEPA batch, controleer handmatig de betalingen in deze batch: {ex.Message}", "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            XtraMessageBox.Show(Me, $"Fout bij het verwerken van de SEPA batch: {ex.Message}", "Fout opgetreden", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Finally
                        ' Runs whether or not an error occurred, opening Explorer with the chosen
                        ' file selected.
                        Process.Start("explorer.exe", $"/select,""{dlg.FileName}""")
                    End Try
                End If
            End Using
        Catch ex As Exception
            ' Catches failures before or around the dialog, such as errors while building the
            ' transactions.
            XtraMessageBox.Show(Me, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the re-indented document, or the input unchanged if parsing throws.
    ''' </summary>
    Private Function FormatXml(ByVal xml As String) As String
        Try
            Return System.Xml.Linq.XDocument.Parse(xml).ToString
        Catch
            Return xml
        End Try
    End Function

    ''' <summary>
    ''' Index 0 filters on invoice date, 1 on arrival date and 2 on departure date. Any other index,
    ''' such as -1 when nothing is selected, leaves the grid and _klanten as they were. Each branch
    ''' also requires an invoice date, a negative Openstaand and the form's customer type.
    ''' </summary>
    Private Sub FillReserveringen()
        Try
            ' An expression tree rather than a delegate keeps Where on IQueryable, so the filter
            ' runs in the database.
            Dim _filter As System.Linq.Expressions.Expression(Of Func(Of ReserveringenGroupedView, Boolean))
            If datumSoort.SelectedIndex = 0 Then
                ' This branch compares full date-time values. An invoice stamped 14:00 on the end
                ' day falls outside the range when the end value is midnight.
                _filter = Function(r) r.Factuurdatum <> Nothing AndAlso r.Openstaand < 0 AndAlso r.Factuurdatum.Value >= dtFactuurvanaf.DateTime AndAlso r.Factuurdatum.Value <= dtFactuurTm.DateTime AndAlso r.Klanttype = _klantType
            ElseIf datumSoort.SelectedIndex = 1 Then
                ' TruncateTime strips the time on both sides in the database, so an arrival at
                ' 10:30 on the end day still counts.
                _filter = Function(r) r.Factuurdatum <> Nothing AndAlso r.Openstaand < 0 AndAlso DbFunctions.TruncateTime(CType(r.Aankomstdatum, DateTime?)).Value >= DbFunctions.TruncateTime(CType(dtFactuurvanaf.DateTime, DateTime?)).Value AndAlso DbFunctions.TruncateTime(CType(r.Aankomstdatum, DateTime?)).Value <= DbFunctions.TruncateTime(CType(dtFactuurTm.DateTime, DateTime?)).Value AndAlso r.Klanttype = _klantType
            ElseIf datumSoort.SelectedIndex = 2 Then
                _filter = Function(r) r.Factuurdatum <> Nothing AndAlso r.Openstaand < 0 AndAlso DbFunctions.TruncateTime(CType(r.Vertrekdatum, DateTime?)).Value >= DbFunctions.TruncateTime(CType(dtFactuurvanaf.DateTime, DateTime?)).Value AndAlso DbFunctions.TruncateTime(CType(r.Vertrekdatum, DateTime?)).Value <= DbFunctions.TruncateTime(CType(dtFactuurTm.DateTime, DateTime?)).Value AndAlso r.Klanttype = _klantType
            Else
                Exit Sub
            End If

            ' Every query is materialized with ToList inside this block, before the unit of work
            ' is disposed.
            Using _unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim _facturen As IQueryable(Of ReserveringenGroupedView) = _unitOfWork.ReserveringenGroupedView.FindAll.Where(_filter)
                ' Collects the distinct billing customer ids: FactuurKlantID when present,
                ' otherwise KlantID.
                Dim _ids = _facturen.Select(Function(k) If(k.FactuurKlantID IsNot Nothing, k.FactuurKlantID.Value, k.KlantID)).Distinct.ToList
                ' Keeps only customers whose IsDeleted equals Nothing and copies the fields the
                ' export needs into view models.
                _klanten = _unitOfWork.Klant.FindAll.Where(Function(k) k.IsDeleted = Nothing AndAlso _ids.Contains(k.ID)).Select(Function(k) New KlantViewModel With {.ID = k.ID, .Code = k.Code, .Contactpersoon = k.Contactpersoon, .Adres = k.Adres, .Email = k.Email, .Woonplaats = k.Woonplaats, .Taal = k.Taal, .IBAN = k.IBAN, .BIC = k.BIC}).ToList
                ' Ids are recomputed from the customers that survived the filter. Rows whose
                ' customer was dropped are therefore excluded below, which keeps the lookup during
                ' export from finding nothing.
                _ids = _klanten.Select(Function(k) k.ID).ToList
                gridReserveringen.DataSource = _facturen.Where(Function(k) _ids.Contains(If(k.FactuurKlantID IsNot Nothing, k.FactuurKlantID.Value, k.KlantID))).ToList
                ' Selects every row, so by default the export includes all loaded invoices.
                gridViewReserveringen.SelectAll()
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the rows whenever the range start changes.
    ''' </summary>
    Private Sub dtFactuurvanaf_EditValueChanged(sender As Object, e As EventArgs) Handles dtFactuurvanaf.EditValueChanged
        FillReserveringen()
    End Sub

    ''' <summary>
    ''' Reloads the rows whenever the range end changes.
    ''' </summary>
    Private Sub dtFactuurTm_EditValueChanged(sender As Object, e As EventArgs) Handles dtFactuurTm.EditValueChanged
        FillReserveringen()
    End Sub

    ''' <summary>
    ''' Copies every change into My.Settings; it is persisted only when the export calls Save.
    ''' </summary>
    Private Sub TextEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles txtIban.EditValueChanged
        My.Settings.Iban = txtIban.Text
    End Sub

    ''' <summary>
    ''' Same as the IBAN handler: the value is kept in memory until the export saves the settings.
    ''' </summary>
    Private Sub txtBic_EditValueChanged(sender As Object, e As EventArgs) Handles txtBic.EditValueChanged
        My.Settings.Bic = txtBic.Text
    End Sub

    ''' <summary>
    ''' Switching the date kind reloads with the matching filter branch.
    ''' </summary>
    Private Sub datumSoort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles datumSoort.SelectedIndexChanged
        FillReserveringen()
    End Sub

    Private Sub gridViewReserveringen_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles gridViewReserveringen.SelectionChanged
        ' Starts at zero and sums Openstaand over the selected rows. Loaded rows are negative, so
        ' two rows of -10 and -5.25 show as -15.25 in the current culture's currency format.
        Dim _totaal As Decimal = Nothing
        Dim _selectedRows = gridViewReserveringen.GetSelectedRows
        For Each _id In _selectedRows
            Dim _reservering As ReserveringenGroupedView = DirectCast(gridViewReserveringen.GetRow(_id), ReserveringenGroupedView)
            _totaal += _reservering.Openstaand
        Next
        Text = $"SEPA batch maken voor {_totaal:c}"
    End Sub


End Class
