<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class FactuurReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FactuurReport))
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary3 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary5 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblVertrekdatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblKlantPostcodePlaats = New DevExpress.XtraReports.UI.XRLabel()
        Me.CalculatedField1 = New DevExpress.XtraReports.UI.CalculatedField()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblTotaal = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblAantalpersonen = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAankomstdatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReserveringnummer = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblLand = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantStraatHuisnummer = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantnaam = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPostcodePlaats = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReservering = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAdres = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAantalpersonenPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReserveringNummerPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVertrekdatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAankomstdatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblAan = New DevExpress.XtraReports.UI.XRLabel()
        Me.Logo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.lblNaam = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtwHoog = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtwNul = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotaalFooter = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtwOverig = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtwLaag = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBetaald = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBetaaldPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotaalInclusief = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotaalInclPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtw = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtwPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine5 = New DevExpress.XtraReports.UI.XRLine()
        Me.Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'XrTableRow3
        '
        Me.XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell15, Me.XrTableCell16, Me.XrTableCell17, Me.XrTableCell19, Me.XrTableCell21, Me.XrTableCell2})
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.Weight = 1R
        '
        'XrTableCell15
        '
        Me.XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OmschrijvingMetAdres]")})
        Me.XrTableCell15.Multiline = True
        Me.XrTableCell15.Name = "XrTableCell15"
        Me.XrTableCell15.Text = "XrTableCell15"
        Me.XrTableCell15.Weight = 1.8540284360189576R
        '
        'XrTableCell16
        '
        Me.XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aantal]")})
        Me.XrTableCell16.Name = "XrTableCell16"
        Me.XrTableCell16.StylePriority.UseTextAlignment = False
        Me.XrTableCell16.Text = "XrTableCell16"
        Me.XrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell16.TextFormatString = "{0:0.00}"
        Me.XrTableCell16.Weight = 0.4169509612892477R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Termijn]")})
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.StylePriority.UseTextAlignment = False
        Me.XrTableCell17.Text = "XrTableCell17"
        Me.XrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell17.TextFormatString = "{0:0.00}"
        Me.XrTableCell17.Weight = 0.3254028190142735R
        '
        'XrTableCell19
        '
        Me.XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EenheidPrijs]")})
        Me.XrTableCell19.Name = "XrTableCell19"
        Me.XrTableCell19.StylePriority.UseTextAlignment = False
        Me.XrTableCell19.Text = "XrTableCell19"
        Me.XrTableCell19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell19.TextFormatString = "{0:c2}"
        Me.XrTableCell19.Weight = 0.6843759965218641R
        '
        'XrTableCell21
        '
        Me.XrTableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PrijsInclusief]")})
        Me.XrTableCell21.Name = "XrTableCell21"
        Me.XrTableCell21.StylePriority.UseTextAlignment = False
        Me.XrTableCell21.Text = "XrTableCell21"
        Me.XrTableCell21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell21.TextFormatString = "{0:c2}"
        Me.XrTableCell21.Weight = 0.4860131141698755R
        '
        'XrTableCell2
        '
        Me.XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Btw]")})
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.StylePriority.UseTextAlignment = False
        Me.XrTableCell2.Text = "XrTableCell2"
        Me.XrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell2.Weight = 0.3712381516587677R
        '
        'lblVertrekdatum
        '
        Me.lblVertrekdatum.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Vertrekdatum]")})
        Me.lblVertrekdatum.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblVertrekdatum.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 201.0!)
        Me.lblVertrekdatum.Name = "lblVertrekdatum"
        Me.lblVertrekdatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVertrekdatum.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVertrekdatum.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblVertrekdatum.StylePriority.UseFont = False
        Me.lblVertrekdatum.StylePriority.UseTextAlignment = False
        Me.lblVertrekdatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblVertrekdatum.TextFormatString = "{0:dd-MM-yyyy voor HH:mm}"
        '
        'XrTableCell14
        '
        Me.XrTableCell14.Name = "XrTableCell14"
        Me.XrTableCell14.StylePriority.UseTextAlignment = False
        Me.XrTableCell14.Text = "Totaal"
        Me.XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell14.Weight = 0.4860131141698756R
        '
        'lblKlantPostcodePlaats
        '
        Me.lblKlantPostcodePlaats.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Klant.PostcodePlaats]")})
        Me.lblKlantPostcodePlaats.LocationFloat = New DevExpress.Utils.PointFloat(67.0!, 186.0!)
        Me.lblKlantPostcodePlaats.Name = "lblKlantPostcodePlaats"
        Me.lblKlantPostcodePlaats.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblKlantPostcodePlaats.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblKlantPostcodePlaats.SizeF = New System.Drawing.SizeF(267.0!, 17.0!)
        '
        'CalculatedField1
        '
        Me.CalculatedField1.DisplayName = "TotaalBtw"
        Me.CalculatedField1.Expression = "[Reservering.TotaalInclusiefBtw]  - [Reservering.TotaalExclusiefBtw]"
        Me.CalculatedField1.FieldType = DevExpress.XtraReports.UI.FieldType.[Decimal]
        Me.CalculatedField1.Name = "CalculatedField1"
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = GetType(ReportPlaceholder)
        '
        'lblTotaal
        '
        Me.lblTotaal.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.TotaalExclusiefBtw]")})
        Me.lblTotaal.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaal.LocationFloat = New DevExpress.Utils.PointFloat(517.0!, 8.0!)
        Me.lblTotaal.Name = "lblTotaal"
        Me.lblTotaal.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaal.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblTotaal.StylePriority.UseFont = False
        Me.lblTotaal.StylePriority.UseTextAlignment = False
        XrSummary1.FormatString = "{0:€ 0.00}"
        Me.lblTotaal.Summary = XrSummary1
        Me.lblTotaal.Text = "lblTotaal"
        Me.lblTotaal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblTotaal.TextFormatString = "{0:c2}"
        '
        'XrLine4
        '
        Me.XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.SizeF = New System.Drawing.SizeF(650.0!, 3.0!)
        '
        'TopMarginBand1
        '
        Me.TopMarginBand1.Name = "TopMarginBand1"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblAantalpersonen, Me.lblVertrekdatum, Me.lblAankomstdatum, Me.lblDatum, Me.lblReserveringnummer, Me.lblLand, Me.lblKlantPostcodePlaats, Me.lblKlantStraatHuisnummer, Me.lblKlantnaam, Me.lblVrijveld5, Me.lblVrijveld4, Me.lblVrijveld3, Me.lblVrijveld2, Me.lblVrijveld1, Me.lblPostcodePlaats, Me.lblReservering, Me.lblAdres, Me.lblAantalpersonenPrefix, Me.lblReserveringNummerPrefix, Me.lblDatumPrefix, Me.lblVertrekdatumPrefix, Me.lblAankomstdatumPrefix, Me.XrLine1, Me.lblAan, Me.Logo, Me.lblNaam})
        Me.PageHeader.HeightF = 244.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblAantalpersonen
        '
        Me.lblAantalpersonen.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.AantalPersonen]")})
        Me.lblAantalpersonen.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAantalpersonen.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 218.0!)
        Me.lblAantalpersonen.Name = "lblAantalpersonen"
        Me.lblAantalpersonen.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAantalpersonen.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblAantalpersonen.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblAantalpersonen.StylePriority.UseFont = False
        Me.lblAantalpersonen.StylePriority.UseTextAlignment = False
        Me.lblAantalpersonen.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblAankomstdatum
        '
        Me.lblAankomstdatum.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAankomstdatum.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 184.0!)
        Me.lblAankomstdatum.Name = "lblAankomstdatum"
        Me.lblAankomstdatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAankomstdatum.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblAankomstdatum.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblAankomstdatum.StylePriority.UseFont = False
        Me.lblAankomstdatum.StylePriority.UseTextAlignment = False
        Me.lblAankomstdatum.Text = "[Reservering.Aankomstdatum!dd-MM-yyyy na HH:mm]"
        Me.lblAankomstdatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblDatum
        '
        Me.lblDatum.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.FactuurDatum]")})
        Me.lblDatum.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDatum.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 167.0!)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDatum.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblDatum.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblDatum.StylePriority.UseFont = False
        Me.lblDatum.StylePriority.UseTextAlignment = False
        Me.lblDatum.Text = "lblDatum"
        Me.lblDatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblDatum.TextFormatString = "{0:dd-MM-yyyy}"
        '
        'lblReserveringnummer
        '
        Me.lblReserveringnummer.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Factuurnummer]")})
        Me.lblReserveringnummer.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblReserveringnummer.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 150.0!)
        Me.lblReserveringnummer.Name = "lblReserveringnummer"
        Me.lblReserveringnummer.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblReserveringnummer.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblReserveringnummer.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblReserveringnummer.StylePriority.UseFont = False
        Me.lblReserveringnummer.StylePriority.UseTextAlignment = False
        Me.lblReserveringnummer.Text = "lblReserveringnummer"
        Me.lblReserveringnummer.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblLand
        '
        Me.lblLand.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Klant.Land]")})
        Me.lblLand.LocationFloat = New DevExpress.Utils.PointFloat(67.0!, 203.0!)
        Me.lblLand.Name = "lblLand"
        Me.lblLand.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblLand.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblLand.SizeF = New System.Drawing.SizeF(267.0!, 17.0!)
        '
        'lblKlantStraatHuisnummer
        '
        Me.lblKlantStraatHuisnummer.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Klant.Adres]")})
        Me.lblKlantStraatHuisnummer.LocationFloat = New DevExpress.Utils.PointFloat(67.0!, 169.0!)
        Me.lblKlantStraatHuisnummer.Name = "lblKlantStraatHuisnummer"
        Me.lblKlantStraatHuisnummer.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblKlantStraatHuisnummer.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblKlantStraatHuisnummer.SizeF = New System.Drawing.SizeF(267.0!, 17.0!)
        Me.lblKlantStraatHuisnummer.Text = "lblKlantStraatHuisnummer"
        '
        'lblKlantnaam
        '
        Me.lblKlantnaam.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Klant.Contactpersoon]")})
        Me.lblKlantnaam.LocationFloat = New DevExpress.Utils.PointFloat(67.0!, 152.0!)
        Me.lblKlantnaam.Name = "lblKlantnaam"
        Me.lblKlantnaam.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblKlantnaam.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblKlantnaam.SizeF = New System.Drawing.SizeF(267.0!, 17.0!)
        Me.lblKlantnaam.Text = "lblKlantnaam"
        '
        'lblVrijveld5
        '
        Me.lblVrijveld5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Vrijveld5]")})
        Me.lblVrijveld5.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 127.0!)
        Me.lblVrijveld5.Name = "lblVrijveld5"
        Me.lblVrijveld5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVrijveld5.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVrijveld5.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblVrijveld4
        '
        Me.lblVrijveld4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Vrijveld4]")})
        Me.lblVrijveld4.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 110.0!)
        Me.lblVrijveld4.Name = "lblVrijveld4"
        Me.lblVrijveld4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVrijveld4.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVrijveld4.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblVrijveld3
        '
        Me.lblVrijveld3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Vrijveld3]")})
        Me.lblVrijveld3.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 93.0!)
        Me.lblVrijveld3.Name = "lblVrijveld3"
        Me.lblVrijveld3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVrijveld3.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVrijveld3.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblVrijveld2
        '
        Me.lblVrijveld2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Vrijveld2]")})
        Me.lblVrijveld2.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 76.0!)
        Me.lblVrijveld2.Name = "lblVrijveld2"
        Me.lblVrijveld2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVrijveld2.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVrijveld2.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblVrijveld1
        '
        Me.lblVrijveld1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Vrijveld1]")})
        Me.lblVrijveld1.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 59.0!)
        Me.lblVrijveld1.Name = "lblVrijveld1"
        Me.lblVrijveld1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVrijveld1.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVrijveld1.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblPostcodePlaats
        '
        Me.lblPostcodePlaats.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.PostcodePlaats]")})
        Me.lblPostcodePlaats.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 42.0!)
        Me.lblPostcodePlaats.Name = "lblPostcodePlaats"
        Me.lblPostcodePlaats.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblPostcodePlaats.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblPostcodePlaats.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblReservering
        '
        Me.lblReservering.Font = New System.Drawing.Font("Times New Roman", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblReservering.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 125.0!)
        Me.lblReservering.Name = "lblReservering"
        Me.lblReservering.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblReservering.SizeF = New System.Drawing.SizeF(258.0!, 25.0!)
        Me.lblReservering.StylePriority.UseFont = False
        Me.lblReservering.Text = "Factuur"
        '
        'lblAdres
        '
        Me.lblAdres.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Adres]")})
        Me.lblAdres.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 25.0!)
        Me.lblAdres.Name = "lblAdres"
        Me.lblAdres.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAdres.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblAdres.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblAantalpersonenPrefix
        '
        Me.lblAantalpersonenPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 218.0!)
        Me.lblAantalpersonenPrefix.Name = "lblAantalpersonenPrefix"
        Me.lblAantalpersonenPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAantalpersonenPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblAantalpersonenPrefix.Text = "Aantal personen:"
        '
        'lblReserveringNummerPrefix
        '
        Me.lblReserveringNummerPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 150.0!)
        Me.lblReserveringNummerPrefix.Name = "lblReserveringNummerPrefix"
        Me.lblReserveringNummerPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblReserveringNummerPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblReserveringNummerPrefix.Text = "Nummer:"
        '
        'lblDatumPrefix
        '
        Me.lblDatumPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 167.0!)
        Me.lblDatumPrefix.Name = "lblDatumPrefix"
        Me.lblDatumPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDatumPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblDatumPrefix.Text = "Datum:"
        '
        'lblVertrekdatumPrefix
        '
        Me.lblVertrekdatumPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 201.0!)
        Me.lblVertrekdatumPrefix.Name = "lblVertrekdatumPrefix"
        Me.lblVertrekdatumPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVertrekdatumPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblVertrekdatumPrefix.Text = "Vertrekdatum:"
        '
        'lblAankomstdatumPrefix
        '
        Me.lblAankomstdatumPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 184.0!)
        Me.lblAankomstdatumPrefix.Name = "lblAankomstdatumPrefix"
        Me.lblAankomstdatumPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAankomstdatumPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblAankomstdatumPrefix.Text = "Aankomstdatum:"
        '
        'XrLine1
        '
        Me.XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 144.0!)
        Me.XrLine1.Name = "XrLine1"
        Me.XrLine1.SizeF = New System.Drawing.SizeF(358.0!, 8.0!)
        '
        'lblAan
        '
        Me.lblAan.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAan.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 152.0!)
        Me.lblAan.Name = "lblAan"
        Me.lblAan.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAan.SizeF = New System.Drawing.SizeF(42.0!, 17.0!)
        Me.lblAan.StylePriority.UseFont = False
        Me.lblAan.Text = "Aan:"
        '
        'Logo
        '
        Me.Logo.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Instellingen.Logo]")})
        Me.Logo.ImageSource = New DevExpress.XtraPrinting.Drawing.ImageSource("img", resources.GetString("Logo.ImageSource"))
        Me.Logo.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 8.0!)
        Me.Logo.Name = "Logo"
        Me.Logo.SizeF = New System.Drawing.SizeF(258.0!, 108.0!)
        Me.Logo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'lblNaam
        '
        Me.lblNaam.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Naam]")})
        Me.lblNaam.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 8.0!)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblNaam.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblNaam.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'lblBtwHoog
        '
        Me.lblBtwHoog.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblBtwHoog.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.lblBtwHoog.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 41.0!)
        Me.lblBtwHoog.Name = "lblBtwHoog"
        Me.lblBtwHoog.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtwHoog.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBtwHoog.StylePriority.UseFont = False
        Me.lblBtwHoog.Text = "Btw hoog:"
        '
        'lblBtwNul
        '
        Me.lblBtwNul.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblBtwNul.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.lblBtwNul.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 7.0!)
        Me.lblBtwNul.Name = "lblBtwNul"
        Me.lblBtwNul.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtwNul.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBtwNul.StylePriority.UseFont = False
        Me.lblBtwNul.Text = "Btw nul:"
        '
        'lblTotaalFooter
        '
        Me.lblTotaalFooter.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaalFooter.LocationFloat = New DevExpress.Utils.PointFloat(433.0!, 8.0!)
        Me.lblTotaalFooter.Name = "lblTotaalFooter"
        Me.lblTotaalFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaalFooter.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblTotaalFooter.StylePriority.UseFont = False
        Me.lblTotaalFooter.Text = "Totaal:"
        '
        'XrTableCell9
        '
        Me.XrTableCell9.Name = "XrTableCell9"
        Me.XrTableCell9.StylePriority.UseTextAlignment = False
        Me.XrTableCell9.Text = "Aantal"
        Me.XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell9.Weight = 0.41695096128924775R
        '
        'XrTable3
        '
        Me.XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(8.0!, 0.0!)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow3})
        Me.XrTable3.SizeF = New System.Drawing.SizeF(642.0!, 17.0!)
        '
        'XrTableCell12
        '
        Me.XrTableCell12.Name = "XrTableCell12"
        Me.XrTableCell12.StylePriority.UseTextAlignment = False
        Me.XrTableCell12.Text = "Prijs"
        Me.XrTableCell12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell12.Weight = 0.6843759965218641R
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell8, Me.XrTableCell9, Me.XrTableCell10, Me.XrTableCell12, Me.XrTableCell14, Me.XrTableCell1})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 1R
        '
        'XrTableCell8
        '
        Me.XrTableCell8.Name = "XrTableCell8"
        Me.XrTableCell8.StylePriority.UseTextAlignment = False
        Me.XrTableCell8.Text = "Omschrijving"
        Me.XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell8.Weight = 1.8540284360189578R
        '
        'XrTableCell10
        '
        Me.XrTableCell10.Name = "XrTableCell10"
        Me.XrTableCell10.StylePriority.UseTextAlignment = False
        Me.XrTableCell10.Text = "Dagen"
        Me.XrTableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell10.Weight = 0.32540281901427337R
        '
        'XrTableCell1
        '
        Me.XrTableCell1.Name = "XrTableCell1"
        Me.XrTableCell1.StylePriority.UseTextAlignment = False
        Me.XrTableCell1.Text = "Btw %"
        Me.XrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell1.Weight = 0.3712381516587678R
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLine2, Me.XrLabel7, Me.XrLabel8, Me.XrLabel6, Me.XrLabel5, Me.XrLabel4, Me.XrLabel3, Me.XrLabel2, Me.XrLabel1, Me.lblBtwOverig, Me.lblBtwHoog, Me.lblBtwLaag, Me.lblBtwNul, Me.lblBetaald, Me.lblBetaaldPrefix, Me.lblTotaalInclusief, Me.lblTotaalInclPrefix, Me.lblBtw, Me.lblBtwPrefix, Me.lblTotaal, Me.lblTotaalFooter, Me.XrLine5, Me.XrLine4})
        Me.PageFooter.HeightF = 138.0!
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.PageFooter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLine2
        '
        Me.XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 76.00002!)
        Me.XrLine2.Name = "XrLine2"
        Me.XrLine2.SizeF = New System.Drawing.SizeF(159.4036!, 2.0!)
        '
        'XrLabel7
        '
        Me.XrLabel7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 78.00001!)
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel7.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.XrLabel7.StylePriority.UseFont = False
        Me.XrLabel7.Text = "Openstaand:"
        '
        'XrLabel8
        '
        Me.XrLabel8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Openstaand]")})
        Me.XrLabel8.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(516.4032!, 78.00001!)
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        XrSummary2.FormatString = "{0:€ 0.00}"
        Me.XrLabel8.Summary = XrSummary2
        Me.XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrLabel8.TextFormatString = "{0:c2}"
        '
        'XrLabel6
        '
        Me.XrLabel6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 104.0!)
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel6.SizeF = New System.Drawing.SizeF(650.0!, 17.0!)
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.Text = "Aanbetaling van [Reservering.AanbetalingBedrag!0.00] te voldoen voor [Reservering" & _
    ".AanbetalingDatum!dd-MM-yyyy]"
        '
        'XrLabel5
        '
        Me.XrLabel5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 121.0!)
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(650.0!, 17.0!)
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.Text = "Slotbetaling van [Reservering.RestbetalingBedrag!0.00] te voldoen voor [Reservering" & _
    ".RestBetalingDatum!dd-MM-yyyy]"
        '
        'XrLabel4
        '
        Me.XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwOverig]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(82.99999!, 57.99999!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(151.0417!, 17.00001!)
        Me.XrLabel4.Text = "XrLabel4"
        '
        'XrLabel3
        '
        Me.XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwHoog]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(82.99999!, 40.99998!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(151.0417!, 16.99998!)
        Me.XrLabel3.Text = "XrLabel3"
        '
        'XrLabel2
        '
        Me.XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwLaag]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(82.99999!, 23.99998!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(151.0417!, 17.0!)
        Me.XrLabel2.Text = "XrLabel2"
        '
        'XrLabel1
        '
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwNul]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel1.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(82.99999!, 7.000001!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(151.0417!, 17.0!)
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.Text = "XrLabel1"
        '
        'lblBtwOverig
        '
        Me.lblBtwOverig.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblBtwOverig.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.lblBtwOverig.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 58.0!)
        Me.lblBtwOverig.Name = "lblBtwOverig"
        Me.lblBtwOverig.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtwOverig.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBtwOverig.StylePriority.UseFont = False
        Me.lblBtwOverig.Text = "Btw overig:"
        '
        'lblBtwLaag
        '
        Me.lblBtwLaag.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblBtwLaag.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.lblBtwLaag.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 24.0!)
        Me.lblBtwLaag.Name = "lblBtwLaag"
        Me.lblBtwLaag.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtwLaag.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBtwLaag.StylePriority.UseFont = False
        Me.lblBtwLaag.Text = "Btw laag:"
        '
        'lblBetaald
        '
        Me.lblBetaald.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Betaald]")})
        Me.lblBetaald.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBetaald.LocationFloat = New DevExpress.Utils.PointFloat(517.0!, 59.0!)
        Me.lblBetaald.Name = "lblBetaald"
        Me.lblBetaald.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBetaald.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblBetaald.StylePriority.UseFont = False
        Me.lblBetaald.StylePriority.UseTextAlignment = False
        XrSummary3.FormatString = "{0:€ 0.00}"
        Me.lblBetaald.Summary = XrSummary3
        Me.lblBetaald.Text = "lblBetaald"
        Me.lblBetaald.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblBetaald.TextFormatString = "{0:c2}"
        '
        'lblBetaaldPrefix
        '
        Me.lblBetaaldPrefix.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBetaaldPrefix.LocationFloat = New DevExpress.Utils.PointFloat(433.0!, 59.0!)
        Me.lblBetaaldPrefix.Name = "lblBetaaldPrefix"
        Me.lblBetaaldPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBetaaldPrefix.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBetaaldPrefix.StylePriority.UseFont = False
        Me.lblBetaaldPrefix.Text = "Betaald:"
        '
        'lblTotaalInclusief
        '
        Me.lblTotaalInclusief.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.TotaalInclusiefBtw]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblTotaalInclusief.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaalInclusief.LocationFloat = New DevExpress.Utils.PointFloat(517.0!, 42.0!)
        Me.lblTotaalInclusief.Name = "lblTotaalInclusief"
        Me.lblTotaalInclusief.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaalInclusief.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblTotaalInclusief.StylePriority.UseFont = False
        Me.lblTotaalInclusief.StylePriority.UseTextAlignment = False
        XrSummary4.FormatString = "{0:€ 0.00}"
        Me.lblTotaalInclusief.Summary = XrSummary4
        Me.lblTotaalInclusief.Text = "lblTotaalInclusief"
        Me.lblTotaalInclusief.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblTotaalInclusief.TextFormatString = "{0:c2}"
        '
        'lblTotaalInclPrefix
        '
        Me.lblTotaalInclPrefix.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblTotaalInclPrefix.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaalInclPrefix.LocationFloat = New DevExpress.Utils.PointFloat(433.0!, 42.0!)
        Me.lblTotaalInclPrefix.Name = "lblTotaalInclPrefix"
        Me.lblTotaalInclPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaalInclPrefix.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblTotaalInclPrefix.StylePriority.UseFont = False
        Me.lblTotaalInclPrefix.Text = "Totaal incl.:"
        '
        'lblBtw
        '
        Me.lblBtw.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CalculatedField1]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblBtw.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBtw.LocationFloat = New DevExpress.Utils.PointFloat(517.0!, 25.0!)
        Me.lblBtw.Name = "lblBtw"
        Me.lblBtw.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtw.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblBtw.StylePriority.UseFont = False
        Me.lblBtw.StylePriority.UseTextAlignment = False
        XrSummary5.FormatString = "{0:€ 0.00}"
        Me.lblBtw.Summary = XrSummary5
        Me.lblBtw.Text = "lblBtw"
        Me.lblBtw.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblBtwPrefix
        '
        Me.lblBtwPrefix.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblBtwPrefix.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBtwPrefix.LocationFloat = New DevExpress.Utils.PointFloat(433.0!, 25.0!)
        Me.lblBtwPrefix.Name = "lblBtwPrefix"
        Me.lblBtwPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtwPrefix.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBtwPrefix.StylePriority.UseFont = False
        Me.lblBtwPrefix.Text = "Btw:"
        '
        'XrLine5
        '
        Me.XrLine5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 4.0!)
        Me.XrLine5.Name = "XrLine5"
        Me.XrLine5.SizeF = New System.Drawing.SizeF(650.0!, 3.0!)
        '
        'Detail2
        '
        Me.Detail2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable3})
        Me.Detail2.HeightF = 17.0!
        Me.Detail2.Name = "Detail2"
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable2})
        Me.Detail.HeightF = 26.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTable2
        '
        Me.XrTable2.Borders = CType((DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(8.0!, 0.0!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(642.0!, 25.0!)
        Me.XrTable2.StylePriority.UseBorders = False
        Me.XrTable2.StylePriority.UseFont = False
        '
        'BottomMarginBand1
        '
        Me.BottomMarginBand1.Name = "BottomMarginBand1"
        '
        'DetailReport1
        '
        Me.DetailReport1.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail2})
        Me.DetailReport1.DataMember = "ReserveringRegels"
        Me.DetailReport1.DataSource = Me.BindingSource1
        Me.DetailReport1.Level = 0
        Me.DetailReport1.Name = "DetailReport1"
        '
        'FactuurReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooter, Me.PageHeader, Me.DetailReport1, Me.TopMarginBand1, Me.BottomMarginBand1})
        Me.CalculatedFields.AddRange(New DevExpress.XtraReports.UI.CalculatedField() {Me.CalculatedField1})
        Me.DataSource = Me.BindingSource1
        Me.Margins = New System.Drawing.Printing.Margins(88, 88, 100, 100)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "21.1"
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lblVertrekdatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lblKlantPostcodePlaats As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents CalculatedField1 As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents lblTotaal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents lblAantalpersonen As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAankomstdatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReserveringnummer As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblLand As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantStraatHuisnummer As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantnaam As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPostcodePlaats As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReservering As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAdres As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAantalpersonenPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReserveringNummerPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDatumPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVertrekdatumPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAankomstdatumPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblAan As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Logo As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents lblNaam As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBtwHoog As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBtwNul As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotaalFooter As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBtwOverig As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBtwLaag As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBetaald As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBetaaldPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotaalInclusief As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotaalInclPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBtw As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBtwPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine5 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents Detail2 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents DetailReport1 As DevExpress.XtraReports.UI.DetailReportBand
    Public WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents XrLine2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
End Class
