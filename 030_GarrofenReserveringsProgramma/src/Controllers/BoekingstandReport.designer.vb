Partial Public Class BoekingstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        XrTableCell61.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[HuurEigenarenVorigJaar]")})
        XrTableCell61.Name = "XrTableCell61"
        XrTableCell61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell61.StylePriority.UsePadding = False
        XrTableCell61.StylePriority.UseTextAlignment = False
        XrTableCell61.Text = "XrTableCell61"
        XrTableCell61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell61.TextFormatString = "{0:c0}"
        XrTableCell61.Weight = 0.77083389282226538R
        XrTableCell191.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[TotaalVorigJaar]")})
        XrTableCell191.Name = "XrTableCell191"
        XrTableCell191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell191.StylePriority.UsePadding = False
        XrTableCell191.StylePriority.UseTextAlignment = False
        XrTableCell191.Text = "XrTableCell191"
        XrTableCell191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell191.TextFormatString = "{0:c0}"
        XrTableCell191.Weight = 0.77083389282226538R
        XrTableCell152.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell152.Name = "XrTableCell152"
        XrTableCell152.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell152.StylePriority.UseBorders = False
        XrTableCell152.StylePriority.UsePadding = False
        XrTableCell152.StylePriority.UseTextAlignment = False
        XrTableCell152.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell152.Weight = 0.15936908643094994R
        XrTableCell74.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[VerschilBedrag]")})
        XrTableCell74.Name = "XrTableCell74"
        XrTableCell74.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell74.StylePriority.UsePadding = False
        XrTableCell74.StylePriority.UseTextAlignment = False
        XrTableCell74.Text = "XrTableCell74"
        XrTableCell74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell74.TextFormatString = "{0:c0}"
        XrTableCell74.Weight = 0.77083308078587252R
        XrTableCell87.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[VerschilIndex]")})
        XrTableCell87.Name = "XrTableCell87"
        XrTableCell87.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell87.StylePriority.UsePadding = False
        XrTableCell87.StylePriority.UseTextAlignment = False
        XrTableCell87.Text = "XrTableCell87"
        XrTableCell87.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell87.TextFormatString = "{0:P0}"
        XrTableCell87.Weight = 0.77083330225034352R
        XrTableCell139.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell139.Name = "XrTableCell139"
        XrTableCell139.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell139.StylePriority.UseBorders = False
        XrTableCell139.StylePriority.UsePadding = False
        XrTableCell139.StylePriority.UseTextAlignment = False
        XrTableCell139.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell139.Weight = 0.15937115343267716R
        XrTableCell100.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[Target]")})
        XrTableCell100.Name = "XrTableCell100"
        XrTableCell100.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell100.StylePriority.UsePadding = False
        XrTableCell100.StylePriority.UseTextAlignment = False
        XrTableCell100.Text = "XrTableCell100"
        XrTableCell100.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell100.TextFormatString = "{0:c0}"
        XrTableCell100.Weight = 0.77083278549991149R
        XrTableCell113.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[TargetTodoBedrag]")})
        XrTableCell113.Name = "XrTableCell113"
        XrTableCell113.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell113.StylePriority.UsePadding = False
        XrTableCell113.StylePriority.UseTextAlignment = False
        XrTableCell113.Text = "XrTableCell113"
        XrTableCell113.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell113.TextFormatString = "{0:c0}"
        XrTableCell113.Weight = 0.77083330225034332R
        XrTableCell126.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[TargetTodoIndex]")})
        XrTableCell126.Name = "XrTableCell126"
        XrTableCell126.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell126.StylePriority.UsePadding = False
        XrTableCell126.StylePriority.UseTextAlignment = False
        XrTableCell126.Text = "XrTableCell126"
        XrTableCell126.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell126.TextFormatString = "{0:P0}"
        XrTableCell126.Weight = 0.77083359753630431R
        XrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell13, XrTableCell14, XrTableCell15, XrTableCell178, XrTableCell49, XrTableCell62, XrTableCell192, XrTableCell153, XrTableCell75, XrTableCell88, XrTableCell140, XrTableCell101, XrTableCell114, XrTableCell127})
        XrTableRow5.Name = "XrTableRow5"
        XrTableRow5.Weight = 1.0R
        XrTableCell13.BackColor = System.Drawing.Color.WhiteSmoke
        XrTableCell13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[Naam]")})
        XrTableCell13.Name = "XrTableCell13"
        XrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell13.StylePriority.UseBackColor = False
        XrTableCell13.StylePriority.UsePadding = False
        XrTableCell13.Text = "XrTableCell13"
        XrTableCell13.Weight = 1.0R
        XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[HuurOmzet]")})
        XrTableCell14.Name = "XrTableCell14"
        XrTableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell14.StylePriority.UsePadding = False
        XrTableCell14.StylePriority.UseTextAlignment = False
        XrTableCell14.Text = "XrTableCell14"
        XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell14.TextFormatString = "{0:c0}"
        XrTableCell14.Weight = 0.77083328247070305R
        XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[HuurEigenaren]")})
        XrTableCell15.Name = "XrTableCell15"
        XrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell15.StylePriority.UsePadding = False
        XrTableCell15.StylePriority.UseTextAlignment = False
        XrTableCell15.Text = "XrTableCell15"
        XrTableCell15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell15.TextFormatString = "{0:c0}"
        XrTableCell15.Weight = 0.77083343505859368R
        XrTableCell178.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[Totaal]")})
        XrTableCell178.Name = "XrTableCell178"
        XrTableCell178.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell178.StylePriority.UsePadding = False
        XrTableCell178.StylePriority.UseTextAlignment = False
        XrTableCell178.Text = "XrTableCell178"
        XrTableCell178.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell178.TextFormatString = "{0:c0}"
        XrTableCell178.Weight = 0.77083343505859368R
        XrTableCell49.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[HuurOmzetVorigJaar]")})
        XrTableCell49.Name = "XrTableCell49"
        XrTableCell49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell49.StylePriority.UsePadding = False
        XrTableCell49.StylePriority.UseTextAlignment = False
        XrTableCell49.Text = "XrTableCell49"
        XrTableCell49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell49.TextFormatString = "{0:c0}"
        XrTableCell49.Weight = 0.77083343505859379R
        XrTableCell62.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[HuurEigenarenVorigJaar]")})
        XrTableCell62.Name = "XrTableCell62"
        XrTableCell62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell62.StylePriority.UsePadding = False
        XrTableCell62.StylePriority.UseTextAlignment = False
        XrTableCell62.Text = "XrTableCell62"
        XrTableCell62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell62.TextFormatString = "{0:c0}"
        XrTableCell62.Weight = 0.77083389282226538R
        XrTableCell192.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[TotaalVorigJaar]")})
        XrTableCell192.Name = "XrTableCell192"
        XrTableCell192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell192.StylePriority.UsePadding = False
        XrTableCell192.StylePriority.UseTextAlignment = False
        XrTableCell192.Text = "XrTableCell192"
        XrTableCell192.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell192.TextFormatString = "{0:c0}"
        XrTableCell192.Weight = 0.77083389282226538R
        XrTableCell153.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell153.Name = "XrTableCell153"
        XrTableCell153.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell153.StylePriority.UseBorders = False
        XrTableCell153.StylePriority.UsePadding = False
        XrTableCell153.StylePriority.UseTextAlignment = False
        XrTableCell153.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell153.Weight = 0.15936908643094994R
        XrTableCell75.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[VerschilBedrag]")})
        XrTableCell75.Name = "XrTableCell75"
        XrTableCell75.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell75.StylePriority.UsePadding = False
        XrTableCell75.StylePriority.UseTextAlignment = False
        XrTableCell75.Text = "XrTableCell75"
        XrTableCell75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell75.TextFormatString = "{0:c0}"
        XrTableCell75.Weight = 0.77083308078587252R
        XrTableCell88.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[VerschilIndex]")})
        XrTableCell88.Name = "XrTableCell88"
        XrTableCell88.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell88.StylePriority.UsePadding = False
        XrTableCell88.StylePriority.UseTextAlignment = False
        XrTableCell88.Text = "XrTableCell88"
        XrTableCell88.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell88.TextFormatString = "{0:P0}"
        XrTableCell88.Weight = 0.77083330225034352R
        XrTableCell140.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell140.Name = "XrTableCell140"
        XrTableCell140.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell140.StylePriority.UseBorders = False
        XrTableCell140.StylePriority.UsePadding = False
        XrTableCell140.StylePriority.UseTextAlignment = False
        XrTableCell140.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell140.Weight = 0.15937115343267716R
        XrTableCell101.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[Target]")})
        XrTableCell101.Name = "XrTableCell101"
        XrTableCell101.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell101.StylePriority.UsePadding = False
        XrTableCell101.StylePriority.UseTextAlignment = False
        XrTableCell101.Text = "XrTableCell101"
        XrTableCell101.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell101.TextFormatString = "{0:c0}"
        XrTableCell101.Weight = 0.77083278549991149R
        XrTableCell114.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[TargetTodoBedrag]")})
        XrTableCell114.Name = "XrTableCell114"
        XrTableCell114.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell114.StylePriority.UsePadding = False
        XrTableCell114.StylePriority.UseTextAlignment = False
        XrTableCell114.Text = "XrTableCell114"
        XrTableCell114.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell114.TextFormatString = "{0:c0}"
        XrTableCell114.Weight = 0.77083330225034332R
        XrTableCell127.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sep].[TargetTodoIndex]")})
        XrTableCell127.Name = "XrTableCell127"
        XrTableCell127.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell127.StylePriority.UsePadding = False
        XrTableCell127.StylePriority.UseTextAlignment = False
        XrTableCell127.Text = "XrTableCell127"
        XrTableCell127.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell127.TextFormatString = "{0:P0}"
        XrTableCell127.Weight = 0.77083359753630431R
        XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell4, XrTableCell5, XrTableCell6, XrTableCell179, XrTableCell50, XrTableCell63, XrTableCell193, XrTableCell154, XrTableCell76, XrTableCell89, XrTableCell141, XrTableCell102, XrTableCell115, XrTableCell128})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.Weight = 1.0R
        XrTableCell4.BackColor = System.Drawing.Color.WhiteSmoke
        XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[Naam]")})
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell4.StylePriority.UseBackColor = False
        XrTableCell4.StylePriority.UsePadding = False
        XrTableCell4.Text = "XrTableCell4"
        XrTableCell4.Weight = 1.0R
        XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[HuurOmzet]")})
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell5.StylePriority.UsePadding = False
        XrTableCell5.StylePriority.UseTextAlignment = False
        XrTableCell5.Text = "XrTableCell5"
        XrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell5.TextFormatString = "{0:c0}"
        XrTableCell5.Weight = 0.77083328247070305R
        XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[HuurEigenaren]")})
        XrTableCell6.Name = "XrTableCell6"
        XrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell6.StylePriority.UsePadding = False
        XrTableCell6.StylePriority.UseTextAlignment = False
        XrTableCell6.Text = "XrTableCell6"
        XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell6.TextFormatString = "{0:c0}"
        XrTableCell6.Weight = 0.77083343505859368R
        XrTableCell179.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[Totaal]")})
        XrTableCell179.Name = "XrTableCell179"
        XrTableCell179.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell179.StylePriority.UsePadding = False
        XrTableCell179.StylePriority.UseTextAlignment = False
        XrTableCell179.Text = "XrTableCell179"
        XrTableCell179.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell179.TextFormatString = "{0:c0}"
        XrTableCell179.Weight = 0.77083343505859368R
        XrTableCell50.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[HuurOmzetVorigJaar]")})
        XrTableCell50.Name = "XrTableCell50"
        XrTableCell50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell50.StylePriority.UsePadding = False
        XrTableCell50.StylePriority.UseTextAlignment = False
        XrTableCell50.Text = "XrTableCell50"
        XrTableCell50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell50.TextFormatString = "{0:c0}"
        XrTableCell50.Weight = 0.77083343505859379R
        XrTableCell63.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[HuurEigenarenVorigJaar]")})
        XrTableCell63.Name = "XrTableCell63"
        XrTableCell63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell63.StylePriority.UsePadding = False
        XrTableCell63.StylePriority.UseTextAlignment = False
        XrTableCell63.Text = "XrTableCell63"
        XrTableCell63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell63.TextFormatString = "{0:c0}"
        XrTableCell63.Weight = 0.77083389282226538R
        XrTableCell193.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[TotaalVorigJaar]")})
        XrTableCell193.Name = "XrTableCell193"
        XrTableCell193.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell193.StylePriority.UsePadding = False
        XrTableCell193.StylePriority.UseTextAlignment = False
        XrTableCell193.Text = "XrTableCell193"
        XrTableCell193.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell193.TextFormatString = "{0:c0}"
        XrTableCell193.Weight = 0.77083389282226538R
        XrTableCell154.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell154.Name = "XrTableCell154"
        XrTableCell154.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell154.StylePriority.UseBorders = False
        XrTableCell154.StylePriority.UsePadding = False
        XrTableCell154.StylePriority.UseTextAlignment = False
        XrTableCell154.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell154.Weight = 0.15936908643094994R
        XrTableCell76.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[VerschilBedrag]")})
        XrTableCell76.Name = "XrTableCell76"
        XrTableCell76.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell76.StylePriority.UsePadding = False
        XrTableCell76.StylePriority.UseTextAlignment = False
        XrTableCell76.Text = "XrTableCell76"
        XrTableCell76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell76.TextFormatString = "{0:c0}"
        XrTableCell76.Weight = 0.77083308078587252R
        XrTableCell89.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[VerschilIndex]")})
        XrTableCell89.Name = "XrTableCell89"
        XrTableCell89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell89.StylePriority.UsePadding = False
        XrTableCell89.StylePriority.UseTextAlignment = False
        XrTableCell89.Text = "XrTableCell89"
        XrTableCell89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell89.TextFormatString = "{0:P0}"
        XrTableCell89.Weight = 0.77083330225034352R
        XrTableCell141.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell141.Name = "XrTableCell141"
        XrTableCell141.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell141.StylePriority.UseBorders = False
        XrTableCell141.StylePriority.UsePadding = False
        XrTableCell141.StylePriority.UseTextAlignment = False
        XrTableCell141.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell141.Weight = 0.15937115343267716R
        XrTableCell102.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[Target]")})
        XrTableCell102.Name = "XrTableCell102"
        XrTableCell102.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell102.StylePriority.UsePadding = False
        XrTableCell102.StylePriority.UseTextAlignment = False
        XrTableCell102.Text = "XrTableCell102"
        XrTableCell102.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell102.TextFormatString = "{0:c0}"
        XrTableCell102.Weight = 0.77083278549991149R
        XrTableCell115.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[TargetTodoBedrag]")})
        XrTableCell115.Name = "XrTableCell115"
        XrTableCell115.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell115.StylePriority.UsePadding = False
        XrTableCell115.StylePriority.UseTextAlignment = False
        XrTableCell115.Text = "XrTableCell115"
        XrTableCell115.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell115.TextFormatString = "{0:c0}"
        XrTableCell115.Weight = 0.77083330225034332R
        XrTableCell128.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Okt].[TargetTodoIndex]")})
        XrTableCell128.Name = "XrTableCell128"
        XrTableCell128.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell128.StylePriority.UsePadding = False
        XrTableCell128.StylePriority.UseTextAlignment = False
        XrTableCell128.Text = "XrTableCell128"
        XrTableCell128.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell128.TextFormatString = "{0:P0}"
        XrTableCell128.Weight = 0.77083359753630431R
        XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell10, XrTableCell11, XrTableCell12, XrTableCell180, XrTableCell51, XrTableCell64, XrTableCell194, XrTableCell155, XrTableCell77, XrTableCell90, XrTableCell142, XrTableCell103, XrTableCell116, XrTableCell129})
        XrTableRow4.Name = "XrTableRow4"
        XrTableRow4.Weight = 1.0R
        XrTableCell10.BackColor = System.Drawing.Color.WhiteSmoke
        XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[Naam]")})
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell10.StylePriority.UseBackColor = False
        XrTableCell10.StylePriority.UsePadding = False
        XrTableCell10.Text = "XrTableCell10"
        XrTableCell10.Weight = 1.0R
        XrTableCell11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[HuurOmzet]")})
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell11.StylePriority.UsePadding = False
        XrTableCell11.StylePriority.UseTextAlignment = False
        XrTableCell11.Text = "XrTableCell11"
        XrTableCell11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell11.TextFormatString = "{0:c0}"
        XrTableCell11.Weight = 0.77083328247070305R
        XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[HuurEigenaren]")})
        XrTableCell12.Name = "XrTableCell12"
        XrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell12.StylePriority.UsePadding = False
        XrTableCell12.StylePriority.UseTextAlignment = False
        XrTableCell12.Text = "XrTableCell12"
        XrTableCell12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell12.TextFormatString = "{0:c0}"
        XrTableCell12.Weight = 0.77083343505859368R
        XrTableCell180.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[Totaal]")})
        XrTableCell180.Name = "XrTableCell180"
        XrTableCell180.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell180.StylePriority.UsePadding = False
        XrTableCell180.StylePriority.UseTextAlignment = False
        XrTableCell180.Text = "XrTableCell180"
        XrTableCell180.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell180.TextFormatString = "{0:c0}"
        XrTableCell180.Weight = 0.77083343505859368R
        XrTableCell51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[HuurOmzetVorigJaar]")})
        XrTableCell51.Name = "XrTableCell51"
        XrTableCell51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell51.StylePriority.UsePadding = False
        XrTableCell51.StylePriority.UseTextAlignment = False
        XrTableCell51.Text = "XrTableCell51"
        XrTableCell51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell51.TextFormatString = "{0:c0}"
        XrTableCell51.Weight = 0.77083343505859379R
        XrTableCell64.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[HuurEigenarenVorigJaar]")})
        XrTableCell64.Name = "XrTableCell64"
        XrTableCell64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell64.StylePriority.UsePadding = False
        XrTableCell64.StylePriority.UseTextAlignment = False
        XrTableCell64.Text = "XrTableCell64"
        XrTableCell64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell64.TextFormatString = "{0:c0}"
        XrTableCell64.Weight = 0.77083389282226538R
        XrTableCell194.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[TotaalVorigJaar]")})
        XrTableCell194.Name = "XrTableCell194"
        XrTableCell194.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell194.StylePriority.UsePadding = False
        XrTableCell194.StylePriority.UseTextAlignment = False
        XrTableCell194.Text = "XrTableCell194"
        XrTableCell194.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell194.TextFormatString = "{0:c0}"
        XrTableCell194.Weight = 0.77083389282226538R
        XrTableCell155.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell155.Name = "XrTableCell155"
        XrTableCell155.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell155.StylePriority.UseBorders = False
        XrTableCell155.StylePriority.UsePadding = False
        XrTableCell155.StylePriority.UseTextAlignment = False
        XrTableCell155.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell155.Weight = 0.15936908643094994R
        XrTableCell77.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[VerschilBedrag]")})
        XrTableCell77.Name = "XrTableCell77"
        XrTableCell77.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell77.StylePriority.UsePadding = False
        XrTableCell77.StylePriority.UseTextAlignment = False
        XrTableCell77.Text = "XrTableCell77"
        XrTableCell77.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell77.TextFormatString = "{0:c0}"
        XrTableCell77.Weight = 0.77083308078587252R
        XrTableCell90.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[VerschilIndex]")})
        XrTableCell90.Name = "XrTableCell90"
        XrTableCell90.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell90.StylePriority.UsePadding = False
        XrTableCell90.StylePriority.UseTextAlignment = False
        XrTableCell90.Text = "XrTableCell90"
        XrTableCell90.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell90.TextFormatString = "{0:P0}"
        XrTableCell90.Weight = 0.77083330225034352R
        XrTableCell142.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrTableCell142.Name = "XrTableCell142"
        XrTableCell142.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell142.StylePriority.UseBorders = False
        XrTableCell142.StylePriority.UsePadding = False
        XrTableCell142.StylePriority.UseTextAlignment = False
        XrTableCell142.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell142.Weight = 0.15937115343267716R
        XrTableCell103.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[Target]")})
        XrTableCell103.Name = "XrTableCell103"
        XrTableCell103.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell103.StylePriority.UsePadding = False
        XrTableCell103.StylePriority.UseTextAlignment = False
        XrTableCell103.Text = "XrTableCell103"
        XrTableCell103.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell103.TextFormatString = "{0:c0}"
        XrTableCell103.Weight = 0.77083278549991149R
        XrTableCell116.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[TargetTodoBedrag]")})
        XrTableCell116.Name = "XrTableCell116"
        XrTableCell116.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrTableCell116.StylePriority.UsePadding = False
    End Sub

End Class
