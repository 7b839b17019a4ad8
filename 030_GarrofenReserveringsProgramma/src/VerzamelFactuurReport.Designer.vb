Imports DevExpress.XtraReports.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VerzamelFactuurReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the XtraReport Designer
    'It can be modified using the XtraReport Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim XrSummary9 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VerzamelFactuurReport))
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary3 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblKlantPostcodePlaats = New DevExpress.XtraReports.UI.XRLabel()
        Me.CalculatedField1 = New DevExpress.XtraReports.UI.CalculatedField()
        Me.lblTotaal = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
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
        Me.lblReserveringNummerPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDatumPrefix = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblAan = New DevExpress.XtraReports.UI.XRLabel()
        Me.Logo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.lblNaam = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtwHoog = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBtwNul = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTotaalFooter = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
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
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Me.Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.DetailReport2 = New DevExpress.XtraReports.UI.DetailReportBand()
        Me.Detail3 = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'XrTableCell14
        '
        Me.XrTableCell14.Name = "XrTableCell14"
        Me.XrTableCell14.StylePriority.UseTextAlignment = False
        Me.XrTableCell14.Text = "Totaal"
        Me.XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell14.Weight = 0.48601311416987561R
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
        'lblTotaal
        '
        Me.lblTotaal.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.TotaalExclusiefBtw]")})
        Me.lblTotaal.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaal.LocationFloat = New DevExpress.Utils.PointFloat(517.0001!, 17.99997!)
        Me.lblTotaal.Name = "lblTotaal"
        Me.lblTotaal.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaal.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblTotaal.StylePriority.UseFont = False
        Me.lblTotaal.StylePriority.UseTextAlignment = False
        XrSummary9.FormatString = "{0:€ 0.00}"
        Me.lblTotaal.Summary = XrSummary9
        Me.lblTotaal.Text = "lblTotaal"
        Me.lblTotaal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblTotaal.TextFormatString = "{0:c2}"
        '
        'XrLine4
        '
        Me.XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 9.999974!)
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.SizeF = New System.Drawing.SizeF(650.0!, 3.0!)
        '
        'TopMarginBand1
        '
        Me.TopMarginBand1.Name = "TopMarginBand1"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblDatum, Me.lblReserveringnummer, Me.lblLand, Me.lblKlantPostcodePlaats, Me.lblKlantStraatHuisnummer, Me.lblKlantnaam, Me.lblVrijveld5, Me.lblVrijveld4, Me.lblVrijveld3, Me.lblVrijveld2, Me.lblVrijveld1, Me.lblPostcodePlaats, Me.lblReservering, Me.lblAdres, Me.lblReserveringNummerPrefix, Me.lblDatumPrefix, Me.XrLine1, Me.lblAan, Me.Logo, Me.lblNaam})
        Me.PageHeader.HeightF = 244.0!
        Me.PageHeader.Name = "PageHeader"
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
        Me.lblReservering.Text = "Verzamelfactuur"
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
        Me.lblBtwHoog.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 50.99996!)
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
        Me.lblBtwNul.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 16.99994!)
        Me.lblBtwNul.Name = "lblBtwNul"
        Me.lblBtwNul.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtwNul.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBtwNul.StylePriority.UseFont = False
        Me.lblBtwNul.Text = "Btw nul:"
        '
        'lblTotaalFooter
        '
        Me.lblTotaalFooter.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaalFooter.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 17.99997!)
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
        'XrTableCell12
        '
        Me.XrTableCell12.Name = "XrTableCell12"
        Me.XrTableCell12.StylePriority.UseTextAlignment = False
        Me.XrTableCell12.Text = "Prijs"
        Me.XrTableCell12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell12.Weight = 0.68437599652186412R
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell8, Me.XrTableCell9, Me.XrTableCell10, Me.XrTableCell12, Me.XrTableCell14, Me.XrTableCell1})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 1.0R
        '
        'XrTableCell8
        '
        Me.XrTableCell8.Name = "XrTableCell8"
        Me.XrTableCell8.StylePriority.UseTextAlignment = False
        Me.XrTableCell8.Text = "Omschrijving"
        Me.XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell8.Weight = 1.4221800947867302R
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
        Me.XrTableCell1.Weight = 0.37123815165876782R
        '
        'XrLine2
        '
        Me.XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 86.0!)
        Me.XrLine2.Name = "XrLine2"
        Me.XrLine2.SizeF = New System.Drawing.SizeF(159.4036!, 2.0!)
        '
        'XrLabel7
        '
        Me.XrLabel7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 87.99998!)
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
        Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(516.4032!, 87.99998!)
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        XrSummary1.FormatString = "{0:€ 0.00}"
        Me.XrLabel8.Summary = XrSummary1
        Me.XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrLabel8.TextFormatString = "{0:c2}"
        '
        'XrLabel4
        '
        Me.XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwOverig]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(82.99993!, 67.99997!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(151.0417!, 17.00001!)
        Me.XrLabel4.Text = "XrLabel4"
        '
        'XrLabel3
        '
        Me.XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwHoog]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(82.99993!, 50.99996!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(151.0417!, 16.99998!)
        Me.XrLabel3.Text = "XrLabel3"
        '
        'XrLabel2
        '
        Me.XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwLaag]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(82.99993!, 33.99995!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(151.0417!, 17.0!)
        Me.XrLabel2.Text = "XrLabel2"
        '
        'XrLabel1
        '
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reservering.BtwNul]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel1.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(82.99993!, 16.99994!)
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
        Me.lblBtwOverig.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 67.99997!)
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
        Me.lblBtwLaag.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 33.99995!)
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
        Me.lblBetaald.LocationFloat = New DevExpress.Utils.PointFloat(517.0001!, 68.99999!)
        Me.lblBetaald.Name = "lblBetaald"
        Me.lblBetaald.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBetaald.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblBetaald.StylePriority.UseFont = False
        Me.lblBetaald.StylePriority.UseTextAlignment = False
        XrSummary2.FormatString = "{0:€ 0.00}"
        Me.lblBetaald.Summary = XrSummary2
        Me.lblBetaald.Text = "lblBetaald"
        Me.lblBetaald.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblBetaald.TextFormatString = "{0:c2}"
        '
        'lblBetaaldPrefix
        '
        Me.lblBetaaldPrefix.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBetaaldPrefix.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 68.99999!)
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
        Me.lblTotaalInclusief.LocationFloat = New DevExpress.Utils.PointFloat(517.0001!, 51.99998!)
        Me.lblTotaalInclusief.Name = "lblTotaalInclusief"
        Me.lblTotaalInclusief.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblTotaalInclusief.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblTotaalInclusief.StylePriority.UseFont = False
        Me.lblTotaalInclusief.StylePriority.UseTextAlignment = False
        XrSummary3.FormatString = "{0:€ 0.00}"
        Me.lblTotaalInclusief.Summary = XrSummary3
        Me.lblTotaalInclusief.Text = "lblTotaalInclusief"
        Me.lblTotaalInclusief.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.lblTotaalInclusief.TextFormatString = "{0:c2}"
        '
        'lblTotaalInclPrefix
        '
        Me.lblTotaalInclPrefix.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblTotaalInclPrefix.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblTotaalInclPrefix.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 51.99998!)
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
        Me.lblBtw.LocationFloat = New DevExpress.Utils.PointFloat(517.0001!, 34.99997!)
        Me.lblBtw.Name = "lblBtw"
        Me.lblBtw.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtw.SizeF = New System.Drawing.SizeF(75.0!, 17.0!)
        Me.lblBtw.StylePriority.UseFont = False
        Me.lblBtw.StylePriority.UseTextAlignment = False
        XrSummary4.FormatString = "{0:€ 0.00}"
        Me.lblBtw.Summary = XrSummary4
        Me.lblBtw.Text = "lblBtw"
        Me.lblBtw.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'lblBtwPrefix
        '
        Me.lblBtwPrefix.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.lblBtwPrefix.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBtwPrefix.LocationFloat = New DevExpress.Utils.PointFloat(432.9999!, 34.99997!)
        Me.lblBtwPrefix.Name = "lblBtwPrefix"
        Me.lblBtwPrefix.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lblBtwPrefix.SizeF = New System.Drawing.SizeF(83.0!, 17.0!)
        Me.lblBtwPrefix.StylePriority.UseFont = False
        Me.lblBtwPrefix.Text = "Btw:"
        '
        'XrLine5
        '
        Me.XrLine5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 14.0!)
        Me.XrLine5.Name = "XrLine5"
        Me.XrLine5.SizeF = New System.Drawing.SizeF(650.0!, 3.0!)
        '
        'Detail
        '
        Me.Detail.HeightF = 0.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTable2
        '
        Me.XrTable2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTable2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(67.00007!, 88.95836!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(575.0!, 25.0!)
        Me.XrTable2.StylePriority.UseBorders = False
        Me.XrTable2.StylePriority.UseFont = False
        '
        'BottomMarginBand1
        '
        Me.BottomMarginBand1.Name = "BottomMarginBand1"
        '
        'DetailReport
        '
        Me.DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail1, Me.DetailReport2})
        Me.DetailReport.DataMember = "Reserveringen"
        Me.DetailReport.DataSource = Me.BindingSource1
        Me.DetailReport.Level = 0
        Me.DetailReport.Name = "DetailReport"
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel18, Me.XrLabel17, Me.XrLabel16, Me.XrLabel15, Me.XrLabel14, Me.XrLabel13, Me.XrLabel12, Me.XrLabel10, Me.XrLabel9, Me.XrLabel6, Me.XrLabel5, Me.XrTable2})
        Me.Detail1.HeightF = 115.0!
        Me.Detail1.Name = "Detail1"
        '
        'XrLabel18
        '
        Me.XrLabel18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TotaalInclusiefBtw]")})
        Me.XrLabel18.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(553.875!, 50.62501!)
        Me.XrLabel18.Name = "XrLabel18"
        Me.XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel18.SizeF = New System.Drawing.SizeF(86.12495!, 17.0!)
        Me.XrLabel18.StylePriority.UseFont = False
        '
        'XrLabel17
        '
        Me.XrLabel17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Vertrekdatum]")})
        Me.XrLabel17.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(300.6666!, 67.62502!)
        Me.XrLabel17.Name = "XrLabel17"
        Me.XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel17.SizeF = New System.Drawing.SizeF(144.4583!, 17.0!)
        Me.XrLabel17.StylePriority.UseFont = False
        '
        'XrLabel16
        '
        Me.XrLabel16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aankomstdatum]")})
        Me.XrLabel16.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(300.6666!, 50.62501!)
        Me.XrLabel16.Name = "XrLabel16"
        Me.XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel16.SizeF = New System.Drawing.SizeF(144.4583!, 17.0!)
        Me.XrLabel16.StylePriority.UseFont = False
        '
        'XrLabel15
        '
        Me.XrLabel15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[AantalPersonen]")})
        Me.XrLabel15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(147.9167!, 67.62502!)
        Me.XrLabel15.Name = "XrLabel15"
        Me.XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel15.SizeF = New System.Drawing.SizeF(59.04163!, 17.0!)
        Me.XrLabel15.StylePriority.UseFont = False
        '
        'XrLabel14
        '
        Me.XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reserveringnummer]")})
        Me.XrLabel14.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(147.9167!, 50.62501!)
        Me.XrLabel14.Name = "XrLabel14"
        Me.XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel14.SizeF = New System.Drawing.SizeF(59.04163!, 17.0!)
        Me.XrLabel14.StylePriority.UseFont = False
        Me.XrLabel14.Text = "XrLabel14"
        '
        'XrLabel13
        '
        Me.XrLabel13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(17.00007!, 26.04167!)
        Me.XrLabel13.Name = "XrLabel13"
        Me.XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel13.SizeF = New System.Drawing.SizeF(585.5281!, 24.58334!)
        Me.XrLabel13.StylePriority.UseFont = False
        Me.XrLabel13.Text = "Reservering"
        '
        'XrLabel12
        '
        Me.XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel12.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(17.00007!, 67.62502!)
        Me.XrLabel12.Name = "XrLabel12"
        Me.XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel12.SizeF = New System.Drawing.SizeF(83.00006!, 17.0!)
        Me.XrLabel12.StylePriority.UseFont = False
        Me.XrLabel12.Text = "Aantal pers:"
        '
        'XrLabel10
        '
        Me.XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel10.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(470.4717!, 50.62501!)
        Me.XrLabel10.Name = "XrLabel10"
        Me.XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel10.SizeF = New System.Drawing.SizeF(83.00006!, 17.0!)
        Me.XrLabel10.StylePriority.UseFont = False
        Me.XrLabel10.Text = "Totaal:"
        '
        'XrLabel9
        '
        Me.XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel9.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(217.6666!, 67.62502!)
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel9.SizeF = New System.Drawing.SizeF(83.00002!, 17.0!)
        Me.XrLabel9.StylePriority.UseFont = False
        Me.XrLabel9.Text = "Vertrek:"
        '
        'XrLabel6
        '
        Me.XrLabel6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel6.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(217.6666!, 50.62501!)
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel6.SizeF = New System.Drawing.SizeF(83.00002!, 17.0!)
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.Text = "Aankomst:"
        '
        'XrLabel5
        '
        Me.XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([BtwPlichtig] = False, False, ?)")})
        Me.XrLabel5.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(17.00007!, 50.62501!)
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(130.9167!, 17.0!)
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.Text = "Reserveringsnummer:"
        '
        'DetailReport2
        '
        Me.DetailReport2.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail3})
        Me.DetailReport2.DataMember = "Reserveringen.ReserveringRegels"
        Me.DetailReport2.DataSource = Me.BindingSource1
        Me.DetailReport2.Level = 0
        Me.DetailReport2.Name = "DetailReport2"
        '
        'Detail3
        '
        Me.Detail3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable1})
        Me.Detail3.HeightF = 25.0!
        Me.Detail3.Name = "Detail3"
        '
        'XrTable1
        '
        Me.XrTable1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTable1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold)
        Me.XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(67.00007!, 0.0!)
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.SizeF = New System.Drawing.SizeF(575.0!, 25.0!)
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseFont = False
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell2, Me.XrTableCell3, Me.XrTableCell4, Me.XrTableCell5, Me.XrTableCell6, Me.XrTableCell7})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1.0R
        '
        'XrTableCell2
        '
        Me.XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OmschrijvingMetAdres]")})
        Me.XrTableCell2.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.StylePriority.UseFont = False
        Me.XrTableCell2.StylePriority.UseTextAlignment = False
        Me.XrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell2.Weight = 1.4221800947867302R
        '
        'XrTableCell3
        '
        Me.XrTableCell3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aantal]")})
        Me.XrTableCell3.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrTableCell3.Name = "XrTableCell3"
        Me.XrTableCell3.StylePriority.UseFont = False
        Me.XrTableCell3.StylePriority.UseTextAlignment = False
        Me.XrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell3.Weight = 0.41695096128924775R
        '
        'XrTableCell4
        '
        Me.XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Termijn]")})
        Me.XrTableCell4.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrTableCell4.Name = "XrTableCell4"
        Me.XrTableCell4.StylePriority.UseFont = False
        Me.XrTableCell4.StylePriority.UseTextAlignment = False
        Me.XrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell4.Weight = 0.32540281901427337R
        '
        'XrTableCell5
        '
        Me.XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EenheidPrijs]")})
        Me.XrTableCell5.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrTableCell5.Name = "XrTableCell5"
        Me.XrTableCell5.StylePriority.UseFont = False
        Me.XrTableCell5.StylePriority.UseTextAlignment = False
        Me.XrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell5.Weight = 0.68437599652186412R
        '
        'XrTableCell6
        '
        Me.XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PrijsInclusief]")})
        Me.XrTableCell6.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrTableCell6.Name = "XrTableCell6"
        Me.XrTableCell6.StylePriority.UseFont = False
        Me.XrTableCell6.StylePriority.UseTextAlignment = False
        Me.XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell6.Weight = 0.48601311416987561R
        '
        'XrTableCell7
        '
        Me.XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Btw]")})
        Me.XrTableCell7.Font = New System.Drawing.Font("Times New Roman", 9.75!)
        Me.XrTableCell7.Name = "XrTableCell7"
        Me.XrTableCell7.StylePriority.UseFont = False
        Me.XrTableCell7.StylePriority.UseTextAlignment = False
        Me.XrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell7.Weight = 0.37123815165876782R
        '
        'BindingSource1
        '
        Me.BindingSource1.DataSource = GetType(VerzamelfactuurPlaceholder)
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLine4, Me.lblTotaalInclPrefix, Me.XrLabel8, Me.XrLabel1, Me.lblTotaalInclusief, Me.lblBetaald, Me.XrLabel7, Me.lblBetaaldPrefix, Me.XrLine5, Me.lblBtwPrefix, Me.XrLabel2, Me.lblBtw, Me.lblBtwHoog, Me.lblBtwNul, Me.XrLabel4, Me.lblBtwOverig, Me.XrLabel3, Me.XrLine2, Me.lblBtwLaag, Me.lblTotaal, Me.lblTotaalFooter})
        Me.ReportFooter.HeightF = 112.2917!
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.PrintAtBottom = True
        '
        'VerzamelFactuurReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.TopMarginBand1, Me.BottomMarginBand1, Me.DetailReport, Me.ReportFooter})
        Me.CalculatedFields.AddRange(New DevExpress.XtraReports.UI.CalculatedField() {Me.CalculatedField1})
        Me.DataSource = Me.BindingSource1
        Me.Margins = New System.Drawing.Printing.Margins(88, 88, 100, 100)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "21.1"
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents XrTableCell14 As XRTableCell
    Friend WithEvents lblKlantPostcodePlaats As XRLabel
    Friend WithEvents CalculatedField1 As CalculatedField
    Friend WithEvents lblTotaal As XRLabel
    Friend WithEvents XrLine4 As XRLine
    Friend WithEvents TopMarginBand1 As TopMarginBand
    Friend WithEvents PageHeader As PageHeaderBand
    Friend WithEvents lblDatum As XRLabel
    Friend WithEvents lblReserveringnummer As XRLabel
    Friend WithEvents lblLand As XRLabel
    Friend WithEvents lblKlantStraatHuisnummer As XRLabel
    Friend WithEvents lblKlantnaam As XRLabel
    Friend WithEvents lblVrijveld5 As XRLabel
    Friend WithEvents lblVrijveld4 As XRLabel
    Friend WithEvents lblVrijveld3 As XRLabel
    Friend WithEvents lblVrijveld2 As XRLabel
    Friend WithEvents lblVrijveld1 As XRLabel
    Friend WithEvents lblPostcodePlaats As XRLabel
    Friend WithEvents lblReservering As XRLabel
    Friend WithEvents lblAdres As XRLabel
    Friend WithEvents lblReserveringNummerPrefix As XRLabel
    Friend WithEvents lblDatumPrefix As XRLabel
    Friend WithEvents XrLine1 As XRLine
    Friend WithEvents lblAan As XRLabel
    Friend WithEvents Logo As XRPictureBox
    Friend WithEvents lblNaam As XRLabel
    Friend WithEvents lblBtwHoog As XRLabel
    Friend WithEvents lblBtwNul As XRLabel
    Friend WithEvents lblTotaalFooter As XRLabel
    Friend WithEvents XrTableCell9 As XRTableCell
    Friend WithEvents XrTableCell12 As XRTableCell
    Friend WithEvents XrTableRow2 As XRTableRow
    Friend WithEvents XrTableCell8 As XRTableCell
    Friend WithEvents XrTableCell10 As XRTableCell
    Friend WithEvents XrTableCell1 As XRTableCell
    Friend WithEvents XrLabel4 As XRLabel
    Friend WithEvents XrLabel3 As XRLabel
    Friend WithEvents XrLabel2 As XRLabel
    Friend WithEvents XrLabel1 As XRLabel
    Friend WithEvents lblBtwOverig As XRLabel
    Friend WithEvents lblBtwLaag As XRLabel
    Friend WithEvents lblBetaald As XRLabel
    Friend WithEvents lblBetaaldPrefix As XRLabel
    Friend WithEvents lblTotaalInclusief As XRLabel
    Friend WithEvents lblTotaalInclPrefix As XRLabel
    Friend WithEvents lblBtw As XRLabel
    Friend WithEvents lblBtwPrefix As XRLabel
    Friend WithEvents XrLine5 As XRLine
    Friend WithEvents Detail As DetailBand
    Friend WithEvents XrTable2 As XRTable
    Friend WithEvents BottomMarginBand1 As BottomMarginBand
    Public WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents XrLine2 As XRLine
    Friend WithEvents XrLabel7 As XRLabel
    Friend WithEvents XrLabel8 As XRLabel
    Friend WithEvents DetailReport As DetailReportBand
    Friend WithEvents Detail1 As DetailBand
    Friend WithEvents DetailReport2 As DetailReportBand
    Friend WithEvents Detail3 As DetailBand
    Friend WithEvents XrTable1 As XRTable
    Friend WithEvents XrTableRow1 As XRTableRow
    Friend WithEvents XrTableCell2 As XRTableCell
    Friend WithEvents XrTableCell3 As XRTableCell
    Friend WithEvents XrTableCell4 As XRTableCell
    Friend WithEvents XrTableCell5 As XRTableCell
    Friend WithEvents XrTableCell6 As XRTableCell
    Friend WithEvents XrTableCell7 As XRTableCell
    Friend WithEvents ReportFooter As ReportFooterBand
    Friend WithEvents XrLabel13 As XRLabel
    Friend WithEvents XrLabel12 As XRLabel
    Friend WithEvents XrLabel10 As XRLabel
    Friend WithEvents XrLabel9 As XRLabel
    Friend WithEvents XrLabel6 As XRLabel
    Friend WithEvents XrLabel5 As XRLabel
    Friend WithEvents XrLabel18 As XRLabel
    Friend WithEvents XrLabel17 As XRLabel
    Friend WithEvents XrLabel16 As XRLabel
    Friend WithEvents XrLabel15 As XRLabel
    Friend WithEvents XrLabel14 As XRLabel
End Class
