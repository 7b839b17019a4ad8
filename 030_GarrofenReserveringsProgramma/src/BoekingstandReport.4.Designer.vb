Partial Public Class BoekingstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()

        Me.XrTableCell116.StylePriority.UseTextAlignment = False
        Me.XrTableCell116.Text = "XrTableCell116"
        Me.XrTableCell116.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell116.TextFormatString = "{0:c0}"
        Me.XrTableCell116.Weight = 0.7708333022503433R
        '
        'XrTableCell129
        '
        Me.XrTableCell129.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Nov].[TargetTodoIndex]")})
        Me.XrTableCell129.Name = "XrTableCell129"
        Me.XrTableCell129.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell129.StylePriority.UsePadding = False
        Me.XrTableCell129.StylePriority.UseTextAlignment = False
        Me.XrTableCell129.Text = "XrTableCell129"
        Me.XrTableCell129.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell129.TextFormatString = "{0:P0}"
        Me.XrTableCell129.Weight = 0.7708335975363043R
        '
        'XrTableRow3
        '
        Me.XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell7, Me.XrTableCell8, Me.XrTableCell9, Me.XrTableCell181, Me.XrTableCell52, Me.XrTableCell65, Me.XrTableCell195, Me.XrTableCell156, Me.XrTableCell78, Me.XrTableCell91, Me.XrTableCell143, Me.XrTableCell104, Me.XrTableCell117, Me.XrTableCell130})
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.Weight = 1.0R
        '
        'XrTableCell7
        '
        Me.XrTableCell7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[Naam]")})
        Me.XrTableCell7.Name = "XrTableCell7"
        Me.XrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell7.StylePriority.UseBackColor = False
        Me.XrTableCell7.StylePriority.UsePadding = False
        Me.XrTableCell7.Text = "XrTableCell7"
        Me.XrTableCell7.Weight = 1.0R
        '
        'XrTableCell8
        '
        Me.XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[HuurOmzet]")})
        Me.XrTableCell8.Name = "XrTableCell8"
        Me.XrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell8.StylePriority.UsePadding = False
        Me.XrTableCell8.StylePriority.UseTextAlignment = False
        Me.XrTableCell8.Text = "XrTableCell8"
        Me.XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell8.TextFormatString = "{0:c0}"
        Me.XrTableCell8.Weight = 0.770833282470703R
        '
        'XrTableCell9
        '
        Me.XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[HuurEigenaren]")})
        Me.XrTableCell9.Name = "XrTableCell9"
        Me.XrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell9.StylePriority.UsePadding = False
        Me.XrTableCell9.StylePriority.UseTextAlignment = False
        Me.XrTableCell9.Text = "XrTableCell9"
        Me.XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell9.TextFormatString = "{0:c0}"
        Me.XrTableCell9.Weight = 0.7708334350585937R
        '
        'XrTableCell181
        '
        Me.XrTableCell181.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[Totaal]")})
        Me.XrTableCell181.Name = "XrTableCell181"
        Me.XrTableCell181.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell181.StylePriority.UsePadding = False
        Me.XrTableCell181.StylePriority.UseTextAlignment = False
        Me.XrTableCell181.Text = "XrTableCell181"
        Me.XrTableCell181.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell181.TextFormatString = "{0:c0}"
        Me.XrTableCell181.Weight = 0.7708334350585937R
        '
        'XrTableCell52
        '
        Me.XrTableCell52.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[HuurOmzetVorigJaar]")})
        Me.XrTableCell52.Name = "XrTableCell52"
        Me.XrTableCell52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell52.StylePriority.UsePadding = False
        Me.XrTableCell52.StylePriority.UseTextAlignment = False
        Me.XrTableCell52.Text = "XrTableCell52"
        Me.XrTableCell52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell52.TextFormatString = "{0:c0}"
        Me.XrTableCell52.Weight = 0.7708334350585938R
        '
        'XrTableCell65
        '
        Me.XrTableCell65.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[HuurEigenarenVorigJaar]")})
        Me.XrTableCell65.Name = "XrTableCell65"
        Me.XrTableCell65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell65.StylePriority.UsePadding = False
        Me.XrTableCell65.StylePriority.UseTextAlignment = False
        Me.XrTableCell65.Text = "XrTableCell65"
        Me.XrTableCell65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell65.TextFormatString = "{0:c0}"
        Me.XrTableCell65.Weight = 0.7708338928222654R
        '
        'XrTableCell195
        '
        Me.XrTableCell195.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[TotaalVorigJaar]")})
        Me.XrTableCell195.Name = "XrTableCell195"
        Me.XrTableCell195.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell195.StylePriority.UsePadding = False
        Me.XrTableCell195.StylePriority.UseTextAlignment = False
        Me.XrTableCell195.Text = "XrTableCell195"
        Me.XrTableCell195.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell195.TextFormatString = "{0:c0}"
        Me.XrTableCell195.Weight = 0.7708338928222654R
        '
        'XrTableCell156
        '
        Me.XrTableCell156.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell156.Name = "XrTableCell156"
        Me.XrTableCell156.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell156.StylePriority.UseBorders = False
        Me.XrTableCell156.StylePriority.UsePadding = False
        Me.XrTableCell156.StylePriority.UseTextAlignment = False
        Me.XrTableCell156.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell156.Weight = 0.15936908643094994R
        '
        'XrTableCell78
        '
        Me.XrTableCell78.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[VerschilBedrag]")})
        Me.XrTableCell78.Name = "XrTableCell78"
        Me.XrTableCell78.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell78.StylePriority.UsePadding = False
        Me.XrTableCell78.StylePriority.UseTextAlignment = False
        Me.XrTableCell78.Text = "XrTableCell78"
        Me.XrTableCell78.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell78.TextFormatString = "{0:c0}"
        Me.XrTableCell78.Weight = 0.7708330807858725R
        '
        'XrTableCell91
        '
        Me.XrTableCell91.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[VerschilIndex]")})
        Me.XrTableCell91.Name = "XrTableCell91"
        Me.XrTableCell91.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell91.StylePriority.UsePadding = False
        Me.XrTableCell91.StylePriority.UseTextAlignment = False
        Me.XrTableCell91.Text = "XrTableCell91"
        Me.XrTableCell91.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell91.TextFormatString = "{0:P0}"
        Me.XrTableCell91.Weight = 0.7708333022503435R
        '
        'XrTableCell143
        '
        Me.XrTableCell143.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell143.Name = "XrTableCell143"
        Me.XrTableCell143.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell143.StylePriority.UseBorders = False
        Me.XrTableCell143.StylePriority.UsePadding = False
        Me.XrTableCell143.StylePriority.UseTextAlignment = False
        Me.XrTableCell143.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell143.Weight = 0.15937115343267716R
        '
        'XrTableCell104
        '
        Me.XrTableCell104.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[Target]")})
        Me.XrTableCell104.Name = "XrTableCell104"
        Me.XrTableCell104.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell104.StylePriority.UsePadding = False
        Me.XrTableCell104.StylePriority.UseTextAlignment = False
        Me.XrTableCell104.Text = "XrTableCell104"
        Me.XrTableCell104.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell104.TextFormatString = "{0:c0}"
        Me.XrTableCell104.Weight = 0.7708327854999115R
        '
        'XrTableCell117
        '
        Me.XrTableCell117.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[TargetTodoBedrag]")})
        Me.XrTableCell117.Name = "XrTableCell117"
        Me.XrTableCell117.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell117.StylePriority.UsePadding = False
        Me.XrTableCell117.StylePriority.UseTextAlignment = False
        Me.XrTableCell117.Text = "XrTableCell117"
        Me.XrTableCell117.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell117.TextFormatString = "{0:c0}"
        Me.XrTableCell117.Weight = 0.7708333022503433R
        '
        'XrTableCell130
        '
        Me.XrTableCell130.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Dec].[TargetTodoIndex]")})
        Me.XrTableCell130.Name = "XrTableCell130"
        Me.XrTableCell130.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell130.StylePriority.UsePadding = False
        Me.XrTableCell130.StylePriority.UseTextAlignment = False
        Me.XrTableCell130.Text = "XrTableCell130"
        Me.XrTableCell130.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell130.TextFormatString = "{0:P0}"
        Me.XrTableCell130.Weight = 0.7708335975363043R
        '
        'XrTableRow14
        '
        Me.XrTableRow14.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell157, Me.XrTableCell158, Me.XrTableCell159, Me.XrTableCell160, Me.XrTableCell161, Me.XrTableCell162, Me.XrTableCell163, Me.XrTableCell164, Me.XrTableCell165, Me.XrTableCell166, Me.XrTableCell167, Me.XrTableCell168, Me.XrTableCell182, Me.XrTableCell196})
        Me.XrTableRow14.Name = "XrTableRow14"
        Me.XrTableRow14.Weight = 1.0R
        '
        'XrTableCell157
        '
        Me.XrTableCell157.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell157.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[Naam]")})
        Me.XrTableCell157.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTableCell157.Name = "XrTableCell157"
        Me.XrTableCell157.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell157.StylePriority.UseBackColor = False
        Me.XrTableCell157.StylePriority.UseFont = False
        Me.XrTableCell157.StylePriority.UsePadding = False
        Me.XrTableCell157.Text = "XrTableCell157"
        Me.XrTableCell157.Weight = 1.0R
        '
        'XrTableCell158
        '
        Me.XrTableCell158.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[HuurOmzet]")})
        Me.XrTableCell158.Name = "XrTableCell158"
        Me.XrTableCell158.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell158.StylePriority.UsePadding = False
        Me.XrTableCell158.StylePriority.UseTextAlignment = False
        Me.XrTableCell158.Text = "XrTableCell158"
        Me.XrTableCell158.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell158.TextFormatString = "{0:c0}"
        Me.XrTableCell158.Weight = 0.770833282470703R
        '
        'XrTableCell159
        '
        Me.XrTableCell159.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[HuurEigenaren]")})
        Me.XrTableCell159.Name = "XrTableCell159"
        Me.XrTableCell159.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell159.StylePriority.UsePadding = False
        Me.XrTableCell159.StylePriority.UseTextAlignment = False
        Me.XrTableCell159.Text = "XrTableCell159"
        Me.XrTableCell159.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell159.TextFormatString = "{0:c0}"
        Me.XrTableCell159.Weight = 0.7708334350585937R
        '
        'XrTableCell160
        '
        Me.XrTableCell160.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[Totaal]")})
        Me.XrTableCell160.Name = "XrTableCell160"
        Me.XrTableCell160.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell160.StylePriority.UsePadding = False
        Me.XrTableCell160.StylePriority.UseTextAlignment = False
        Me.XrTableCell160.Text = "XrTableCell160"
        Me.XrTableCell160.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell160.TextFormatString = "{0:c0}"
        Me.XrTableCell160.Weight = 0.7708334350585937R
        '
        'XrTableCell161
        '
        Me.XrTableCell161.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[HuurOmzetVorigJaar]")})
        Me.XrTableCell161.Name = "XrTableCell161"
        Me.XrTableCell161.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell161.StylePriority.UsePadding = False
        Me.XrTableCell161.StylePriority.UseTextAlignment = False
        Me.XrTableCell161.Text = "XrTableCell161"
        Me.XrTableCell161.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell161.TextFormatString = "{0:c0}"
        Me.XrTableCell161.Weight = 0.7708334350585938R
        '
        'XrTableCell162
        '
        Me.XrTableCell162.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[HuurEigenarenVorigJaar]")})
        Me.XrTableCell162.Name = "XrTableCell162"
        Me.XrTableCell162.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell162.StylePriority.UsePadding = False
        Me.XrTableCell162.StylePriority.UseTextAlignment = False
        Me.XrTableCell162.Text = "XrTableCell162"
        Me.XrTableCell162.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell162.TextFormatString = "{0:c0}"
        Me.XrTableCell162.Weight = 0.7708338928222654R
        '
        'XrTableCell163
        '
        Me.XrTableCell163.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[TotaalVorigJaar]")})
        Me.XrTableCell163.Name = "XrTableCell163"
        Me.XrTableCell163.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell163.StylePriority.UsePadding = False
        Me.XrTableCell163.StylePriority.UseTextAlignment = False
        Me.XrTableCell163.Text = "XrTableCell163"
        Me.XrTableCell163.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell163.TextFormatString = "{0:c0}"
        Me.XrTableCell163.Weight = 0.7708338928222654R
        '
        'XrTableCell164
        '
        Me.XrTableCell164.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell164.Name = "XrTableCell164"
        Me.XrTableCell164.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell164.StylePriority.UseBorders = False
        Me.XrTableCell164.StylePriority.UsePadding = False
        Me.XrTableCell164.StylePriority.UseTextAlignment = False
        Me.XrTableCell164.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell164.Weight = 0.15936908643094994R
        '
        'XrTableCell165
        '
        Me.XrTableCell165.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[VerschilBedrag]")})
        Me.XrTableCell165.Name = "XrTableCell165"
        Me.XrTableCell165.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell165.StylePriority.UsePadding = False
        Me.XrTableCell165.StylePriority.UseTextAlignment = False
        Me.XrTableCell165.Text = "XrTableCell165"
        Me.XrTableCell165.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell165.TextFormatString = "{0:c0}"
        Me.XrTableCell165.Weight = 0.7708330807858725R
        '
        'XrTableCell166
        '
        Me.XrTableCell166.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[VerschilIndex]")})
        Me.XrTableCell166.Name = "XrTableCell166"
        Me.XrTableCell166.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell166.StylePriority.UsePadding = False
        Me.XrTableCell166.StylePriority.UseTextAlignment = False
        Me.XrTableCell166.Text = "XrTableCell166"
        Me.XrTableCell166.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell166.TextFormatString = "{0:P0}"
        Me.XrTableCell166.Weight = 0.7708333022503435R
        '
        'XrTableCell167
        '
        Me.XrTableCell167.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell167.Name = "XrTableCell167"
        Me.XrTableCell167.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell167.StylePriority.UseBorders = False
        Me.XrTableCell167.StylePriority.UsePadding = False
        Me.XrTableCell167.StylePriority.UseTextAlignment = False
        Me.XrTableCell167.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell167.Weight = 0.15937115343267716R
        '
        'XrTableCell168
        '
        Me.XrTableCell168.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[Target]")})
        Me.XrTableCell168.Name = "XrTableCell168"
        Me.XrTableCell168.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell168.StylePriority.UsePadding = False
        Me.XrTableCell168.StylePriority.UseTextAlignment = False
        Me.XrTableCell168.Text = "XrTableCell168"
        Me.XrTableCell168.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell168.TextFormatString = "{0:c0}"
        Me.XrTableCell168.Weight = 0.7708327854999115R
        '
        'XrTableCell182
        '
        Me.XrTableCell182.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[TargetTodoBedrag]")})
        Me.XrTableCell182.Name = "XrTableCell182"
        Me.XrTableCell182.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell182.StylePriority.UsePadding = False
        Me.XrTableCell182.StylePriority.UseTextAlignment = False
        Me.XrTableCell182.Text = "XrTableCell182"
        Me.XrTableCell182.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell182.TextFormatString = "{0:c0}"
        Me.XrTableCell182.Weight = 0.7708333022503433R
        '
        'XrTableCell196
        '
        Me.XrTableCell196.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Totaal].[TargetTodoIndex]")})
        Me.XrTableCell196.Name = "XrTableCell196"
        Me.XrTableCell196.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell196.StylePriority.UsePadding = False
        Me.XrTableCell196.StylePriority.UseTextAlignment = False
        Me.XrTableCell196.Text = "XrTableCell196"
        Me.XrTableCell196.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell196.TextFormatString = "{0:P0}"
        Me.XrTableCell196.Weight = 0.7708335975363043R
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 37.5!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 40.55566!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel1})
        Me.PageHeader.HeightF = 36.38889!
        Me.PageHeader.Name = "PageHeader"
        '
        'XrPanel1
        '
        Me.XrPanel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrPanel1.BorderColor = System.Drawing.Color.DimGray
        Me.XrPanel1.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel1})
        Me.XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel1.Name = "XrPanel1"
        Me.XrPanel1.SizeF = New System.Drawing.SizeF(900.0!, 36.38889!)
        Me.XrPanel1.StylePriority.UseBackColor = False
        Me.XrPanel1.StylePriority.UseBorderColor = False
        Me.XrPanel1.StylePriority.UseBorders = False
        '
        'XrLabel1
        '
        Me.XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 14.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(469.4444!, 24.44445!)
        Me.XrLabel1.StylePriority.UseBackColor = False
        Me.XrLabel1.StylePriority.UseBorders = False
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.Text = "Boekingstand [Groepnaam]"
        '
        'Jaar
        '
        Me.Jaar.Description = "Jaar"
        Me.Jaar.Name = "Jaar"
        Me.Jaar.Type = GetType(Integer)
        Me.Jaar.ValueInfo = "2018"
        '
        'VorigJaar
        '
        Me.VorigJaar.Expression = "[Parameters].[Jaar] - 1"
        Me.VorigJaar.Name = "VorigJaar"
        '
        'Ditjaar
        '
        Me.Ditjaar.Expression = "[Parameters].[Jaar]"
        Me.Ditjaar.Name = "Ditjaar"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox2, Me.XrPageInfo1, Me.XrPageInfo2})
        Me.PageFooter.HeightF = 49.44441!
        Me.PageFooter.Name = "PageFooter"
        '
        'XrPictureBox2
        '
        Me.XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(10.00002!, 10.00002!)
        Me.XrPictureBox2.Name = "XrPictureBox2"
        Me.XrPictureBox2.SizeF = New System.Drawing.SizeF(88.54166!, 30.0!)
        Me.XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.Squeeze
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(343.3889!, 23.0!)
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        '
        'XrPageInfo2
        '
        Me.XrPageInfo2.LocationFloat = New DevExpress.Utils.PointFloat(731.9453!, 23.0!)
        Me.XrPageInfo2.Name = "XrPageInfo2"
        Me.XrPageInfo2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrPageInfo2.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
        Me.XrPageInfo2.StylePriority.UseTextAlignment = False
        Me.XrPageInfo2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        Me.XrPageInfo2.TextFormatString = "Pagina {0} van {1}"
        '
        'SelectedGroups
        '
        Me.SelectedGroups.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.SelectedGroups.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.SelectedGroups.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.SelectedGroups.Name = "SelectedGroups"
        Me.SelectedGroups.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.SelectedGroups.SizeF = New System.Drawing.SizeF(900.0!, 17.02777!)
        Me.SelectedGroups.StylePriority.UseBackColor = False
        Me.SelectedGroups.StylePriority.UseBorders = False
        Me.SelectedGroups.StylePriority.UseFont = False
        Me.SelectedGroups.StylePriority.UseTextAlignment = False
        Me.SelectedGroups.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.SelectedGroups})
        Me.ReportHeader.HeightF = 17.02777!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'BoekingstandReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.PageHeader, Me.PageFooter, Me.ReportHeader})
        Me.CalculatedFields.AddRange(New DevExpress.XtraReports.UI.CalculatedField() {Me.VorigJaar, Me.Ditjaar})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
        Me.DataSource = Me.ObjectDataSource1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
        Me.Landscape = True
        Me.Margins = New DevExpress.Drawing.DXMargins(100.0!, 100.0!, 38.0!, 41.0!)
        Me.PageHeight = 827
        Me.PageWidth = 1169
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Jaar})
        Me.Version = "21.1"
        CType(Me.XrChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
