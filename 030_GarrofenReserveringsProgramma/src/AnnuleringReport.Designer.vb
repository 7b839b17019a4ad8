<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AnnuleringReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the XtraReport designer
    'It can be modified using the XtraReport designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnnuleringReport))
        Me.XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblAan = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.label2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        Me.lblVrijveld1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblTotaal = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.label6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.label5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.label4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.label1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotaalFooter = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine5 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.Logo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.label3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblLand = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantPostcodePlaats = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantStraatHuisnummer = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantnaam = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPostcodePlaats = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReservering = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAdres = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReserveringNummerPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblNaam = New DevExpress.XtraReports.UI.XRLabel()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.TotaalDezeFactuur = New DevExpress.XtraReports.UI.CalculatedField()
        Me.Nummer = New DevExpress.XtraReports.UI.CalculatedField()
        Me.Datum = New DevExpress.XtraReports.UI.CalculatedField()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'XrTableRow3
        '
        Me.XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell15, Me.XrTableCell16, Me.XrTableCell17, Me.XrTableCell19, Me.XrTableCell21})
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.Weight = 1.0R
        '
        'XrTableCell15
        '
        Me.XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OmschrijvingMetAdres]")})
        Me.XrTableCell15.Multiline = True
        Me.XrTableCell15.Name = "XrTableCell15"
        Me.XrTableCell15.Text = "XrTableCell15"
        Me.XrTableCell15.Weight = 2.1012317993742595R
        '
        'XrTableCell16
        '
        Me.XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aantal]")})
        Me.XrTableCell16.Name = "XrTableCell16"
        Me.XrTableCell16.StylePriority.UseTextAlignment = False
        Me.XrTableCell16.Text = "XrTableCell16"
        Me.XrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell16.TextFormatString = "{0:0.00}"
        Me.XrTableCell16.Weight = 0.4452930396202051R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Termijn]")})
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.StylePriority.UseTextAlignment = False
        Me.XrTableCell17.Text = "XrTableCell17"
        Me.XrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell17.TextFormatString = "{0:0.00}"
        Me.XrTableCell17.Weight = 0.3989888268059463R
        '
        'XrTableCell19
        '
        Me.XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EenheidPrijs]")})
        Me.XrTableCell19.Name = "XrTableCell19"
        Me.XrTableCell19.StylePriority.UseTextAlignment = False
        Me.XrTableCell19.Text = "XrTableCell19"
        Me.XrTableCell19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell19.TextFormatString = "{0:c2}"
        Me.XrTableCell19.Weight = 0.5250464836229081R
        '
        'XrTableCell21
        '
        Me.XrTableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PrijsInclusief]")})
        Me.XrTableCell21.Name = "XrTableCell21"
        Me.XrTableCell21.StylePriority.UseTextAlignment = False
        Me.XrTableCell21.Text = "XrTableCell21"
        Me.XrTableCell21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell21.TextFormatString = "{0:c2}"
        Me.XrTableCell21.Weight = 0.609439850576681R
        '
        'XrTableCell9
        '
        Me.XrTableCell9.Name = "XrTableCell9"
        Me.XrTableCell9.StylePriority.UseTextAlignment = False
        Me.XrTableCell9.Text = "Aantal"
        Me.XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell9.Weight = 0.4452926462182502R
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
        'lblVrijveld4
        '
        Me.lblVrijveld4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Vrijveld4]")})
        Me.lblVrijveld4.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 110.0!)
        Me.lblVrijveld4.Name = "lblVrijveld4"
        Me.lblVrijveld4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVrijveld4.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVrijveld4.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
        '
        'BottomMarginBand1
        '
        Me.BottomMarginBand1.Name = "BottomMarginBand1"
        '
        'label2
        '
        Me.label2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif(IsNullOrEmpty([Reservering.Factuurnummer]) = True, False, ?)")})
        Me.label2.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 184.0!)
        Me.label2.Name = "label2"
        Me.label2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.label2.SizeF = New System.Drawing.SizeF(137.5!, 17.00003!)
        Me.label2.Text = "Geannuleerde factuur:"
        '
        'Detail2
        '
        Me.Detail2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable3})
        Me.Detail2.HeightF = 17.0!
        Me.Detail2.Name = "Detail2"
        '
        'XrTable3
        '
        Me.XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(8.0!, 0.0!)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow3})
        Me.XrTable3.SizeF = New System.Drawing.SizeF(633.0!, 17.0!)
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
        'XrTableCell12
        '
        Me.XrTableCell12.Name = "XrTableCell12"
        Me.XrTableCell12.StylePriority.UseTextAlignment = False
        Me.XrTableCell12.Text = "Prijs"
        Me.XrTableCell12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell12.Weight = 0.5250470737258406R
        '
        'lblTotaal
        '
        Me.lblTotaal.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.TotaalInclusiefBtw]")})
        Me.lblTotaal.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaal.LocationFloat = New DevExpress.Utils.PointFloat(566.0001!, 28.83333!)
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
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.label6, Me.label5, Me.label4, Me.label1, Me.lblTotaal, Me.lblTotaalFooter, Me.XrLine5, Me.XrLine4})
        Me.PageFooter.HeightF = 81.00001!
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.PageFooter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'label6
        '
        Me.label6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TotaalDezeFactuur]")})
        Me.label6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.label6.LocationFloat = New DevExpress.Utils.PointFloat(566.0001!, 54.00003!)
        Me.label6.Name = "label6"
        Me.label6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.label6.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.label6.StylePriority.UseFont = False
        Me.label6.StylePriority.UseTextAlignment = False
        XrSummary2.FormatString = "{0:€ 0.00}"
        Me.label6.Summary = XrSummary2
        Me.label6.Text = "label6"
        Me.label6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.label6.TextFormatString = "{0:c2}"
        '
        'label5
        '
        Me.label5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.label5.LocationFloat = New DevExpress.Utils.PointFloat(414.9878!, 54.00003!)
        Me.label5.Name = "label5"
        Me.label5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.label5.SizeF = New System.Drawing.SizeF(150.0122!, 17.00001!)
        Me.label5.StylePriority.UseFont = False
        Me.label5.Text = "Totaal:"
        '
        'label4
        '
        Me.label4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.label4.LocationFloat = New DevExpress.Utils.PointFloat(414.9878!, 11.83332!)
        Me.label4.Name = "label4"
        Me.label4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.label4.SizeF = New System.Drawing.SizeF(150.0122!, 17.00001!)
        Me.label4.StylePriority.UseFont = False
        Me.label4.Text = "Totaal orgineel:"
        '
        'label1
        '
        Me.label1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[GeannuleerdeFactuur.TotaalInclusiefBtw]")})
        Me.label1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.label1.LocationFloat = New DevExpress.Utils.PointFloat(566.0001!, 11.83332!)
        Me.label1.Name = "label1"
        Me.label1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.label1.SizeF = New System.Drawing.SizeF(74.99994!, 17.00001!)
        Me.label1.StylePriority.UseFont = False
        Me.label1.StylePriority.UseTextAlignment = False
        Me.label1.Text = "label1"
        Me.label1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.label1.TextFormatString = "{0:c2}"
        '
        'lblTotaalFooter
        '
        Me.lblTotaalFooter.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaalFooter.LocationFloat = New DevExpress.Utils.PointFloat(414.9878!, 28.83333!)
        Me.lblTotaalFooter.Name = "lblTotaalFooter"
        Me.lblTotaalFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaalFooter.SizeF = New System.Drawing.SizeF(150.0122!, 17.00001!)
        Me.lblTotaalFooter.StylePriority.UseFont = False
        Me.lblTotaalFooter.Text = "Correctie:"
        '
        'XrLine5
        '
        Me.XrLine5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 4.0!)
        Me.XrLine5.Name = "XrLine5"
        Me.XrLine5.SizeF = New System.Drawing.SizeF(650.0!, 3.0!)
        '
        'XrLine4
        '
        Me.XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.SizeF = New System.Drawing.SizeF(650.0!, 3.0!)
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
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell8, Me.XrTableCell9, Me.XrTableCell10, Me.XrTableCell12, Me.XrTableCell14})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 1.0R
        '
        'XrTableCell8
        '
        Me.XrTableCell8.Name = "XrTableCell8"
        Me.XrTableCell8.StylePriority.UseTextAlignment = False
        Me.XrTableCell8.Text = "Omschrijving"
        Me.XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell8.Weight = 2.1012319960752373R
        '
        'XrTableCell10
        '
        Me.XrTableCell10.Name = "XrTableCell10"
        Me.XrTableCell10.StylePriority.UseTextAlignment = False
        Me.XrTableCell10.Text = "Dagen"
        Me.XrTableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell10.Weight = 0.39898882680594633R
        '
        'XrTableCell14
        '
        Me.XrTableCell14.Name = "XrTableCell14"
        Me.XrTableCell14.StylePriority.UseTextAlignment = False
        Me.XrTableCell14.Text = "Totaal"
        Me.XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell14.Weight = 0.609439457174726R
        '
        'DetailReport1
        '
        Me.DetailReport1.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail2})
        Me.DetailReport1.DataMember = "ReserveringRegels"
        Me.DetailReport1.DataSource = Me.BindingSource1
        Me.DetailReport1.Level = 0
        Me.DetailReport1.Name = "DetailReport1"
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = GetType(ReportPlaceholder)
        '
        'TopMarginBand1
        '
        Me.TopMarginBand1.Name = "TopMarginBand1"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel1, Me.label3, Me.label2, Me.lblDatum, Me.lblLand, Me.lblKlantPostcodePlaats, Me.lblKlantStraatHuisnummer, Me.lblKlantnaam, Me.lblVrijveld5, Me.lblVrijveld4, Me.lblVrijveld3, Me.lblVrijveld2, Me.lblVrijveld1, Me.lblPostcodePlaats, Me.lblReservering, Me.lblAdres, Me.lblReserveringNummerPrefix, Me.lblDatumPrefix, Me.XrLine1, Me.lblAan, Me.Logo, Me.lblNaam})
        Me.PageHeader.HeightF = 244.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'XrLabel1
        '
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nummer]")})
        Me.XrLabel1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(529.5!, 150.0!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(120.5!, 16.99998!)
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        Me.XrLabel1.Text = "XrLabel1"
        Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'label3
        '
        Me.label3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[GeannuleerdeFactuur.Factuurnummer]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif(IsNullOrEmpty([Reservering.Factuurnummer]) = True, False, ?)")})
        Me.label3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.label3.LocationFloat = New DevExpress.Utils.PointFloat(529.5!, 184.0!)
        Me.label3.Name = "label3"
        Me.label3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.label3.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.label3.SizeF = New System.Drawing.SizeF(120.5!, 17.00003!)
        Me.label3.StylePriority.UseFont = False
        Me.label3.StylePriority.UseTextAlignment = False
        Me.label3.Text = "label3"
        Me.label3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblDatum
        '
        Me.lblDatum.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Datum]")})
        Me.lblDatum.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDatum.LocationFloat = New DevExpress.Utils.PointFloat(529.5!, 167.0!)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDatum.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblDatum.SizeF = New System.Drawing.SizeF(120.5!, 16.99998!)
        Me.lblDatum.StylePriority.UseFont = False
        Me.lblDatum.StylePriority.UseTextAlignment = False
        Me.lblDatum.Text = "lblDatum"
        Me.lblDatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblDatum.TextFormatString = "{0:dd-MM-yyyy}"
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
        'lblKlantPostcodePlaats
        '
        Me.lblKlantPostcodePlaats.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Klant.PostcodePlaats]")})
        Me.lblKlantPostcodePlaats.LocationFloat = New DevExpress.Utils.PointFloat(67.0!, 186.0!)
        Me.lblKlantPostcodePlaats.Name = "lblKlantPostcodePlaats"
        Me.lblKlantPostcodePlaats.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblKlantPostcodePlaats.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblKlantPostcodePlaats.SizeF = New System.Drawing.SizeF(267.0!, 17.0!)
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
        Me.lblReservering.Text = "Annulering"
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
        'lblReserveringNummerPrefix
        '
        Me.lblReserveringNummerPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 150.0!)
        Me.lblReserveringNummerPrefix.Name = "lblReserveringNummerPrefix"
        Me.lblReserveringNummerPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblReserveringNummerPrefix.SizeF = New System.Drawing.SizeF(137.5!, 17.0!)
        Me.lblReserveringNummerPrefix.Text = "Nummer:"
        '
        'lblDatumPrefix
        '
        Me.lblDatumPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 167.0!)
        Me.lblDatumPrefix.Name = "lblDatumPrefix"
        Me.lblDatumPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDatumPrefix.SizeF = New System.Drawing.SizeF(137.5!, 17.0!)
        Me.lblDatumPrefix.Text = "Datum:"
        '
        'XrLine1
        '
        Me.XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 144.0!)
        Me.XrLine1.Name = "XrLine1"
        Me.XrLine1.SizeF = New System.Drawing.SizeF(358.0!, 8.0!)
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
        Me.XrTable2.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(8.0!, 0.0!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(633.0!, 25.0!)
        Me.XrTable2.StylePriority.UseBorders = False
        '
        'TotaalDezeFactuur
        '
        Me.TotaalDezeFactuur.Expression = "[GeannuleerdeFactuur.TotaalInclusiefBtw] + [Reservering.TotaalInclusiefBtw]"
        Me.TotaalDezeFactuur.Name = "TotaalDezeFactuur"
        '
        'Nummer
        '
        Me.Nummer.Expression = "Iif( IsNullOrEmpty([Reservering.Factuurnummer]), " &
    " [Reservering.Reserveringnummer],[Reservering.Factuurnummer])"
        Me.Nummer.Name = "Nummer"
        '
        'Datum
        '
        Me.Datum.Expression = "Iif( IsNullOrEmpty([Reservering.FactuurDatum]), " &
    " [Reservering.ReserveringDatum],[Reservering.FactuurDatum])"
        Me.Datum.Name = "Datum"
        '
        'AnnuleringReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooter, Me.PageHeader, Me.DetailReport1, Me.TopMarginBand1, Me.BottomMarginBand1})
        Me.CalculatedFields.AddRange(New DevExpress.XtraReports.UI.CalculatedField() {Me.TotaalDezeFactuur, Me.Nummer, Me.Datum})
        Me.DataSource = Me.BindingSource1
        Me.Margins = New System.Drawing.Printing.Margins(88, 88, 100, 100)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "21.1"
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lblAan As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents label2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail2 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents lblVrijveld1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lblTotaal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents label6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents label5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents label4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents label1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotaalFooter As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine5 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents Logo As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents DetailReport1 As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents label3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblLand As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantPostcodePlaats As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantStraatHuisnummer As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantnaam As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblPostcodePlaats As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReservering As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAdres As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReserveringNummerPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDatumPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblNaam As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Public WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents TotaalDezeFactuur As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Nummer As DevExpress.XtraReports.UI.CalculatedField
    Friend WithEvents Datum As DevExpress.XtraReports.UI.CalculatedField
End Class
