<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OrderReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the report designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the report designer
    ' It can be modified using the report designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OrderReport))
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblLand = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantPostcodePlaats = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantStraatHuisnummer = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblKlantnaam = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVrijveld1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblPostcodePlaats = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblNaam = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAdres = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblAan = New DevExpress.XtraReports.UI.XRLabel()
        Me.Logo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.lblTotaal = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotaalFooter = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine5 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lblDatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReserveringnummer = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAankomstdatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAantalpersonen = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVertrekdatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReservering = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblVertrekdatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAankomstdatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAantalpersonenPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblReserveringNummerPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        Me.Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(8.0!, 0.0!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(633.0!, 25.0!)
        Me.XrTable2.StylePriority.UseBorders = False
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
        Me.XrTableCell8.Weight = 1.9345971563981044R
        '
        'XrTableCell9
        '
        Me.XrTableCell9.Name = "XrTableCell9"
        Me.XrTableCell9.StylePriority.UseTextAlignment = False
        Me.XrTableCell9.Text = "Aantal"
        Me.XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell9.Weight = 0.7059243919047133R
        '
        'XrTableCell10
        '
        Me.XrTableCell10.Name = "XrTableCell10"
        Me.XrTableCell10.StylePriority.UseTextAlignment = False
        Me.XrTableCell10.Text = "Dagen"
        Me.XrTableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell10.Weight = 0.3452762809861892R
        '
        'XrTableCell12
        '
        Me.XrTableCell12.Name = "XrTableCell12"
        Me.XrTableCell12.StylePriority.UseTextAlignment = False
        Me.XrTableCell12.Text = "Prijs"
        Me.XrTableCell12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell12.Weight = 0.6107894232148809R
        '
        'XrTableCell14
        '
        Me.XrTableCell14.Name = "XrTableCell14"
        Me.XrTableCell14.StylePriority.UseTextAlignment = False
        Me.XrTableCell14.Text = "Totaal"
        Me.XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell14.Weight = 0.4834127474961123R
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
        'lblNaam
        '
        Me.lblNaam.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Instellingen.Naam]")})
        Me.lblNaam.LocationFloat = New DevExpress.Utils.PointFloat(17.0!, 8.0!)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblNaam.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblNaam.SizeF = New System.Drawing.SizeF(358.0!, 17.0!)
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
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblTotaal, Me.lblTotaalFooter, Me.XrLine5, Me.XrLine4})
        Me.PageFooter.HeightF = 81.0!
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.PageFooter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'lblTotaal
        '
        Me.lblTotaal.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.TotaalInclusiefBtw]")})
        Me.lblTotaal.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaal.LocationFloat = New DevExpress.Utils.PointFloat(567.0!, 8.0!)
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
        'lblTotaalFooter
        '
        Me.lblTotaalFooter.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaalFooter.LocationFloat = New DevExpress.Utils.PointFloat(483.0!, 8.0!)
        Me.lblTotaalFooter.Name = "lblTotaalFooter"
        Me.lblTotaalFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaalFooter.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblTotaalFooter.StylePriority.UseFont = False
        Me.lblTotaalFooter.Text = "Totaal:"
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
        'XrTable3
        '
        Me.XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(8.0!, 0.0!)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow3})
        Me.XrTable3.SizeF = New System.Drawing.SizeF(633.0!, 17.0!)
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
        Me.XrTableCell15.Weight = 1.9345971563981044R
        '
        'XrTableCell16
        '
        Me.XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aantal]")})
        Me.XrTableCell16.Name = "XrTableCell16"
        Me.XrTableCell16.StylePriority.UseTextAlignment = False
        Me.XrTableCell16.Text = "XrTableCell16"
        Me.XrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell16.TextFormatString = "{0:0.00}"
        Me.XrTableCell16.Weight = 0.7059243919047133R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Termijn]")})
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.StylePriority.UseTextAlignment = False
        Me.XrTableCell17.Text = "XrTableCell17"
        Me.XrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell17.TextFormatString = "{0:0.00}"
        Me.XrTableCell17.Weight = 0.3452762809861892R
        '
        'XrTableCell19
        '
        Me.XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EenheidPrijs]")})
        Me.XrTableCell19.Name = "XrTableCell19"
        Me.XrTableCell19.StylePriority.UseTextAlignment = False
        Me.XrTableCell19.Text = "XrTableCell19"
        Me.XrTableCell19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell19.TextFormatString = "{0:c2}"
        Me.XrTableCell19.Weight = 0.6107890298129259R
        '
        'XrTableCell21
        '
        Me.XrTableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PrijsInclusief]")})
        Me.XrTableCell21.Name = "XrTableCell21"
        Me.XrTableCell21.StylePriority.UseTextAlignment = False
        Me.XrTableCell21.Text = "XrTableCell21"
        Me.XrTableCell21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrTableCell21.TextFormatString = "{0:c2}"
        Me.XrTableCell21.Weight = 0.4834131408980673R
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblDatum, Me.lblReserveringnummer, Me.lblAankomstdatum, Me.lblAantalpersonen, Me.lblVertrekdatum, Me.lblReservering, Me.lblVertrekdatumPrefix, Me.lblAankomstdatumPrefix, Me.lblDatumPrefix, Me.lblAantalpersonenPrefix, Me.lblReserveringNummerPrefix, Me.lblLand, Me.lblKlantPostcodePlaats, Me.lblKlantStraatHuisnummer, Me.lblKlantnaam, Me.lblVrijveld5, Me.lblVrijveld4, Me.lblVrijveld3, Me.lblVrijveld2, Me.lblVrijveld1, Me.lblPostcodePlaats, Me.lblAdres, Me.XrLine1, Me.lblAan, Me.Logo, Me.lblNaam})
        Me.PageHeader.HeightF = 244.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblDatum
        '
        Me.lblDatum.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.ReserveringDatum]")})
        Me.lblDatum.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDatum.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 169.0!)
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
        Me.lblReserveringnummer.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Reserveringnummer]")})
        Me.lblReserveringnummer.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblReserveringnummer.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 152.0!)
        Me.lblReserveringnummer.Name = "lblReserveringnummer"
        Me.lblReserveringnummer.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblReserveringnummer.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblReserveringnummer.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblReserveringnummer.StylePriority.UseFont = False
        Me.lblReserveringnummer.StylePriority.UseTextAlignment = False
        Me.lblReserveringnummer.Text = "lblReserveringnummer"
        Me.lblReserveringnummer.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblAankomstdatum
        '
        Me.lblAankomstdatum.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAankomstdatum.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 186.0!)
        Me.lblAankomstdatum.Name = "lblAankomstdatum"
        Me.lblAankomstdatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAankomstdatum.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblAankomstdatum.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblAankomstdatum.StylePriority.UseFont = False
        Me.lblAankomstdatum.StylePriority.UseTextAlignment = False
        Me.lblAankomstdatum.Text = "[Reservering.Aankomstdatum!dd-MM-yyyy na HH:mm]"
        Me.lblAankomstdatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblAantalpersonen
        '
        Me.lblAantalpersonen.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.AantalPersonen]")})
        Me.lblAantalpersonen.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblAantalpersonen.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 221.0!)
        Me.lblAantalpersonen.Name = "lblAantalpersonen"
        Me.lblAantalpersonen.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAantalpersonen.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblAantalpersonen.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblAantalpersonen.StylePriority.UseFont = False
        Me.lblAantalpersonen.StylePriority.UseTextAlignment = False
        Me.lblAantalpersonen.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblVertrekdatum
        '
        Me.lblVertrekdatum.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.Vertrekdatum]")})
        Me.lblVertrekdatum.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblVertrekdatum.LocationFloat = New DevExpress.Utils.PointFloat(492.0!, 204.0!)
        Me.lblVertrekdatum.Name = "lblVertrekdatum"
        Me.lblVertrekdatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVertrekdatum.ProcessNullValues = DevExpress.XtraReports.UI.ValueSuppressType.Suppress
        Me.lblVertrekdatum.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.lblVertrekdatum.StylePriority.UseFont = False
        Me.lblVertrekdatum.StylePriority.UseTextAlignment = False
        Me.lblVertrekdatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblVertrekdatum.TextFormatString = "{0:dd-MM-yyyy voor HH:mm}"
        '
        'lblReservering
        '
        Me.lblReservering.Font = New System.Drawing.Font("Times New Roman", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblReservering.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 127.0!)
        Me.lblReservering.Name = "lblReservering"
        Me.lblReservering.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblReservering.SizeF = New System.Drawing.SizeF(258.0!, 25.0!)
        Me.lblReservering.StylePriority.UseFont = False
        Me.lblReservering.Text = "Order"
        '
        'lblVertrekdatumPrefix
        '
        Me.lblVertrekdatumPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 204.0!)
        Me.lblVertrekdatumPrefix.Name = "lblVertrekdatumPrefix"
        Me.lblVertrekdatumPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblVertrekdatumPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblVertrekdatumPrefix.Text = "Vertrekdatum:"
        '
        'lblAankomstdatumPrefix
        '
        Me.lblAankomstdatumPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 186.0!)
        Me.lblAankomstdatumPrefix.Name = "lblAankomstdatumPrefix"
        Me.lblAankomstdatumPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAankomstdatumPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblAankomstdatumPrefix.Text = "Aankomstdatum:"
        '
        'lblDatumPrefix
        '
        Me.lblDatumPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 169.0!)
        Me.lblDatumPrefix.Name = "lblDatumPrefix"
        Me.lblDatumPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblDatumPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblDatumPrefix.Text = "Datum:"
        '
        'lblAantalpersonenPrefix
        '
        Me.lblAantalpersonenPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 221.0!)
        Me.lblAantalpersonenPrefix.Name = "lblAantalpersonenPrefix"
        Me.lblAantalpersonenPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblAantalpersonenPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblAantalpersonenPrefix.Text = "Aantal personen:"
        '
        'lblReserveringNummerPrefix
        '
        Me.lblReserveringNummerPrefix.LocationFloat = New DevExpress.Utils.PointFloat(392.0!, 152.0!)
        Me.lblReserveringNummerPrefix.Name = "lblReserveringNummerPrefix"
        Me.lblReserveringNummerPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblReserveringNummerPrefix.SizeF = New System.Drawing.SizeF(100.0!, 17.0!)
        Me.lblReserveringNummerPrefix.Text = "Nummer:"
        '
        'DetailReport1
        '
        Me.DetailReport1.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail2})
        Me.DetailReport1.DataMember = "ReserveringRegels"
        Me.DetailReport1.DataSource = Me.BindingSource1
        Me.DetailReport1.Level = 0
        Me.DetailReport1.Name = "DetailReport1"
        '
        'Detail2
        '
        Me.Detail2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable3})
        Me.Detail2.HeightF = 17.0!
        Me.Detail2.Name = "Detail2"
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = GetType(ReportPlaceholder)
        '
        'TopMarginBand1
        '
        Me.TopMarginBand1.Name = "TopMarginBand1"
        '
        'BottomMarginBand1
        '
        Me.BottomMarginBand1.Name = "BottomMarginBand1"
        '
        'OrderReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageFooter, Me.PageHeader, Me.DetailReport1, Me.TopMarginBand1, Me.BottomMarginBand1})
        Me.DataSource = Me.BindingSource1
        Me.Margins = New System.Drawing.Printing.Margins(88, 88, 100, 100)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "21.1"
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents Logo As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents lblAan As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblPostcodePlaats As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAdres As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblNaam As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVrijveld1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantnaam As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblLand As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantPostcodePlaats As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblKlantStraatHuisnummer As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine5 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblTotaal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTotaalFooter As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents DetailReport1 As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents Detail2 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
    Public WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents lblDatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReserveringnummer As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAankomstdatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAantalpersonen As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVertrekdatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReservering As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblVertrekdatumPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAankomstdatumPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDatumPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAantalpersonenPrefix As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblReserveringNummerPrefix As DevExpress.XtraReports.UI.XRLabel
End Class
