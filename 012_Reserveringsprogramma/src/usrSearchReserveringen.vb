Option Compare Text

Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSplashScreen
Imports System.ComponentModel
Imports System.Reflection
Imports System.Text
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.Utils

Public Class usrSearchReserveringen
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Raised with the clicked or newly focused row's ReserveringenGroupedView, both on a single
    ''' click and whenever the focused row changes, so a listener can get it twice for one click.
    ''' </summary>
    Public Event ActiveReserveringChanged As EventHandler(Of ReserveringChangedEventArgs)
    ''' <summary>
    ''' Raised only on a double click, before anything is opened; a listener that sets Cancel on the
    ''' arguments stops the reservation, final-settlement or collective-invoice window from opening.
    ''' </summary>
    Public Event BeforeReserveringOpened As EventHandler(Of BeforeReserveringOpenedEventArgs)
    ''' <summary>
    ''' Holds the saved filters of type Reserveringen. FillAnalyses disposes and replaces it, and it
    ''' stays Nothing when no connection string is set, so the save, delete and selection handlers
    ''' need FillAnalyses to have succeeded.
    ''' </summary>
    Private _controller As AnalyseBeheerController
    ''' <summary>
    ''' ID-to-entity lookups used by the display-text handler to show names instead of numeric IDs.
    ''' They are Nothing until a load succeeds, and a failed load keeps the previous dictionaries.
    ''' </summary>
    Private _landen As Dictionary(Of Integer, Land)
    Private _talen As Dictionary(Of Integer, Taal)
    Private _rateplans As Dictionary(Of Integer, Rateplan)
    ''' <summary>
    ''' Current server-mode source bound to the grid; RefreshDatasource disposes it before binding a
    ''' new one.
    ''' </summary>
    Private gridDatasource As GarrofenServerModeSource

    ''' <summary>
    ''' Work that needs a database is done here rather than in the constructor and only at run time,
    ''' so the designer never tries to reach the database.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        If Not DesignMode Then
            FillAnalyses()
            Try
                ' Each FetchAll result is keyed by ID; a failure in any of the three loads is
                ' swallowed, leaving the later dictionaries unset, and the display handler then
                ' shows raw IDs.
                _landen = LandLijstController.InstanceGet().FetchAll().ToDictionary(Function(l As Land) l.ID)
                _talen = TaalLijstController.InstanceGet().FetchAll().ToDictionary(Function(l As Taal) l.ID)
                _rateplans = RateplanLijstController.InstanceGet().FetchAll().ToDictionary(Function(r As Rateplan) r.ID)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds all grid columns in code, then restores the user's saved layout over them. The order
    ''' matters: columns must exist before RestoreLayoutFromRegistry so the saved widths, order and
    ''' visibility can be applied to them.
    ''' </summary>
    Public Sub New()
        'Deze aanroep is vereist door de Windows-ontwerper.
        InitializeComponent()

        ' Voegt toe aan de constructor van InitializeComponent().
        If Not DesignMode Then
            btnAankomsten.Caption = My.Resources.UIStrings.Aankomsten
            btnVertrekken.Caption = My.Resources.UIStrings.Vertrekken
            btnAanwezig.Caption = My.Resources.UIStrings.Aanwezig
            btnAlles.Caption = My.Resources.UIStrings.Alles
            btnOpslaan.Caption = My.Resources.UIStrings.Opslaan
            btnVerwijderen.Caption = My.Resources.UIStrings.Verwijderen_s
            btnMemoInladen.Caption = My.Resources.UIStrings.MemoInladen

            ' Colour column: the colour editor draws a swatch, and HideText blanks the colour's
            ' text so only the swatch remains.
            Dim colorIcon = gridViewReserveringen.Columns.AddField("Kleur")
            colorIcon.VisibleIndex = 2
            Dim colorEditor As New RepositoryItemColorEdit()
            AddHandler colorEditor.CustomDisplayText, AddressOf HideText
            colorIcon.ColumnEdit = colorEditor
            colorIcon.Width = DrawingUtils.PixelsToScreen(40)
            colorIcon.Caption = ResourceStrings.Colour
            ' Filtering uses the sort field, and the user may switch the column's filter mode from
            ' the filter popup.
            colorIcon.OptionsFilter.FilterBySortField = DefaultBoolean.True
            colorIcon.OptionsFilter.AllowFilterModeChanging = DefaultBoolean.True

            Dim custIcon = gridViewReserveringen.Columns.AddField("Eigenkenmerk")
            custIcon.VisibleIndex = 3
            custIcon.Caption = ResourceStrings.Feature

            Dim datumLaatstGewijzigd = gridViewReserveringen.Columns.AddField("Datumtijdlaatstgewijzigd")
            datumLaatstGewijzigd.VisibleIndex = 4
            datumLaatstGewijzigd.Caption = My.Resources.UIStrings.LaatstGewijzigd
            datumLaatstGewijzigd.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            datumLaatstGewijzigd.MinWidth = DrawingUtils.PixelsToScreen(80)
            datumLaatstGewijzigd.Width = DrawingUtils.PixelsToScreen(80)
            datumLaatstGewijzigd.DisplayFormat.FormatType = FormatType.Custom
            datumLaatstGewijzigd.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"

            ' StatusText shows readable text, but FieldNameSortGroup and FilterBySortField make
            ' sorting and filtering run on the underlying Status field, so the order follows the
            ' status value rather than the alphabet of the text. Grouping on it is turned off.
            Dim statusText = gridViewReserveringen.Columns.AddField("StatusText")
            statusText.VisibleIndex = 5
            statusText.Caption = My.Resources.UIStrings.Status
            statusText.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            statusText.MinWidth = DrawingUtils.PixelsToScreen(80)
            statusText.Width = DrawingUtils.PixelsToScreen(80)
            statusText.FieldNameSortGroup = "Status"
            statusText.OptionsFilter.FilterPopupMode = FilterPopupMode.CheckedList
            statusText.OptionsColumn.AllowGroup = DefaultBoolean.False
            statusText.OptionsFilter.FilterBySortField = DefaultBoolean.True

            Dim accoNames = gridViewReserveringen.Columns.AddField("AccommodatieNamen")

            accoNames.VisibleIndex = 6
            accoNames.Width = DrawingUtils.PixelsToScreen(120)
            accoNames.Caption = ResourceStrings.Accommodaties
            '-- Contactgegevens
            Dim res = gridViewReserveringen.Columns.AddField("Reserveringnummer")
            res.VisibleIndex = 7
            res.Width = DrawingUtils.PixelsToScreen(80)
            res.Caption = My.Resources.UIStrings.Reserveringnummer

            ' Memo is an unbound string column filled by CustomUnboundColumnData only while
            ' btnMemoInladen is down. A visible index far past the others puts it at the end of
            ' the visible order.
            Dim memo As GridColumn = gridViewReserveringen.Columns.AddField("Memo")

            memo.VisibleIndex = 258
            memo.Caption = My.Resources.UIStrings.Memo

            ' Exporting uses the display text, which CustomColumnDisplayText has already turned
            ' from RTF into plain text.
            memo.ColumnEdit = New RepositoryItemTextEdit()
            memo.ColumnEdit.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
            memo.FilterMode = ColumnFilterMode.Value

            memo.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            memo.OptionsFilter.AllowFilter = False
            memo.UnboundType = DevExpress.Data.UnboundColumnType.String

            memo.GroupInterval = ColumnGroupInterval.Value
            memo.Width = DrawingUtils.PixelsToScreen(120)

            ' MemoIntern follows the same setup as Memo, but no visible index is given, so it
            ' starts hidden until the layout or the user shows it.
            Dim memoIntern As GridColumn = gridViewReserveringen.Columns.AddField("MemoIntern")
            memoIntern.Caption = My.Resources.UIStrings.Memo + " Intern"
            memoIntern.ColumnEdit = New RepositoryItemTextEdit()
            memoIntern.ColumnEdit.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
            memoIntern.FilterMode = ColumnFilterMode.Value

            memoIntern.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            memoIntern.OptionsFilter.AllowFilter = False
            memoIntern.UnboundType = DevExpress.Data.UnboundColumnType.String

            memoIntern.GroupInterval = ColumnGroupInterval.Value
            memoIntern.Width = DrawingUtils.PixelsToScreen(120)


            Dim fact = gridViewReserveringen.Columns.AddField("Factuurnummer")
            fact.VisibleIndex = 9
            fact.Width = DrawingUtils.PixelsToScreen(80)
            fact.Caption = My.Resources.UIStrings.Factuurnummer

            Dim custName = gridViewReserveringen.Columns.AddField("Contactpersoon")
            custName.VisibleIndex = 10
            custName.Caption = My.Resources.UIStrings.Contactpersoon
            custName.FilterMode = ColumnFilterMode.DisplayText
            custName.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains

            custName.Width = DrawingUtils.PixelsToScreen(120)

            Dim custAddress = gridViewReserveringen.Columns.AddField("Adres")
            custAddress.VisibleIndex = 11
            custAddress.Caption = My.Resources.UIStrings.Adres
            custAddress.FilterMode = ColumnFilterMode.DisplayText
            custAddress.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            custAddress.Width = DrawingUtils.PixelsToScreen(120)

            Dim custPostal = gridViewReserveringen.Columns.AddField("Postcode")
            custPostal.VisibleIndex = 12
            custPostal.Caption = ResourceStrings.PostalCode
            custPostal.FilterMode = ColumnFilterMode.DisplayText
            custPostal.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            custPostal.Width = DrawingUtils.PixelsToScreen(80)

            Dim custCity = gridViewReserveringen.Columns.AddField("Woonplaats")
            custCity.VisibleIndex = 13
            custCity.Caption = My.Resources.UIStrings.Plaats
            custCity.FilterMode = ColumnFilterMode.DisplayText
            custCity.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            custCity.Width = DrawingUtils.PixelsToScreen(120)

            Dim landnaam = gridViewReserveringen.Columns.AddField("Land")

            landnaam.VisibleIndex = 14
            landnaam.Caption = My.Resources.UIStrings.Land
            landnaam.FilterMode = ColumnFilterMode.DisplayText
            landnaam.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            landnaam.Width = DrawingUtils.PixelsToScreen(120)
            ' Land and Taal hold numeric IDs; exporting the display text writes the names that
            ' CustomColumnDisplayText substitutes instead of the numbers.
            landnaam.RealColumnEdit.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText

            Dim taalnaam = gridViewReserveringen.Columns.AddField("Taal")

            taalnaam.VisibleIndex = 15
            taalnaam.Caption = My.Resources.UIStrings.Taal
            taalnaam.FilterMode = ColumnFilterMode.DisplayText
            taalnaam.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            taalnaam.Width = DrawingUtils.PixelsToScreen(120)
            taalnaam.RealColumnEdit.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText

            '-- Datums
            Dim aankDatum = gridViewReserveringen.Columns.AddField("Aankomstdatum")
            aankDatum.VisibleIndex = 16
            aankDatum.Caption = My.Resources.UIStrings.Aankomstdatum
            aankDatum.ColumnEdit = New RepositoryItemDateEdit()
            ' Excel-style filter popup for the arrival date, with the filter mode switchable by
            ' the user.
            aankDatum.OptionsFilter.FilterPopupMode = Columns.FilterPopupMode.Excel
            aankDatum.OptionsFilter.AllowFilterModeChanging = DefaultBoolean.True
            aankDatum.Width = DrawingUtils.PixelsToScreen(80)

            Dim vertrekDatum = gridViewReserveringen.Columns.AddField("Vertrekdatum")
            vertrekDatum.Caption = My.Resources.UIStrings.Vertrekdatum
            vertrekDatum.VisibleIndex = 17
            vertrekDatum.OptionsFilter.FilterPopupMode = Columns.FilterPopupMode.Excel
            vertrekDatum.OptionsFilter.AllowFilterModeChanging = DefaultBoolean.True
            vertrekDatum.Width = DrawingUtils.PixelsToScreen(80)

            Dim personen = gridViewReserveringen.Columns.AddField("AantalPersonen")
            personen.Caption = My.Resources.UIStrings.AantalPersonen
            personen.VisibleIndex = 18
            personen.Width = DrawingUtils.PixelsToScreen(80)

            '-- Financieel
            Dim indBTW = gridViewReserveringen.Columns.AddField("Totaalinclusiefbtw")
            indBTW.VisibleIndex = 19
            indBTW.Caption = My.Resources.UIStrings.TotaalInclBtw
            ' Money columns share the currency calc editor and filter on the value, so a numeric
            ' filter such as greater than 100 compares amounts rather than text.
            indBTW.ColumnEdit = UIHelper.getCurrencyCalcEdit
            indBTW.FilterMode = ColumnFilterMode.Value
            indBTW.Width = DrawingUtils.PixelsToScreen(80)

            Dim betaald = gridViewReserveringen.Columns.AddField("Betaald")
            betaald.VisibleIndex = 20
            betaald.Caption = My.Resources.UIStrings.Betaald
            betaald.ColumnEdit = UIHelper.getCurrencyCalcEdit
            betaald.FilterMode = ColumnFilterMode.Value
            betaald.Width = DrawingUtils.PixelsToScreen(80)

            Dim openstaandIndBTW = gridViewReserveringen.Columns.AddField("Openstaand")
            openstaandIndBTW.VisibleIndex = 21
            openstaandIndBTW.Caption = My.Resources.UIStrings.Openstaand
            openstaandIndBTW.ColumnEdit = UIHelper.getCurrencyCalcEdit
            openstaandIndBTW.Width = DrawingUtils.PixelsToScreen(80)
            openstaandIndBTW.FilterMode = ColumnFilterMode.Value

            Dim resdat = gridViewReserveringen.Columns.AddField("Datum")
            resdat.VisibleIndex = 20
            resdat.Caption = My.Resources.UIStrings.Datum
            resdat.ColumnEdit = New RepositoryItemDateEdit()
            resdat.Width = DrawingUtils.PixelsToScreen(80)

            Dim factdat = gridViewReserveringen.Columns.AddField("Factuurdatum")
            factdat.VisibleIndex = 22
            factdat.Caption = My.Resources.UIStrings.Factuurdatum
            factdat.ColumnEdit = New RepositoryItemDateEdit()
            factdat.Width = DrawingUtils.PixelsToScreen(80)

            Dim confDat = gridViewReserveringen.Columns.AddField("Bevestigingdatum")
            confDat.VisibleIndex = 23
            confDat.ColumnEdit = New RepositoryItemDateEdit()
            confDat.Caption = My.Resources.UIStrings.Bevestigingsdatum
            confDat.Width = DrawingUtils.PixelsToScreen(80)

            Dim cancDat = gridViewReserveringen.Columns.AddField("Annuleringdatum")
            cancDat.VisibleIndex = 24
            cancDat.Caption = My.Resources.UIStrings.Annuleringsdatum
            cancDat.ColumnEdit = New RepositoryItemDateEdit()
            cancDat.Width = DrawingUtils.PixelsToScreen(80)

            Dim vervalDat = gridViewReserveringen.Columns.AddField("Vervaldatum")
            vervalDat.VisibleIndex = 25
            vervalDat.Caption = My.Resources.UIStrings.Vervaldatum
            vervalDat.ColumnEdit = New RepositoryItemDateEdit()
            vervalDat.Width = DrawingUtils.PixelsToScreen(80)

            '-- Online betalen
            Dim onlineBetalenBedrag = gridViewReserveringen.Columns.AddField("OnlineBetalenBedrag")
            onlineBetalenBedrag.VisibleIndex = 27
            onlineBetalenBedrag.Caption = ResourceStrings.PaidOnline
            onlineBetalenBedrag.ColumnEdit = UIHelper.getCurrencyCalcEdit
            onlineBetalenBedrag.FilterMode = ColumnFilterMode.Value
            onlineBetalenBedrag.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            onlineBetalenBedrag.Width = DrawingUtils.PixelsToScreen(120)

            Dim onlineBetalenID = gridViewReserveringen.Columns.AddField("OnlineBetalenID")
            onlineBetalenID.VisibleIndex = 28
            onlineBetalenID.Caption = ResourceStrings.TransactionId
            onlineBetalenID.FilterMode = ColumnFilterMode.Value
            onlineBetalenID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            onlineBetalenID.Width = DrawingUtils.PixelsToScreen(120)

            '-- Extra
            Dim foundOn = gridViewReserveringen.Columns.AddField("GevondenVia")
            foundOn.VisibleIndex = 29
            foundOn.Caption = ResourceStrings.FoundOn
            foundOn.FilterMode = ColumnFilterMode.DisplayText
            foundOn.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            foundOn.Width = DrawingUtils.PixelsToScreen(120)

            Dim feature1 = gridViewReserveringen.Columns.AddField("Vrijveld1")
            feature1.VisibleIndex = 31
            feature1.Caption = ResourceStrings.FreeField + " 1"
            feature1.FilterMode = ColumnFilterMode.DisplayText
            feature1.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            feature1.Width = DrawingUtils.PixelsToScreen(120)

            Dim feature2 = gridViewReserveringen.Columns.AddField("Vrijveld2")
            feature2.VisibleIndex = 32
            feature2.Caption = ResourceStrings.FreeField + " 2"
            feature2.FilterMode = ColumnFilterMode.DisplayText
            feature2.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            feature2.Width = DrawingUtils.PixelsToScreen(120)

            Dim feature3 = gridViewReserveringen.Columns.AddField("Vrijveld3")
            feature3.VisibleIndex = 33
            feature3.Caption = ResourceStrings.FreeField + " 3"
            feature3.FilterMode = ColumnFilterMode.DisplayText
            feature3.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            feature3.Width = DrawingUtils.PixelsToScreen(120)

            Dim feature4 = gridViewReserveringen.Columns.AddField("Vrijveld4")
            feature4.VisibleIndex = 34
            feature4.Caption = ResourceStrings.FreeField + " 4"
            feature4.FilterMode = ColumnFilterMode.DisplayText
            feature4.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            feature4.Width = DrawingUtils.PixelsToScreen(120)

            Dim feature5 = gridViewReserveringen.Columns.AddField("Vrijveld5")
            feature5.VisibleIndex = 35
            feature5.Caption = ResourceStrings.FreeField + " 5"
            feature5.FilterMode = ColumnFilterMode.DisplayText
            feature5.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            feature5.Width = DrawingUtils.PixelsToScreen(120)

            Dim source = gridViewReserveringen.Columns.AddField("Bron")
            source.VisibleIndex = 36
            source.Caption = ResourceStrings.Source
            source.FilterMode = ColumnFilterMode.DisplayText
            source.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            source.Width = DrawingUtils.PixelsToScreen(120)

            Dim custType = gridViewReserveringen.Columns.AddField("KlantType")
            custType.FilterMode = ColumnFilterMode.DisplayText
            Dim email = gridViewReserveringen.Columns.AddField("Email")
            email.VisibleIndex = 35
            email.Caption = ResourceStrings.EMail
            email.FilterMode = ColumnFilterMode.DisplayText
            email.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            email.Width = DrawingUtils.PixelsToScreen(120)

            Dim externNummer = gridViewReserveringen.Columns.AddField("Externreserveringnummer")
            externNummer.VisibleIndex = 35
            externNummer.Caption = ResourceStrings.ExternalReservationNumber
            externNummer.FilterMode = ColumnFilterMode.DisplayText
            externNummer.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            externNummer.Width = DrawingUtils.PixelsToScreen(120)

            Dim vakantie = gridViewReserveringen.Columns.AddField("Vakantie")
            vakantie.VisibleIndex = 36
            vakantie.Caption = ResourceStrings.Holiday
            vakantie.FilterMode = ColumnFilterMode.DisplayText
            vakantie.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            vakantie.Width = DrawingUtils.PixelsToScreen(120)

            Dim touroperator = gridViewReserveringen.Columns.AddField("Touroperator")
            touroperator.VisibleIndex = 37
            touroperator.Caption = ResourceStrings.Touroperator
            touroperator.FilterMode = ColumnFilterMode.DisplayText
            touroperator.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            touroperator.Width = DrawingUtils.PixelsToScreen(120)

            Dim touroperatorProvisiePercentage = gridViewReserveringen.Columns.AddField("Touroperatorprovisiepercentage")
            touroperatorProvisiePercentage.VisibleIndex = 38
            touroperatorProvisiePercentage.Caption = ResourceStrings.TouroperatorProvisionPercentage
            touroperatorProvisiePercentage.FilterMode = ColumnFilterMode.Value
            ' The P2 format shows the percentage with two decimals in percent notation, for
            ' example 0.125 displays as 12.50 %.
            touroperatorProvisiePercentage.ColumnEdit = UIHelper.getNumericCalcEdit("P2")
            touroperatorProvisiePercentage.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            touroperatorProvisiePercentage.Width = DrawingUtils.PixelsToScreen(120)

            Dim touroperatorprovisiebedrag = gridViewReserveringen.Columns.AddField("Touroperatorprovisiebedrag")
            touroperatorprovisiebedrag.VisibleIndex = 39
            touroperatorprovisiebedrag.Caption = ResourceStrings.TouroperatorProvisionAmount
            touroperatorprovisiebedrag.ColumnEdit = UIHelper.getCurrencyCalcEdit
            touroperatorprovisiebedrag.FilterMode = ColumnFilterMode.Value
            touroperatorprovisiebedrag.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
            touroperatorprovisiebedrag.Width = DrawingUtils.PixelsToScreen(120)

            Dim checkinTime = gridViewReserveringen.Columns.AddField("CheckinTijd")
            checkinTime.Caption = ResourceStrings.CheckIn
            checkinTime.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            checkinTime.MinWidth = DrawingUtils.PixelsToScreen(80)
            checkinTime.Width = DrawingUtils.PixelsToScreen(80)
            checkinTime.DisplayFormat.FormatType = FormatType.Custom
            checkinTime.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"

            Dim checkoutTime = gridViewReserveringen.Columns.AddField("CheckoutTijd")
            checkoutTime.Caption = ResourceStrings.CheckOut
            checkoutTime.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            checkoutTime.MinWidth = DrawingUtils.PixelsToScreen(80)
            checkoutTime.Width = DrawingUtils.PixelsToScreen(80)
            checkoutTime.DisplayFormat.FormatType = FormatType.Custom
            checkoutTime.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"

            Dim deposit As GridColumn = gridViewReserveringen.Columns.AddField("Aanbetalingsdatum")
            deposit.Caption = "Aanbetalingsdatum"
            deposit.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            deposit.MinWidth = DrawingUtils.PixelsToScreen(80)
            deposit.Width = DrawingUtils.PixelsToScreen(80)
            deposit.DisplayFormat.FormatType = FormatType.Custom
            deposit.ColumnEdit = UIHelper.GetDateEdit
            deposit.DisplayFormat.FormatString = "dd-MM-yyyy"

            Dim depositAmount As GridColumn = gridViewReserveringen.Columns.AddField("Aanbetalingbedrag")
            depositAmount.Caption = "Aanbetalingbedrag"
            depositAmount.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            depositAmount.MinWidth = DrawingUtils.PixelsToScreen(120)
            depositAmount.Width = DrawingUtils.PixelsToScreen(120)
            depositAmount.ColumnEdit = UIHelper.getCurrencyCalcEdit
            depositAmount.FilterMode = ColumnFilterMode.Value

            Dim paymentDate As GridColumn = gridViewReserveringen.Columns.AddField("Betaaldatum")
            paymentDate.Caption = "Betaaldatum"
            paymentDate.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
            paymentDate.ColumnEdit = UIHelper.GetDateEdit
            paymentDate.MinWidth = DrawingUtils.PixelsToScreen(80)
            paymentDate.Width = DrawingUtils.PixelsToScreen(80)
            paymentDate.DisplayFormat.FormatType = FormatType.Custom
            paymentDate.DisplayFormat.FormatString = "dd-MM-yyyy"

            ' Unbound image column showing a key for checked-in reservations. Sorting and grouping
            ' go through the Ingechecked field, filtering is off, and the picture editor's
            ' NullText of one space keeps rows without an image blank.
            Dim custCheckinColumn = New GridColumn()
            custCheckinColumn.Caption = "#"
            Dim peSmall As New RepositoryItemPictureEdit()
            peSmall.NullText = " "
            custCheckinColumn.Width = DrawingUtils.PixelsToScreen(20)
            custCheckinColumn.FieldNameSortGroup = "Ingechecked"

            custCheckinColumn.OptionsColumn.AllowSort = DefaultBoolean.True
            custCheckinColumn.OptionsColumn.AllowGroup = DefaultBoolean.True
            custCheckinColumn.OptionsFilter.AllowFilter = False
            custCheckinColumn.OptionsFilter.FilterBySortField = DefaultBoolean.False

            custCheckinColumn.ColumnEdit = peSmall
            custCheckinColumn.FieldName = "custCheckin"
            custCheckinColumn.Name = "Type"
            custCheckinColumn.OptionsColumn.AllowEdit = False
            custCheckinColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
            custCheckinColumn.Visible = True
            custCheckinColumn.VisibleIndex = 0

            ' Both image columns are inserted at collection position 0; the one inserted second
            ' ends up first in the collection, while VisibleIndex 0 and 1 decide what the user
            ' sees.
            gridViewReserveringen.Columns.Insert(0, custCheckinColumn)

            ' Unbound image column showing a coloured flag chosen from the row's Vlag value;
            ' sorting and grouping use the Vlag field.
            Dim custTypeColumn = New GridColumn()
            custTypeColumn.Caption = "#"
            Dim peSmall2 As New RepositoryItemPictureEdit()
            peSmall2.NullText = " "
            custTypeColumn.Width = DrawingUtils.PixelsToScreen(20)
            custTypeColumn.FieldNameSortGroup = "Vlag"

            custTypeColumn.OptionsColumn.AllowSort = DefaultBoolean.True
            custTypeColumn.OptionsColumn.AllowGroup = DefaultBoolean.True
            custTypeColumn.OptionsFilter.AllowFilter = False
            custTypeColumn.OptionsFilter.FilterBySortField = DefaultBoolean.False

            custTypeColumn.ColumnEdit = peSmall2
            custTypeColumn.FieldName = "cust"
            custTypeColumn.Name = "Type"
            custTypeColumn.OptionsColumn.AllowEdit = False
            custTypeColumn.UnboundType = DevExpress.Data.UnboundColumnType.[Object]
            custTypeColumn.Visible = True
            custTypeColumn.VisibleIndex = 1

            gridViewReserveringen.Columns.Insert(0, custTypeColumn)

            ' Every public property of ReserveringLijstItem that has no column yet gets a hidden
            ' column. The user can show it from the column chooser, and the find panel searches it
            ' as well. Its caption is the raw property name.
            For Each prop As PropertyInfo In GetType(ReserveringLijstItem).GetProperties()
                ' Status is skipped because StatusText already sorts and filters through it. Under
                ' Option Compare Text this check ignores case.
                If prop.Name <> "Status" AndAlso gridViewReserveringen.Columns.ColumnByFieldName(prop.Name) Is Nothing Then
                    Dim col As GridColumn = gridViewReserveringen.Columns.AddField(prop.Name)

                    col.Caption = prop.Name

                    ' The editor is picked from the property's type, and filtering works on
                    ' display text with a contains match.
                    col.ColumnEdit = UIHelper.GetEditorForType(prop.PropertyType)

                    col.FilterMode = ColumnFilterMode.DisplayText
                    col.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
                    col.Width = DrawingUtils.PixelsToScreen(120)

                    ' A visible index of -1 keeps the column hidden unless the restored layout
                    ' shows it.
                    col.VisibleIndex = -1
                End If
            Next

            ' Restores the user's saved layout. If the stored layout version differs,
            ' LayoutUpgrade runs so columns added since that version can be inserted.
            gridViewReserveringen.RestoreLayoutFromRegistry("Software\Garrofen\Reserveringen\\20230927001")
            ' Auto width is turned off so the pixel widths set above are kept, and the grid
            ' scrolls horizontally rather than squeezing all columns into view.
            gridViewReserveringen.OptionsView.ColumnAutoWidth = False

            ' Field names kept out of the find panel's search: the unbound image and memo columns,
            ' the colour column and a few others.
            Dim visibleCols As String() = {"Status", "Memo", "MemoIntern", "cust", "custCheckin", "Kleur", "VervalDatum", "OpenstaandInclusiefSubReserveringenAlleAccommodaties"}

            ' Joins the field names of all other columns with semicolons, for example columns
            ' Kleur, Adres and Postcode give "Adres;Postcode". Enumerable.Contains on the array
            ' compares with the default string comparer, so this exclusion is case-sensitive
            ' despite Option Compare Text.
            gridViewReserveringen.OptionsFind.FindFilterColumns = String.Join(";", From c As GridColumn In gridViewReserveringen.Columns Where Not visibleCols.Contains(c.FieldName) Select c.FieldName.Trim)


            ' Whenever a Status column exists after the layout restore, it is hidden and removed
            ' from the column chooser, so only StatusText shows the status.
            If gridViewReserveringen.Columns.ColumnByFieldName("Status") IsNot Nothing Then
                gridViewReserveringen.Columns("Status").Visible = False
                gridViewReserveringen.Columns("Status").OptionsColumn.AllowShowHide = False
            End If

            ' PayOnArrival only exists if the reflection loop added it; when present it gets
            ' currency formatting and value filtering like the other amounts.
            If gridViewReserveringen.Columns.ColumnByFieldName("PayOnArrival") IsNot Nothing Then
                gridViewReserveringen.Columns.ColumnByFieldName("PayOnArrival").ColumnEdit = UIHelper.getCurrencyCalcEdit
                gridViewReserveringen.Columns.ColumnByFieldName("PayOnArrival").FilterMode = ColumnFilterMode.Value
            End If

            gridViewReserveringen.OptionsFind.FindPanelLocation = GridFindPanelLocation.GroupPanel
        End If
        ' This line is outside the DesignMode check, so it runs in the designer too and replaces
        ' the caption set earlier from UIStrings.MemoInladen.
        btnMemoInladen.Caption = ResourceStrings.LoadMemos
    End Sub

    ''' <summary>
    ''' One shared rich-text server converts every memo cell from RTF to plain text; it is reused
    ''' for each cell instead of creating a new one per value.
    ''' </summary>
    Private _rtfserver As New RichEditDocumentServer()
    ''' <summary>
    ''' Per-reservation memo caches keyed by reservation ID, filled lazily by
    ''' CustomUnboundColumnData. Setting them to Nothing forces a fresh database read for every row
    ''' on the next fill.
    ''' </summary>
    Private _memos As Dictionary(Of Integer, String)
    Private _memosIntern As Dictionary(Of Integer, String)

    ''' <summary>
    ''' Rebinds the grid to a new server-mode source, restricted by filter when one is given and
    ''' otherwise using the standard reservation query. The focused reservation is kept by its
    ''' number, and the lookups, memo caches and saved-filter list are reloaded.
    ''' </summary>
    Sub RefreshDatasource(Optional filter As System.Linq.Expressions.Expression(Of System.Func(Of ReserveringenGroupedView, Boolean)) = Nothing)
        ' Memos are dropped first so the new data never shows memos cached from the previous
        ' source.
        _memos = Nothing
        _memosIntern = Nothing

        '-- Reload reference datasource
        Try
            _landen = LandLijstController.InstanceGet().FetchAll().ToDictionary(Function(l As Land) l.ID)
            _talen = TaalLijstController.InstanceGet().FetchAll().ToDictionary(Function(l As Taal) l.ID)
            _rateplans = RateplanLijstController.InstanceGet().FetchAll().ToDictionary(Function(r As Rateplan) r.ID)
        Catch ex As Exception
        End Try

        ' Reads the focused row's reservation number before the source changes, because row
        ' handles are no longer valid afterwards.
        Dim res = gridViewReserveringen.GetRowCellValue(gridViewReserveringen.FocusedRowHandle, gridViewReserveringen.Columns("Reserveringnummer"))
        gridReserveringen.SuspendLayout()
        ' BeginDataUpdate and SuspendLayout stop the view from redrawing while the source is
        ' swapped; the Finally block ends both even if creating the new source throws.
        gridViewReserveringen.BeginDataUpdate()
        Try
            ' The old source is disposed before the replacement is created, so only one
            ' server-mode source is alive at a time.
            If Me.gridDatasource IsNot Nothing Then
                Me.gridDatasource.Dispose()
                Me.gridDatasource = Nothing
            End If

            If filter IsNot Nothing Then
                Me.gridDatasource = New GarrofenServerModeSource(filter)
            Else
                Me.gridDatasource = New GarrofenServerModeSource(QueryType.Reserveringen)
            End If

            Me.gridReserveringen.DataSource = Me.gridDatasource
            ' Refresh makes the new source query the data for the current view.
            gridDatasource.Refresh()

        Finally
            gridViewReserveringen.EndDataUpdate()
            gridReserveringen.ResumeLayout()
        End Try

        ' If no row was focused, nothing is relocated. Otherwise LocateByValue searches from row 0
        ' for the first row with the same reservation number and focuses it.
        If res IsNot Nothing Then
            gridViewReserveringen.FocusedRowHandle = gridViewReserveringen.LocateByValue(0, gridViewReserveringen.Columns("Reserveringnummer"), res)
            ' A row inside a collapsed group counts as hidden, so it is scrolled or expanded into
            ' view without invalidating the rest of the view.
            If gridViewReserveringen.IsRowVisible(gridViewReserveringen.FocusedRowHandle) = RowVisibleState.Hidden Then
                gridViewReserveringen.MakeRowVisible(gridViewReserveringen.FocusedRowHandle, False)
            End If
        End If

        ' FillAnalyses also recreates the controller, so every refresh reloads the saved filter
        ' list.
        FillAnalyses()
    End Sub

    ''' <summary>
    ''' Replaces raw cell values with readable text: memos as plain text, timestamps in local time
    ''' and numeric IDs as country, language or rate-plan names.
    ''' </summary>
    Private Sub gridViewReserveringen_CustomColumnDisplayText(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs) Handles gridViewReserveringen.CustomColumnDisplayText

        ' While the server-mode source is still loading a row, the value is a placeholder that
        ' must not be converted.
        If TypeOf e.Value Is DevExpress.Data.NotLoadedObject Then
            Return
        End If

        If e.Value IsNot Nothing Then
            ' Memo values arrive as RTF; loading them into the shared server and reading Text
            ' strips the formatting, and Trim removes surrounding blank lines.
            If e.Column.FieldName = "Memo" OrElse e.Column.FieldName = "MemoIntern" Then
                Dim memoHTML As String = e.Value.ToString

                _rtfserver.RtfText = memoHTML

                Dim memoText = _rtfserver.Text

                e.DisplayText = memoText.Trim
            End If
        End If

        ' Under Option Compare Text these names match regardless of case, so
        ' DatumTijdLaatstGewijzigd also covers the Datumtijdlaatstgewijzigd column and its text
        ' comes from here rather than from the column's display format.
        If e.Column.FieldName = "CheckinTijd" OrElse
           e.Column.FieldName = "CheckoutTijd" OrElse
           e.Column.FieldName = "DatumTijdLaatstGewijzigd" OrElse
           e.Column.FieldName = "ExpectedCheckinTijd" OrElse
           e.Column.FieldName = "ExpectedCheckoutTijd" Then
            If e.Value Is Nothing Then
                e.DisplayText = ""
            Else
                ' ToLocalTime treats values of unspecified kind as UTC. For example, a stored
                ' 12:00 shows as 13:00 on a machine one hour ahead of UTC.
                e.DisplayText = CDate(e.Value).ToLocalTime.ToString("dd-MM-yyyy HH:mm:ss")
            End If
        End If

        ' Only numeric values are looked up; an ID missing from its dictionary keeps its default
        ' text, and any conversion failure is ignored so the cell still shows the raw number.
        If e.Value IsNot Nothing AndAlso IsNumeric(e.Value) Then
            Try
                If e.Column.FieldName = "Taal" AndAlso _talen IsNot Nothing AndAlso _talen.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _talen(CInt(e.Value)).Omschrijving
                End If

                If e.Column.FieldName = "Land" AndAlso _landen IsNot Nothing AndAlso _landen.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _landen(CInt(e.Value)).Landnaam
                End If

                If e.Column.FieldName = "ToegepasteRateplan" AndAlso _rateplans IsNot Nothing AndAlso _rateplans.ContainsKey(CInt(e.Value)) Then
                    e.DisplayText = _rateplans(CInt(e.Value)).Naam
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sorts the two image columns by the values behind their images: cust by Vlag, custCheckin by
    ''' Ingechecked, with false ordered before true.
    ''' </summary>
    Private Sub gridViewReserveringen_CustomColumnSort(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnSortEventArgs) Handles gridViewReserveringen.CustomColumnSort
        If e.Column.FieldName = "cust" Then
            e.Result = CType(e.RowObject1, ReserveringenGroupedView).Vlag.Value.CompareTo(CType(e.RowObject2, ReserveringenGroupedView).Vlag.Value)
        End If
        If e.Column.FieldName = "custCheckin" Then
            e.Result = CType(e.RowObject1, ReserveringenGroupedView).Ingechecked.CompareTo(CType(e.RowObject2, ReserveringenGroupedView).Ingechecked)
        End If
    End Sub

    ''' <summary>
    ''' When a group row's text is "Kleur", its value is read as an ARGB integer and used as the
    ''' background colour.
    ''' </summary>
    Private Sub gridViewReserveringen_CustomDrawGroupRow(ByVal sender As Object, ByVal e As RowObjectCustomDrawEventArgs) Handles gridViewReserveringen.CustomDrawGroupRow
        If gridViewReserveringen.GetGroupRowDisplayText(e.RowHandle) = "Kleur" Then
            e.Appearance.BackColor = Color.FromArgb(CInt(gridViewReserveringen.GetGroupRowValue(e.RowHandle)))
        End If
    End Sub

    ''' <summary>
    ''' Supplies values for the unbound columns: a flag image from Vlag, a key image for checked-in
    ''' rows, and memo texts loaded on demand.
    ''' </summary>
    Private Sub gridViewReserveringen_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles gridViewReserveringen.CustomUnboundColumnData
        ' Only reads are handled; placeholders of rows that are still loading are skipped, and
        ' their cells stay empty until the real row arrives.
        If Not e.IsGetData OrElse TypeOf e.Row Is DevExpress.Data.NotLoadedObject Then
            Return
        End If

        Dim eoo = e.Row
        ' Rows from the asynchronous source can come wrapped in a read-only proxy; the original
        ' row is unwrapped so it can be cast to ReserveringenGroupedView.
        If TypeOf eoo Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
            eoo = CType(eoo, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
        End If

        If eoo Is Nothing Then
            Return
        End If

        Dim repo As ReserveringenGroupedView = CType(eoo, ReserveringenGroupedView)

        If e.Column.FieldName.ToLower = "cust" Then

            ' Vlag values 0 to 8 each map to one flag image; any other value sets nothing, so the
            ' cell shows the picture editor's blank NullText.
            Select Case repo.Vlag
                Case 0
                    e.Value = My.Resources.flag_blue
                Case 1
                    e.Value = My.Resources.flag_green

                Case 2
                    e.Value = My.Resources.flag_yellow

                Case 3
                    e.Value = My.Resources.flag_red

                Case 4
                    e.Value = My.Resources.flag_checkered

                Case 5
                    e.Value = My.Resources.flag_orange

                Case 6
                    e.Value = My.Resources.flag_purple

                Case 7
                    e.Value = My.Resources.flag_pink

                Case 8
                    e.Value = My.Resources.flag_aqua
            End Select
        End If

        ' Rows that are not checked in get no value, so their key cell stays blank.
        If e.Column.FieldName.ToLower = "custcheckin" AndAlso
            repo.Ingechecked Then e.Value = My.Resources.key1

        ' Memos are only loaded while btnMemoInladen is pressed; otherwise the memo cells stay
        ' empty and no database query runs.
        If e.Column.FieldName.ToLower = "memo" Then
            If btnMemoInladen.Down Then

                If _memos Is Nothing Then
                    _memos = New Dictionary(Of Integer, String)
                End If

                ' Each uncached reservation costs one query through its own UnitOfWork that reads
                ' only ID and Memo without tracking. The result is cached by ID, so scrolling back
                ' to the row does not query again.
                If Not _memos.ContainsKey(repo.ID) Then
                    Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                        Dim res = uow.Reservering.AsNoTracking().Where(Function(r) r.ID = repo.ID).Select(Function(r) New With {.ID = r.ID, .Memo = r.Memo}).FirstOrDefault
                        _memos.Add(res.ID, res.Memo)
                    End Using
                End If

                ' The cached text is returned; an ID that is still not in the cache gives an empty
                ' string.
                If _memos.ContainsKey(repo.ID) Then
                    e.Value = _memos(repo.ID)
                Else
                    e.Value = ""
                End If
            End If
        End If

        ' Same lazy, cached load as Memo, but it reads MemoIntern into its own cache.
        If e.Column.FieldName.ToLower = "memointern" Then
            If btnMemoInladen.Down Then

                If _memosIntern Is Nothing Then
                    _memosIntern = New Dictionary(Of Integer, String)
                End If

                If Not _memosIntern.ContainsKey(repo.ID) Then
                    Using uowIntern = New UnitOfWork(DatabaseController.ConnectionStringEF)
                        Dim res = uowIntern.Reservering.AsNoTracking().Where(Function(r) r.ID = repo.ID).Select(Function(r) New With {.ID = r.ID, .Memo = r.MemoIntern}).FirstOrDefault
                        _memosIntern.Add(res.ID, res.Memo)
                    End Using
                End If

                If _memosIntern.ContainsKey(repo.ID) Then
                    e.Value = _memosIntern(repo.ID)
                Else
                    e.Value = ""
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Set on Enter key down and cleared when the matching key up opens a reservation, so only an
    ''' Enter press that began in the grid opens anything.
    ''' </summary>
    Private _allowed As Boolean

    Private Sub gridViewReserveringen_KeyDown(sender As Object, e As KeyEventArgs) Handles gridViewReserveringen.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            _allowed = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the focused reservation on Enter release, but only for a data row (handle of 0 or
    ''' more) and only after a matching key down.
    ''' </summary>
    Private Sub gridViewReserveringen_KeyUp(sender As Object, e As KeyEventArgs) Handles gridViewReserveringen.KeyUp
        If gridViewReserveringen.FocusedRowHandle >= 0 AndAlso _allowed AndAlso e.KeyCode = System.Windows.Forms.Keys.Enter Then
            _allowed = False

            usrReservering.OpenItem(CType(gridViewReserveringen.GetRow(gridViewReserveringen.FocusedRowHandle), ReserveringLijstItem).ID, Me.ParentForm, False)
        End If
    End Sub

    ''' <summary>
    ''' A double click raises BeforeReserveringOpened and, unless cancelled, opens the window
    ''' matching the reservation's status; a single click only reports the reservation as active.
    ''' Any exception raised here is caught and ignored.
    ''' </summary>
    Private Sub gridViewReserveringen_RowClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles gridViewReserveringen.RowClick
        Try
            Dim rowObj = gridViewReserveringen.GetRow(e.RowHandle)
            If TypeOf rowObj Is DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread Then
                rowObj = CType(rowObj, DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread).OriginalRow
            End If

            Dim repo As ReserveringenGroupedView = CType(rowObj, ReserveringenGroupedView)

            Dim args As New BeforeReserveringOpenedEventArgs(repo)
            ' Clicks greater than 1 counts as a double click. The Clicks = 1 branch excludes
            ' anything else, so a Clicks of 0 does nothing.
            If e.Clicks > 1 Then
                RaiseEvent BeforeReserveringOpened(Me, args)
                If Not args.Cancel Then
                    ' Reservations with status EindAfrekening open the final-settlement dialog
                    ' with the customer and reservation IDs, VerzamelFactuur opens the
                    ' collective-invoice dialog, and all others open the normal reservation
                    ' editor.
                    If repo.Status = ReserveringStatus.EindAfrekening Then
                        Using frmAfrekening = New frmEindafrekening(repo.KlantID, repo.ID)
                            frmAfrekening.ShowDialog(Me)
                        End Using
                    ElseIf repo.Status = ReserveringStatus.VerzamelFactuur Then
                        Using frmVerzamel = New frmVerzamelfactuur()
                            frmVerzamel.Read(repo.ID)
                            frmVerzamel.ShowDialog(Me)
                        End Using
                    Else
                        usrReservering.OpenItem(repo.ID, Me.ParentForm, False)
                    End If
                End If
            ElseIf e.Clicks = 1 Then
                RaiseEvent ActiveReserveringChanged(Me, New ReserveringChangedEventArgs() With {.Reservering = repo})
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Blanks the colour editor's text so the Kleur column shows only its swatch.
    ''' </summary>
    Private Sub HideText(sender As Object, e As CustomDisplayTextEventArgs)
        e.DisplayText = ""
    End Sub

    ''' <summary>
    ''' Both export handlers ask for a file name and write the grid to it in value mode; cancelling
    ''' the dialog writes nothing, and any error is shown in a message box instead of being thrown.
    ''' </summary>
    Private Sub ExportToExcel2003(sender As Object, e As EventArgs)
        Try
            Using saveFileDialog = New SaveFileDialog() With {.DefaultExt = ".xls", .Filter = "xls files (*.xls)|*.xls|All files (*.*)|*.*"}
                If saveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    gridViewReserveringen.ExportToXls(saveFileDialog.FileName, New XlsExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    Private Sub ExportToExcel2007(sender As Object, e As EventArgs)
        Try
            Using saveFileDialog = New SaveFileDialog() With {.DefaultExt = ".xlsx", .Filter = "xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"}
                If saveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    gridViewReserveringen.ExportToXlsx(saveFileDialog.FileName, New XlsxExportOptions(TextExportMode.Value, False, False))
                End If
            End Using
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Flips the check-in state of every selected reservation. Each one is re-read through its own
    ''' controller and saved before moving to the next.
    ''' </summary>
    Private Sub SwitchIngecheckedUitgechecked(sender As Object, e As EventArgs)
        Dim reses As New List(Of ReserveringenGroupedView)
        ' Selected rows are collected first, unwrapping asynchronous proxies; negative handles are
        ' group rows and are skipped.
        For Each rownr In gridViewReserveringen.GetSelectedRows
            If rownr >= 0 Then

                Dim proxy = TryCast(gridViewReserveringen.GetRow(rownr), DevExpress.Data.Async.Helpers.ReadonlyThreadSafeProxyForObjectFromAnotherThread)
                If proxy IsNot Nothing Then
                    reses.Add(CType(proxy.OriginalRow, ReserveringenGroupedView))
                Else
                    reses.Add(CType(gridViewReserveringen.GetRow(rownr), ReserveringenGroupedView))
                End If
            End If
        Next

        ' The wait form stays up for the whole loop and is always closed in Finally. An exception
        ' ends the loop silently, so reservations already updated stay saved and the rest keep
        ' their old state.
        SplashScreenManager.ShowForm(GetType(WaitForm1), True, True)
        Try
            For Each res In reses
                Using reserveringController As New ReserveringBeheerController
                    reserveringController.Read(res.ID)
                    ' The new state is the opposite of what the grid showed. When the controller
                    ' asks a question, it is shown as a Yes/No box, and only Yes counts as
                    ' consent.
                    reserveringController.WijzigIngechecked(Not res.Ingechecked, Function(s As String) XtraMessageBox.Show(Me, s, "Vorige gast nog niet uitgechecked", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes)
                    reserveringController.Update(UpdateCheckAction.None, False, True, False)
                End Using
            Next
        Catch ex As Exception

        Finally
            SplashScreenManager.CloseForm(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a custom context menu when the right-click lands on a row, and focuses that row first
    ''' so single-row actions act on it. Clicks elsewhere leave the default menu alone.
    ''' </summary>
    Private Sub gridViewReserveringen_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles gridViewReserveringen.PopupMenuShowing
        Dim pt As Point = e.Point
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = gridViewReserveringen.CalcHitInfo(pt)

        If info.InRow Then
            gridViewReserveringen.FocusedRowHandle = info.RowHandle
            Dim menu As GridViewMenu = New GridViewMenu(gridViewReserveringen)
            Dim ExportToExcel2003Item As New DevExpress.Utils.Menu.DXMenuItem(ResourceStrings.ExportTo2003Excel, AddressOf ExportToExcel2003, My.Resources.exchange) With {.BeginGroup = True}
            menu.Items.Add(ExportToExcel2003Item)
            menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem(ResourceStrings.ExportTo2007Excel, AddressOf ExportToExcel2007, My.Resources.exchange))
            ' The check-in toggle item appears for users allowed to edit reservations or allowed
            ' the limited check-in/check-out action.
            If GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") OrElse
               GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_CheckinOut") Then
                menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem(ResourceStrings.SwitchCheckinCheckout, AddressOf SwitchIngecheckedUitgechecked, My.Resources.key1) With {.BeginGroup = True})
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.CAT) Then
                menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("CAT", AddressOf OpenCAT, My.Resources._16cat) With {.BeginGroup = True})
            End If

            ' The credit-card item needs the online payment provider setting to equal 4 and the
            ' payments permission. If the comparison ever yields Nothing, the inner IsNot Nothing
            ' check still leaves the item out, so it appears only when the comparison is True.
            Dim isProvider As Boolean? = InstellingenBeheerController.InstanceGet().GetObservableObject().OnlineBetalenProvider = 4
            If isProvider Is Nothing OrElse isProvider Then
                If GebruikerBeheerController.ActieToegestaanV2("_Payments_NewEdit") AndAlso isProvider IsNot Nothing Then
                    menu.Items.Add(New DevExpress.Utils.Menu.DXMenuItem("Virtual " + My.Resources.UIStrings.Creditcard + " " + My.Resources.UIStrings.BetalingToevoegen.ToLower, AddressOf PayByCreditcard, My.Resources.creditcards) With {.BeginGroup = True})
                End If
            End If

            ' Assigning e.Menu replaces the grid's default menu, and the menu is then shown at the
            ' clicked point.
            e.Menu = menu
            menu.Show(info.HitPoint)

        End If
    End Sub

    ''' <summary>
    ''' Passes all selected data rows, cast as ReserveringLijstItem, to the credit-card payment
    ''' dialog; group rows are skipped.
    ''' </summary>
    Private Sub PayByCreditcard(sender As Object, e As EventArgs)

        Dim reses As New List(Of ReserveringLijstItem)
        For Each rownr In gridViewReserveringen.GetSelectedRows
            If rownr >= 0 Then
                reses.Add(CType(gridViewReserveringen.GetRow(rownr), ReserveringLijstItem))
            End If
        Next

        Using frm As New frmCreditCardPayments(reses)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
        End Using

    End Sub

    ''' <summary>
    ''' With more than one selected row the CAT dialog gets the list of reservation IDs; otherwise
    ''' it gets a controller with the focused reservation already read.
    ''' </summary>
    Private Sub OpenCAT(sender As Object, e As EventArgs)
        If gridViewReserveringen.SelectedRowsCount > 1 Then
            Dim rescollection = New List(Of Integer)
            For Each rownr As Integer In gridViewReserveringen.GetSelectedRows
                If rownr >= 0 Then
                    rescollection.Add(CType(gridViewReserveringen.GetRow(rownr), ReserveringLijstItem).ID)
                End If
            Next
            Using frm As New frmCatControl(rescollection)
                frm.StartPosition = FormStartPosition.CenterParent
                frm.ShowDialog(Me)
            End Using
        Else
            ' The controller is disposed when the dialog closes, so the dialog must not keep using
            ' it afterwards.
            Using reserveringController = New ReserveringBeheerController()
                reserveringController.Read(CType(gridViewReserveringen.GetRow(gridViewReserveringen.FocusedRowHandle), ReserveringLijstItem).ID)
                Using frm As New frmCatControl(reserveringController)
                    frm.StartPosition = FormStartPosition.CenterParent
                    frm.ShowDialog(Me)
                End Using
            End Using
        End If


    End Sub

    ''' <summary>
    ''' Adds columns that layouts saved under older versions lack. Each block runs when the stored
    ''' version is below its threshold, and the blocks are independent, so one old layout can
    ''' trigger several.
    ''' </summary>
    Private Sub gridViewReserveringen_LayoutUpgrade(ByVal sender As Object, ByVal e As DevExpress.Utils.LayoutUpgradeEventArgs) Handles gridViewReserveringen.LayoutUpgrade
        Dim previousVersion As String = e.PreviousVersion
        ' A missing version becomes "-1", which is below every threshold, so every block runs,
        ' including the one guarded by 0, which only runs in that case.
        If String.IsNullOrWhiteSpace(previousVersion) Then
            previousVersion = "-1"
        End If

        ' The string version is converted to a number for this comparison. For example, a stored
        ' "20120307001" skips the first and third blocks but still runs the second, check-in and
        ' expected check-in blocks.
        If previousVersion < 20111211001D Then
            If gridViewReserveringen.Columns.ColumnByFieldName("Memo") Is Nothing Then
                Dim memo As GridColumn = gridViewReserveringen.Columns.AddField("Memo")

                memo.VisibleIndex = 7
                memo.Caption = My.Resources.UIStrings.Memo

                memo.ColumnEdit = New RepositoryItemTextEdit()
                memo.ColumnEdit.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
                memo.FilterMode = ColumnFilterMode.Value

                memo.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains

                memo.GroupInterval = ColumnGroupInterval.Value
                memo.Width = DrawingUtils.PixelsToScreen(120)
            End If
        End If

        If previousVersion < 20211004001D Then
            If gridViewReserveringen.Columns.ColumnByFieldName("MemoIntern") Is Nothing Then
                Dim memoIntern As GridColumn = gridViewReserveringen.Columns.AddField("MemoIntern")
                memoIntern.Caption = My.Resources.UIStrings.Memo + " Intern"
                memoIntern.ColumnEdit = New RepositoryItemTextEdit()
                memoIntern.ColumnEdit.ExportMode = DevExpress.XtraEditors.Repository.ExportMode.DisplayText
                memoIntern.FilterMode = ColumnFilterMode.Value

                memoIntern.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains

                memoIntern.GroupInterval = ColumnGroupInterval.Value
                memoIntern.Width = DrawingUtils.PixelsToScreen(120)
            End If
        End If

        If previousVersion < 20120307001D Then
            If gridViewReserveringen.Columns.ColumnByFieldName("OnlineBetalenBedrag") Is Nothing Then
                Dim onlineBetalenBedrag = gridViewReserveringen.Columns.AddField("OnlineBetalenBedrag")
                onlineBetalenBedrag.VisibleIndex = 23
                onlineBetalenBedrag.Caption = "Online betaald bedrag"
                onlineBetalenBedrag.ColumnEdit = UIHelper.getCurrencyCalcEdit
                onlineBetalenBedrag.FilterMode = ColumnFilterMode.Value
                onlineBetalenBedrag.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
                onlineBetalenBedrag.Width = DrawingUtils.PixelsToScreen(120)
            End If

            If gridViewReserveringen.Columns.ColumnByFieldName("OnlineBetalenID") Is Nothing Then
                Dim onlineBetalenID = gridViewReserveringen.Columns.AddField("OnlineBetalenID")
                onlineBetalenID.VisibleIndex = 24
                onlineBetalenID.Caption = "Transactie ID"
                onlineBetalenID.FilterMode = ColumnFilterMode.Value
                onlineBetalenID.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
                onlineBetalenID.Width = DrawingUtils.PixelsToScreen(120)
            End If
        End If

        If previousVersion < 0D Then
            If gridViewReserveringen.Columns.ColumnByFieldName("Bron") Is Nothing Then
                Dim source = gridViewReserveringen.Columns.AddField("Bron")
                source.VisibleIndex = 36
                source.Caption = "Bron"
                source.FilterMode = ColumnFilterMode.DisplayText
                source.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
                source.Width = DrawingUtils.PixelsToScreen(120)
            End If

            If gridViewReserveringen.Columns.ColumnByFieldName("Email") Is Nothing Then
                Dim email = gridViewReserveringen.Columns.AddField("Email")
                email.VisibleIndex = 35
                email.Caption = "Email"
                email.FilterMode = ColumnFilterMode.DisplayText
                email.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
                email.Width = DrawingUtils.PixelsToScreen(120)
            End If

            If gridViewReserveringen.Columns.ColumnByFieldName("ExternReserveringnummer") Is Nothing Then
                Dim externNummer = gridViewReserveringen.Columns.AddField("ExternReserveringnummer")
                externNummer.VisibleIndex = 35
                externNummer.Caption = "Extern reserveringnummer"
                externNummer.FilterMode = ColumnFilterMode.DisplayText
                externNummer.OptionsFilter.AutoFilterCondition = DevExpress.XtraGrid.Columns.AutoFilterCondition.Contains
                externNummer.Width = DrawingUtils.PixelsToScreen(120)
            End If
        End If

        If previousVersion < 20180912001D Then
            Dim checkinTime = gridViewReserveringen.Columns.AddField("CheckinTijd")
            checkinTime.Caption = "Checkin"
            checkinTime.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            checkinTime.MinWidth = DrawingUtils.PixelsToScreen(80)
            checkinTime.Width = DrawingUtils.PixelsToScreen(80)
            checkinTime.DisplayFormat.FormatType = FormatType.Custom
            checkinTime.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"

            Dim checkoutTime = gridViewReserveringen.Columns.AddField("CheckoutTijd")
            checkoutTime.Caption = "Checkout"
            checkoutTime.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            checkoutTime.MinWidth = DrawingUtils.PixelsToScreen(80)
            checkoutTime.Width = DrawingUtils.PixelsToScreen(80)
            checkoutTime.DisplayFormat.FormatType = FormatType.Custom
            checkoutTime.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"
        End If

        If previousVersion < 20210906001D Then
            Dim checkinTime = gridViewReserveringen.Columns.AddField("ExpectedCheckinTijd")
            checkinTime.Caption = ResourceStrings.CheckIn + " Expected"
            checkinTime.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            checkinTime.MinWidth = DrawingUtils.PixelsToScreen(80)
            checkinTime.Width = DrawingUtils.PixelsToScreen(80)
            checkinTime.DisplayFormat.FormatType = FormatType.Custom
            checkinTime.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"

            Dim checkoutTime = gridViewReserveringen.Columns.AddField("ExpectedCheckoutTijd")
            checkoutTime.Caption = ResourceStrings.CheckOut + " Expected"
            checkoutTime.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near

            checkoutTime.MinWidth = DrawingUtils.PixelsToScreen(80)
            checkoutTime.Width = DrawingUtils.PixelsToScreen(80)
            checkoutTime.DisplayFormat.FormatType = FormatType.Custom
            checkoutTime.DisplayFormat.FormatString = "dd-MM-yyyy HH:mm:ss"
        End If
    End Sub

    ''' <summary>
    ''' Filter for today's arrivals that are not checked in yet. Dates are compared as a half-open
    ''' day range, so any arrival time on today's date matches.
    ''' </summary>
    Private ReadOnly Property AankomstFilter As String
        Get
            ' With today as D, the range is Aankomstdatum >= D and < D+1. Only statuses 0, 1, 2, 7
            ' and 16 count.
            Return String.Format("[Aankomstdatum] >= #{0:MM/dd/yyyy}# AND [Aankomstdatum] < #{1:MM/dd/yyyy}# AND [Status] In (0, 1, 2, 7, 16) AND [Ingechecked] = false", Date.Now.Date, Date.Now.AddDays(1).Date)
        End Get
    End Property

    ''' <summary>
    ''' Filter for today's departures that are still checked in, using the same half-open day range
    ''' and status set as AankomstFilter.
    ''' </summary>
    Private ReadOnly Property VertrekFilter() As String
        Get
            Return String.Format("[Vertrekdatum] >= #{0:MM/dd/yyyy}# AND [Vertrekdatum] < #{1:MM/dd/yyyy}# AND [Status] In (0, 1, 2, 7, 16) AND [Ingechecked] = true", Date.Now.Date, Date.Now.AddDays(1).Date)
        End Get
    End Property

    ''' <summary>
    ''' Each quick-filter button replaces the active filter and clears the saved-filter selection,
    ''' so the combo does not show a saved filter that is no longer applied. A failure leaves the
    ''' grid unfiltered.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAankomsten.ItemClick
        Try
            gridViewReserveringen.ActiveFilterString = AankomstFilter
            ' Setting the selection to Nothing also fires BarEditItem1_EditValueChanged, which
            ' ignores Nothing and so does not overwrite the filter just set.
            BarEditItem1.EditValue = Nothing
        Catch ex As Exception
            gridViewReserveringen.ActiveFilterString = ""
        End Try
    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnVertrekken.ItemClick
        Try
            gridViewReserveringen.ActiveFilterString = VertrekFilter
            BarEditItem1.EditValue = Nothing
        Catch ex As Exception
            gridViewReserveringen.ActiveFilterString = ""
        End Try
    End Sub

    ''' <summary>
    ''' Shows who is present: stays that span today, plus today's arrivals and today's departures.
    ''' Unlike the arrival and departure buttons, it does not look at Ingechecked.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAanwezig.ItemClick
        Try
            ' Placeholder {0} appears twice in the first clause, so an arrival on or before today
            ' and a departure on or after today both test against today's date.
            gridViewReserveringen.ActiveFilterString = String.Format("([Aankomstdatum] <= #{0:MM/dd/yyyy}# AND [Vertrekdatum] >= #{0:MM/dd/yyyy}# AND [Status] In (0, 1, 2, 7, 16)) OR ({1}) OR ({2})",
                                                            Date.Now.Date,
                                                            String.Format("[Aankomstdatum] >= #{0:MM/dd/yyyy}# AND [Aankomstdatum] < #{1:MM/dd/yyyy}# AND [Status] In (0, 1, 2, 7, 16)", Date.Now.Date, Date.Now.AddDays(1).Date),
                                                            String.Format("[Vertrekdatum] >= #{0:MM/dd/yyyy}# AND [Vertrekdatum] < #{1:MM/dd/yyyy}# AND [Status] In (0, 1, 2, 7, 16)", Date.Now.Date, Date.Now.AddDays(1).Date))

            BarEditItem1.EditValue = Nothing
        Catch ex As Exception
            gridViewReserveringen.ActiveFilterString = ""
        End Try
    End Sub

    Private Sub BarButtonItem4_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAlles.ItemClick
        Try
            gridViewReserveringen.ActiveFilterString = ""
            BarEditItem1.EditValue = Nothing
        Catch ex As Exception
            gridViewReserveringen.ActiveFilterString = ""
        End Try
    End Sub

    ''' <summary>
    ''' Reports the newly focused reservation. Handles that do not return a
    ''' ReserveringenGroupedView, such as group rows or proxy-wrapped rows, raise nothing.
    ''' </summary>
    Private Sub gridViewReserveringen_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gridViewReserveringen.FocusedRowChanged
        Dim repo As Models.ReserveringenGroupedView = TryCast(gridViewReserveringen.GetRow(e.FocusedRowHandle), Models.ReserveringenGroupedView)
        If repo IsNot Nothing Then
            RaiseEvent ActiveReserveringChanged(Me, New ReserveringChangedEventArgs() With {.Reservering = repo})
        End If
    End Sub

    ''' <summary>
    ''' Saves the current filter under a name the user enters. After a successful save the combo
    ''' list is rebuilt so the new entry appears.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles btnOpslaan.ItemClick
        Dim val As Object = String.Empty
        If frmInputbox.ShowInputBox("Filter opslaan", "Geef de nieuwe naam op.", "", val) = DialogResult.OK Then
            Dim analyse As New Models.Analyse()
            analyse.Naam = val.ToString
            analyse.Type = AnalyseType.Reserveringen
            ' The filter string is stored as ASCII bytes and decoded the same way in
            ' BarEditItem1_EditValueChanged, so both sides must keep the same encoding.
            analyse.Layout = System.Text.Encoding.ASCII.GetBytes(gridViewReserveringen.ActiveFilterString)
            _controller.SaveAnalyse(analyse)
            FillAnalyses()
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected saved filter to the favourites; with nothing selected it does nothing.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick_2(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        If BarEditItem1.EditValue IsNot Nothing Then
            Dim item As AnalyseItem = CType(BarEditItem1.EditValue, AnalyseItem)
            _controller.AddToFavorites(item)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected saved filter after confirmation. Whether the user answers Yes or No,
    ''' the list is reloaded and the filter and selection are cleared.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles btnVerwijderen.ItemClick
        If BarEditItem1.EditValue IsNot Nothing Then
            Dim item As AnalyseItem = CType(BarEditItem1.EditValue, AnalyseItem)

            If XtraMessageBox.Show(Me, String.Format("Weet u zeker dat u layout {0} wilt verwijderen?", item.Naam), "Layout verwijderen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                Dim analyse As Models.Analyse = _controller.GetAnalyse(item.ID)
                _controller.DeleteAnalyse(analyse)
            End If

            FillAnalyses()
            gridViewReserveringen.ActiveFilterString = ""
            BarEditItem1.EditValue = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Recreates the analysis controller and refills the saved-filter combo. It leaves _controller
    ''' as Nothing when no connection string is set, and any error leaves the combo as it was at
    ''' that point.
    ''' </summary>
    Private Sub FillAnalyses()
        Try
            If _controller IsNot Nothing Then
                _controller.Dispose()
                _controller = Nothing
            End If

            ' Without a connection string the method stops after disposing the old controller, so
            ' later save, delete or select actions find no controller.
            If String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) = True Then Exit Sub
            _controller = New AnalyseBeheerController
            _controller.FillAnalyses(AnalyseType.Reserveringen)
            Dim analyses = _controller.GetAnalyses(AnalyseType.Reserveringen)

            Dim editor = CType(BarEditItem1.Edit, RepositoryItemComboBox)
            CType(editor.Items, System.Collections.CollectionBase).Clear()

            ' The display handler shows an AnalyseItem by its Naam and any other value as its
            ' string form, so the combo lists names instead of type names.
            AddHandler CType(editor, RepositoryItem).CustomDisplayText, New CustomDisplayTextEventHandler(
                Sub(s, e)
                    If e.Value Is Nothing OrElse TypeOf e.Value IsNot AnalyseItem Then
                        e.DisplayText = CType(e.Value, String)

                        Return
                    End If
                    e.DisplayText = CType(e.Value, AnalyseItem).Naam
                End Sub)

            ' Items are the AnalyseItem objects themselves, so EditValue later holds the item and
            ' its ID can be used to fetch the saved filter.
            For Each analyse As AnalyseItem In analyses
                editor.Items.Add(analyse)
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the selected saved filter by fetching its stored bytes through the controller. The
    ''' wait cursor is restored in Finally, which also runs after the early Return for values that
    ''' are not an AnalyseItem.
    ''' </summary>
    Private Sub BarEditItem1_EditValueChanged(sender As Object, e As EventArgs) Handles BarEditItem1.EditValueChanged
        If BarEditItem1.EditValue IsNot Nothing Then
            Dim currentCursor = Cursor.Current
            Try
                Cursor.Current = Cursors.WaitCursor
                Dim activeAnalyse As AnalyseItem = TryCast(BarEditItem1.EditValue, AnalyseItem)
                If activeAnalyse Is Nothing Then Return
                ' Decodes the ASCII bytes saved in BarButtonItem1_ItemClick_1 back into the grid's
                ' filter string.
                gridViewReserveringen.ActiveFilterString = Encoding.ASCII.GetString(_controller.GetAnalyse(activeAnalyse.ID).Layout)
            Finally
                Cursor.Current = currentCursor
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Toggling the memo button clears both caches and refreshes the data, so memos load fresh when
    ''' the button is down and the memo cells empty out when it is up.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick_1(sender As Object, e As ItemClickEventArgs) Handles btnMemoInladen.ItemClick
        _memos = Nothing
        _memosIntern = Nothing
        gridReserveringen.RefreshDataSource()
    End Sub
End Class
