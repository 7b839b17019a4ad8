Partial Public Class HuurstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.XrTableCell41.Weight = 0.77083343505859375R
        '
        'XrTableCell54
        '
        Me.XrTableCell54.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jan].[ReservationCountLastYear]")})
        Me.XrTableCell54.Name = "XrTableCell54"
        Me.XrTableCell54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell54.StylePriority.UsePadding = False
        Me.XrTableCell54.StylePriority.UseTextAlignment = False
        Me.XrTableCell54.Text = "XrTableCell54"
        Me.XrTableCell54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell54.Weight = 0.77083389282226538R
        '
        'XrTableCell184
        '
        Me.XrTableCell184.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jan].[NumberOfNightsLastYear]")})
        Me.XrTableCell184.Name = "XrTableCell184"
        Me.XrTableCell184.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell184.StylePriority.UsePadding = False
        Me.XrTableCell184.StylePriority.UseTextAlignment = False
        Me.XrTableCell184.Text = "XrTableCell184"
        Me.XrTableCell184.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell184.Weight = 0.77083389282226538R
        '
        'XrTableCell145
        '
        Me.XrTableCell145.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell145.Name = "XrTableCell145"
        Me.XrTableCell145.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell145.StylePriority.UseBorders = False
        Me.XrTableCell145.StylePriority.UsePadding = False
        Me.XrTableCell145.StylePriority.UseTextAlignment = False
        Me.XrTableCell145.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell145.Weight = 0.15936908643094994R
        '
        'XrTableCell67
        '
        Me.XrTableCell67.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jan].[VerschilBedrag]")})
        Me.XrTableCell67.Name = "XrTableCell67"
        Me.XrTableCell67.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell67.StylePriority.UsePadding = False
        Me.XrTableCell67.StylePriority.UseTextAlignment = False
        Me.XrTableCell67.Text = "XrTableCell67"
        Me.XrTableCell67.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell67.TextFormatString = "{0:c0}"
        Me.XrTableCell67.Weight = 0.77083308078587252R
        '
        'XrTableCell80
        '
        Me.XrTableCell80.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jan].[VerschilIndex]")})
        Me.XrTableCell80.Name = "XrTableCell80"
        Me.XrTableCell80.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell80.StylePriority.UsePadding = False
        Me.XrTableCell80.StylePriority.UseTextAlignment = False
        Me.XrTableCell80.Text = "XrTableCell80"
        Me.XrTableCell80.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell80.TextFormatString = "{0:P0}"
        Me.XrTableCell80.Weight = 0.77083330225034352R
        '
        'XrTableCell132
        '
        Me.XrTableCell132.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell132.Name = "XrTableCell132"
        Me.XrTableCell132.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell132.StylePriority.UseBorders = False
        Me.XrTableCell132.StylePriority.UsePadding = False
        Me.XrTableCell132.StylePriority.UseTextAlignment = False
        Me.XrTableCell132.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell132.Weight = 0.15937115343267716R
        '
        'XrTableCell93
        '
        Me.XrTableCell93.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jan].[Target]")})
        Me.XrTableCell93.Name = "XrTableCell93"
        Me.XrTableCell93.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell93.StylePriority.UsePadding = False
        Me.XrTableCell93.StylePriority.UseTextAlignment = False
        Me.XrTableCell93.Text = "XrTableCell93"
        Me.XrTableCell93.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell93.TextFormatString = "{0:c0}"
        Me.XrTableCell93.Weight = 0.77083278549991148R
        '
        'XrTableCell106
        '
        Me.XrTableCell106.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jan].[TargetTodoBedrag]")})
        Me.XrTableCell106.Name = "XrTableCell106"
        Me.XrTableCell106.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell106.StylePriority.UsePadding = False
        Me.XrTableCell106.StylePriority.UseTextAlignment = False
        Me.XrTableCell106.Text = "XrTableCell106"
        Me.XrTableCell106.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell106.TextFormatString = "{0:c0}"
        Me.XrTableCell106.Weight = 0.77083330225034337R
        '
        'XrTableCell119
        '
        Me.XrTableCell119.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jan].[TargetTodoIndex]")})
        Me.XrTableCell119.Name = "XrTableCell119"
        Me.XrTableCell119.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell119.StylePriority.UsePadding = False
        Me.XrTableCell119.StylePriority.UseTextAlignment = False
        Me.XrTableCell119.Text = "XrTableCell119"
        Me.XrTableCell119.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell119.TextFormatString = "{0:P0}"
        Me.XrTableCell119.Weight = 0.77083359753630429R
        '
        'XrTableRow7
        '
        Me.XrTableRow7.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell19, Me.XrTableCell20, Me.XrTableCell21, Me.XrTableCell171, Me.XrTableCell42, Me.XrTableCell55, Me.XrTableCell185, Me.XrTableCell146, Me.XrTableCell68, Me.XrTableCell81, Me.XrTableCell133, Me.XrTableCell94, Me.XrTableCell107, Me.XrTableCell120})
        Me.XrTableRow7.Name = "XrTableRow7"
        Me.XrTableRow7.Weight = 1.0R
        '
        'XrTableCell19
        '
        Me.XrTableCell19.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[Naam]")})
        Me.XrTableCell19.Name = "XrTableCell19"
        Me.XrTableCell19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell19.StylePriority.UseBackColor = False
        Me.XrTableCell19.StylePriority.UsePadding = False
        Me.XrTableCell19.Text = "XrTableCell19"
        Me.XrTableCell19.Weight = 1.0R
        '
        'XrTableCell20
        '
        Me.XrTableCell20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[HuurOmzet]")})
        Me.XrTableCell20.Name = "XrTableCell20"
        Me.XrTableCell20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell20.StylePriority.UsePadding = False
        Me.XrTableCell20.StylePriority.UseTextAlignment = False
        Me.XrTableCell20.Text = "XrTableCell20"
        Me.XrTableCell20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell20.TextFormatString = "{0:c0}"
        Me.XrTableCell20.Weight = 0.77083328247070302R
        '
        'XrTableCell21
        '
        Me.XrTableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[ReservationCount]")})
        Me.XrTableCell21.Name = "XrTableCell21"
        Me.XrTableCell21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell21.StylePriority.UsePadding = False
        Me.XrTableCell21.StylePriority.UseTextAlignment = False
        Me.XrTableCell21.Text = "XrTableCell21"
        Me.XrTableCell21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell21.Weight = 0.77083343505859373R
        '
        'XrTableCell171
        '
        Me.XrTableCell171.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[NumberOfNights]")})
        Me.XrTableCell171.Name = "XrTableCell171"
        Me.XrTableCell171.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell171.StylePriority.UsePadding = False
        Me.XrTableCell171.StylePriority.UseTextAlignment = False
        Me.XrTableCell171.Text = "XrTableCell171"
        Me.XrTableCell171.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell171.Weight = 0.77083343505859373R
        '
        'XrTableCell42
        '
        Me.XrTableCell42.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[HuurOmzetVorigJaar]")})
        Me.XrTableCell42.Name = "XrTableCell42"
        Me.XrTableCell42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell42.StylePriority.UsePadding = False
        Me.XrTableCell42.StylePriority.UseTextAlignment = False
        Me.XrTableCell42.Text = "XrTableCell42"
        Me.XrTableCell42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell42.TextFormatString = "{0:c0}"
        Me.XrTableCell42.Weight = 0.77083343505859384R
        '
        'XrTableCell55
        '
        Me.XrTableCell55.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[ReservationCountLastYear]")})
        Me.XrTableCell55.Name = "XrTableCell55"
        Me.XrTableCell55.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell55.StylePriority.UsePadding = False
        Me.XrTableCell55.StylePriority.UseTextAlignment = False
        Me.XrTableCell55.Text = "XrTableCell55"
        Me.XrTableCell55.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell55.Weight = 0.77083389282226538R
        '
        'XrTableCell185
        '
        Me.XrTableCell185.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[NumberOfNightsLastYear]")})
        Me.XrTableCell185.Name = "XrTableCell185"
        Me.XrTableCell185.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell185.StylePriority.UsePadding = False
        Me.XrTableCell185.StylePriority.UseTextAlignment = False
        Me.XrTableCell185.Text = "XrTableCell185"
        Me.XrTableCell185.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell185.Weight = 0.77083389282226538R
        '
        'XrTableCell146
        '
        Me.XrTableCell146.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell146.Name = "XrTableCell146"
        Me.XrTableCell146.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell146.StylePriority.UseBorders = False
        Me.XrTableCell146.StylePriority.UsePadding = False
        Me.XrTableCell146.StylePriority.UseTextAlignment = False
        Me.XrTableCell146.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell146.Weight = 0.15936908643094994R
        '
        'XrTableCell68
        '
        Me.XrTableCell68.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[VerschilBedrag]")})
        Me.XrTableCell68.Name = "XrTableCell68"
        Me.XrTableCell68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell68.StylePriority.UsePadding = False
        Me.XrTableCell68.StylePriority.UseTextAlignment = False
        Me.XrTableCell68.Text = "XrTableCell68"
        Me.XrTableCell68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell68.TextFormatString = "{0:c0}"
        Me.XrTableCell68.Weight = 0.77083308078587252R
        '
        'XrTableCell81
        '
        Me.XrTableCell81.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[VerschilIndex]")})
        Me.XrTableCell81.Name = "XrTableCell81"
        Me.XrTableCell81.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell81.StylePriority.UsePadding = False
        Me.XrTableCell81.StylePriority.UseTextAlignment = False
        Me.XrTableCell81.Text = "XrTableCell81"
        Me.XrTableCell81.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell81.TextFormatString = "{0:P0}"
        Me.XrTableCell81.Weight = 0.77083330225034352R
        '
        'XrTableCell133
        '
        Me.XrTableCell133.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell133.Name = "XrTableCell133"
        Me.XrTableCell133.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell133.StylePriority.UseBorders = False
        Me.XrTableCell133.StylePriority.UsePadding = False
        Me.XrTableCell133.StylePriority.UseTextAlignment = False
        Me.XrTableCell133.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell133.Weight = 0.15937115343267716R
        '
        'XrTableCell94
        '
        Me.XrTableCell94.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[Target]")})
        Me.XrTableCell94.Name = "XrTableCell94"
        Me.XrTableCell94.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell94.StylePriority.UsePadding = False
        Me.XrTableCell94.StylePriority.UseTextAlignment = False
        Me.XrTableCell94.Text = "XrTableCell94"
        Me.XrTableCell94.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell94.TextFormatString = "{0:c0}"
        Me.XrTableCell94.Weight = 0.77083278549991148R
        '
        'XrTableCell107
        '
        Me.XrTableCell107.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[TargetTodoBedrag]")})
        Me.XrTableCell107.Name = "XrTableCell107"
        Me.XrTableCell107.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell107.StylePriority.UsePadding = False
        Me.XrTableCell107.StylePriority.UseTextAlignment = False
        Me.XrTableCell107.Text = "XrTableCell107"
        Me.XrTableCell107.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell107.TextFormatString = "{0:c0}"
        Me.XrTableCell107.Weight = 0.77083330225034337R
        '
        'XrTableCell120
        '
        Me.XrTableCell120.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Feb].[TargetTodoIndex]")})
        Me.XrTableCell120.Name = "XrTableCell120"
        Me.XrTableCell120.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell120.StylePriority.UsePadding = False
        Me.XrTableCell120.StylePriority.UseTextAlignment = False
        Me.XrTableCell120.Text = "XrTableCell120"
        Me.XrTableCell120.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell120.TextFormatString = "{0:P0}"
        Me.XrTableCell120.Weight = 0.77083359753630429R
        '
        'XrTableRow13
        '
        Me.XrTableRow13.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell37, Me.XrTableCell38, Me.XrTableCell39, Me.XrTableCell172, Me.XrTableCell43, Me.XrTableCell56, Me.XrTableCell186, Me.XrTableCell147, Me.XrTableCell69, Me.XrTableCell82, Me.XrTableCell134, Me.XrTableCell95, Me.XrTableCell108, Me.XrTableCell121})
        Me.XrTableRow13.Name = "XrTableRow13"
        Me.XrTableRow13.Weight = 1.0R
        '
        'XrTableCell37
        '
        Me.XrTableCell37.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell37.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[Naam]")})
        Me.XrTableCell37.Name = "XrTableCell37"
        Me.XrTableCell37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell37.StylePriority.UseBackColor = False
        Me.XrTableCell37.StylePriority.UsePadding = False
        Me.XrTableCell37.Text = "XrTableCell37"
        Me.XrTableCell37.Weight = 1.0R
        '
        'XrTableCell38
        '
        Me.XrTableCell38.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[HuurOmzet]")})
        Me.XrTableCell38.Name = "XrTableCell38"
        Me.XrTableCell38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell38.StylePriority.UsePadding = False
        Me.XrTableCell38.StylePriority.UseTextAlignment = False
        Me.XrTableCell38.Text = "XrTableCell38"
        Me.XrTableCell38.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell38.TextFormatString = "{0:c0}"
        Me.XrTableCell38.Weight = 0.7708332824707032R
        '
        'XrTableCell39
        '
        Me.XrTableCell39.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[ReservationCount]")})
        Me.XrTableCell39.Name = "XrTableCell39"
        Me.XrTableCell39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell39.StylePriority.UsePadding = False
        Me.XrTableCell39.StylePriority.UseTextAlignment = False
        Me.XrTableCell39.Text = "XrTableCell39"
        Me.XrTableCell39.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell39.Weight = 0.77083343505859373R
        '
        'XrTableCell172
        '
        Me.XrTableCell172.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[NumberOfNights]")})
        Me.XrTableCell172.Name = "XrTableCell172"
        Me.XrTableCell172.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell172.StylePriority.UsePadding = False
        Me.XrTableCell172.StylePriority.UseTextAlignment = False
        Me.XrTableCell172.Text = "XrTableCell172"
        Me.XrTableCell172.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell172.Weight = 0.77083343505859373R
        '
        'XrTableCell43
        '
        Me.XrTableCell43.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[HuurOmzetVorigJaar]")})
        Me.XrTableCell43.Name = "XrTableCell43"
        Me.XrTableCell43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell43.StylePriority.UsePadding = False
        Me.XrTableCell43.StylePriority.UseTextAlignment = False
        Me.XrTableCell43.Text = "XrTableCell43"
        Me.XrTableCell43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell43.TextFormatString = "{0:c0}"
        Me.XrTableCell43.Weight = 0.77083343505859384R
        '
        'XrTableCell56
        '
        Me.XrTableCell56.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[ReservationCountLastYear]")})
        Me.XrTableCell56.Name = "XrTableCell56"
        Me.XrTableCell56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell56.StylePriority.UsePadding = False
        Me.XrTableCell56.StylePriority.UseTextAlignment = False
        Me.XrTableCell56.Text = "XrTableCell56"
        Me.XrTableCell56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell56.Weight = 0.77083389282226538R
        '
        'XrTableCell186
        '
        Me.XrTableCell186.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[NumberOfNightsLastYear]")})
        Me.XrTableCell186.Name = "XrTableCell186"
        Me.XrTableCell186.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell186.StylePriority.UsePadding = False
        Me.XrTableCell186.StylePriority.UseTextAlignment = False
        Me.XrTableCell186.Text = "XrTableCell186"
        Me.XrTableCell186.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell186.Weight = 0.77083389282226538R
        '
        'XrTableCell147
        '
        Me.XrTableCell147.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell147.Name = "XrTableCell147"
        Me.XrTableCell147.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell147.StylePriority.UseBorders = False
        Me.XrTableCell147.StylePriority.UsePadding = False
        Me.XrTableCell147.StylePriority.UseTextAlignment = False
        Me.XrTableCell147.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell147.Weight = 0.15936908643094994R
        '
        'XrTableCell69
        '
        Me.XrTableCell69.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[VerschilBedrag]")})
        Me.XrTableCell69.Name = "XrTableCell69"
        Me.XrTableCell69.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell69.StylePriority.UsePadding = False
        Me.XrTableCell69.StylePriority.UseTextAlignment = False
        Me.XrTableCell69.Text = "XrTableCell69"
        Me.XrTableCell69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell69.TextFormatString = "{0:c0}"
        Me.XrTableCell69.Weight = 0.77083308078587252R
        '
        'XrTableCell82
        '
        Me.XrTableCell82.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[VerschilIndex]")})
        Me.XrTableCell82.Name = "XrTableCell82"
        Me.XrTableCell82.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell82.StylePriority.UsePadding = False
        Me.XrTableCell82.StylePriority.UseTextAlignment = False
        Me.XrTableCell82.Text = "XrTableCell82"
        Me.XrTableCell82.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell82.TextFormatString = "{0:P0}"
        Me.XrTableCell82.Weight = 0.77083330225034352R
        '
        'XrTableCell134
        '
        Me.XrTableCell134.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell134.Name = "XrTableCell134"
        Me.XrTableCell134.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell134.StylePriority.UseBorders = False
        Me.XrTableCell134.StylePriority.UsePadding = False
        Me.XrTableCell134.StylePriority.UseTextAlignment = False
        Me.XrTableCell134.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell134.Weight = 0.15937115343267716R
        '
        'XrTableCell95
        '
        Me.XrTableCell95.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[Target]")})
        Me.XrTableCell95.Name = "XrTableCell95"
        Me.XrTableCell95.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell95.StylePriority.UsePadding = False
        Me.XrTableCell95.StylePriority.UseTextAlignment = False
        Me.XrTableCell95.Text = "XrTableCell95"
        Me.XrTableCell95.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell95.TextFormatString = "{0:c0}"
        Me.XrTableCell95.Weight = 0.77083278549991148R
        '
        'XrTableCell108
        '
        Me.XrTableCell108.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[TargetTodoBedrag]")})
        Me.XrTableCell108.Name = "XrTableCell108"
        Me.XrTableCell108.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell108.StylePriority.UsePadding = False
        Me.XrTableCell108.StylePriority.UseTextAlignment = False
        Me.XrTableCell108.Text = "XrTableCell108"
        Me.XrTableCell108.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell108.TextFormatString = "{0:c0}"
        Me.XrTableCell108.Weight = 0.77083330225034337R
        '
        'XrTableCell121
        '
        Me.XrTableCell121.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mrt].[TargetTodoIndex]")})
        Me.XrTableCell121.Name = "XrTableCell121"
        Me.XrTableCell121.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell121.StylePriority.UsePadding = False
        Me.XrTableCell121.StylePriority.UseTextAlignment = False
        Me.XrTableCell121.Text = "XrTableCell121"
        Me.XrTableCell121.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell121.TextFormatString = "{0:P0}"
        Me.XrTableCell121.Weight = 0.77083359753630429R
        '
        'XrTableRow12
        '
        Me.XrTableRow12.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell34, Me.XrTableCell35, Me.XrTableCell36, Me.XrTableCell173, Me.XrTableCell44, Me.XrTableCell57, Me.XrTableCell187, Me.XrTableCell148, Me.XrTableCell70, Me.XrTableCell83, Me.XrTableCell135, Me.XrTableCell96, Me.XrTableCell109, Me.XrTableCell122})
        Me.XrTableRow12.Name = "XrTableRow12"
        Me.XrTableRow12.Weight = 1.0R
        '
        'XrTableCell34
        '
        Me.XrTableCell34.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell34.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[Naam]")})
        Me.XrTableCell34.Name = "XrTableCell34"
        Me.XrTableCell34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell34.StylePriority.UseBackColor = False
        Me.XrTableCell34.StylePriority.UsePadding = False
        Me.XrTableCell34.Text = "XrTableCell34"
        Me.XrTableCell34.Weight = 1.0R
        '
        'XrTableCell35
        '
        Me.XrTableCell35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[HuurOmzet]")})
        Me.XrTableCell35.Name = "XrTableCell35"
        Me.XrTableCell35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell35.StylePriority.UsePadding = False
        Me.XrTableCell35.StylePriority.UseTextAlignment = False
        Me.XrTableCell35.Text = "XrTableCell35"
        Me.XrTableCell35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell35.TextFormatString = "{0:c0}"
        Me.XrTableCell35.Weight = 0.77083328247070302R
        '
        'XrTableCell36
        '
        Me.XrTableCell36.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[ReservationCount]")})
        Me.XrTableCell36.Name = "XrTableCell36"
        Me.XrTableCell36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell36.StylePriority.UsePadding = False
        Me.XrTableCell36.StylePriority.UseTextAlignment = False
        Me.XrTableCell36.Text = "XrTableCell36"
        Me.XrTableCell36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell36.Weight = 0.77083343505859373R
        '
        'XrTableCell173
        '
        Me.XrTableCell173.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[NumberOfNights]")})
        Me.XrTableCell173.Name = "XrTableCell173"
        Me.XrTableCell173.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell173.StylePriority.UsePadding = False
        Me.XrTableCell173.StylePriority.UseTextAlignment = False
        Me.XrTableCell173.Text = "XrTableCell173"
        Me.XrTableCell173.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell173.Weight = 0.77083343505859373R
        '
        'XrTableCell44
        '
        Me.XrTableCell44.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[HuurOmzetVorigJaar]")})
        Me.XrTableCell44.Name = "XrTableCell44"
        Me.XrTableCell44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell44.StylePriority.UsePadding = False
        Me.XrTableCell44.StylePriority.UseTextAlignment = False
        Me.XrTableCell44.Text = "XrTableCell44"
        Me.XrTableCell44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell44.TextFormatString = "{0:c0}"
        Me.XrTableCell44.Weight = 0.77083343505859384R
        '
        'XrTableCell57
        '
        Me.XrTableCell57.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[ReservationCountLastYear]")})
        Me.XrTableCell57.Name = "XrTableCell57"
        Me.XrTableCell57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell57.StylePriority.UsePadding = False
        Me.XrTableCell57.StylePriority.UseTextAlignment = False
        Me.XrTableCell57.Text = "XrTableCell57"
        Me.XrTableCell57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell57.Weight = 0.77083389282226538R
        '
        'XrTableCell187
        '
        Me.XrTableCell187.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[NumberOfNightsLastYear]")})
        Me.XrTableCell187.Name = "XrTableCell187"
        Me.XrTableCell187.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell187.StylePriority.UsePadding = False
        Me.XrTableCell187.StylePriority.UseTextAlignment = False
        Me.XrTableCell187.Text = "XrTableCell187"
        Me.XrTableCell187.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell187.Weight = 0.77083389282226538R
        '
        'XrTableCell148
        '
        Me.XrTableCell148.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell148.Name = "XrTableCell148"
        Me.XrTableCell148.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell148.StylePriority.UseBorders = False
        Me.XrTableCell148.StylePriority.UsePadding = False
        Me.XrTableCell148.StylePriority.UseTextAlignment = False
        Me.XrTableCell148.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell148.Weight = 0.15936908643094994R
        '
        'XrTableCell70
        '
        Me.XrTableCell70.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[VerschilBedrag]")})
        Me.XrTableCell70.Name = "XrTableCell70"
        Me.XrTableCell70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell70.StylePriority.UsePadding = False
        Me.XrTableCell70.StylePriority.UseTextAlignment = False
        Me.XrTableCell70.Text = "XrTableCell70"
        Me.XrTableCell70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell70.TextFormatString = "{0:c0}"
        Me.XrTableCell70.Weight = 0.77083308078587252R
        '
        'XrTableCell83
        '
        Me.XrTableCell83.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[VerschilIndex]")})
        Me.XrTableCell83.Name = "XrTableCell83"
        Me.XrTableCell83.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell83.StylePriority.UsePadding = False
        Me.XrTableCell83.StylePriority.UseTextAlignment = False
        Me.XrTableCell83.Text = "XrTableCell83"
        Me.XrTableCell83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell83.TextFormatString = "{0:P0}"
        Me.XrTableCell83.Weight = 0.77083330225034352R
        '
        'XrTableCell135
        '
        Me.XrTableCell135.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell135.Name = "XrTableCell135"
        Me.XrTableCell135.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell135.StylePriority.UseBorders = False
        Me.XrTableCell135.StylePriority.UsePadding = False
        Me.XrTableCell135.StylePriority.UseTextAlignment = False
        Me.XrTableCell135.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell135.Weight = 0.15937115343267716R
        '
        'XrTableCell96
        '
        Me.XrTableCell96.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[Target]")})
        Me.XrTableCell96.Name = "XrTableCell96"
        Me.XrTableCell96.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell96.StylePriority.UsePadding = False
        Me.XrTableCell96.StylePriority.UseTextAlignment = False
        Me.XrTableCell96.Text = "XrTableCell96"
        Me.XrTableCell96.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell96.TextFormatString = "{0:c0}"
        Me.XrTableCell96.Weight = 0.77083278549991148R
        '
        'XrTableCell109
        '
        Me.XrTableCell109.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[TargetTodoBedrag]")})
        Me.XrTableCell109.Name = "XrTableCell109"
        Me.XrTableCell109.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell109.StylePriority.UsePadding = False
        Me.XrTableCell109.StylePriority.UseTextAlignment = False
        Me.XrTableCell109.Text = "XrTableCell109"
        Me.XrTableCell109.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell109.TextFormatString = "{0:c0}"
        Me.XrTableCell109.Weight = 0.77083330225034337R
        '
        'XrTableCell122
        '
        Me.XrTableCell122.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Apr].[TargetTodoIndex]")})
        Me.XrTableCell122.Name = "XrTableCell122"
        Me.XrTableCell122.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell122.StylePriority.UsePadding = False
        Me.XrTableCell122.StylePriority.UseTextAlignment = False
    End Sub

End Class
