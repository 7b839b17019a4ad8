Partial Public Class HuurstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    'Opmerking: de volgende procedure is vereist voor de Ontwerper van Windows Forms
    'Kan worden gewijzigd via de Ontwerper van Windows Form.  
    'Wijzig dit niet via de code-editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'XrTableCell122
        '
        Me.XrTableCell122.Text = "XrTableCell122"
        Me.XrTableCell122.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell122.TextFormatString = "{0:P0}"
        Me.XrTableCell122.Weight = 0.7708335975363043
        '
        'XrTableRow11
        '
        Me.XrTableRow11.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell31, Me.XrTableCell32, Me.XrTableCell33, Me.XrTableCell174, Me.XrTableCell45, Me.XrTableCell58, Me.XrTableCell188, Me.XrTableCell149, Me.XrTableCell71, Me.XrTableCell84, Me.XrTableCell136, Me.XrTableCell97, Me.XrTableCell110, Me.XrTableCell123})
        Me.XrTableRow11.Name = "XrTableRow11"
        Me.XrTableRow11.Weight = 1.0R
        '
        'XrTableCell31
        '
        Me.XrTableCell31.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell31.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[Naam]")})
        Me.XrTableCell31.Name = "XrTableCell31"
        Me.XrTableCell31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell31.StylePriority.UseBackColor = False
        Me.XrTableCell31.StylePriority.UsePadding = False
        Me.XrTableCell31.Text = "XrTableCell31"
        Me.XrTableCell31.Weight = 1.0R
        '
        'XrTableCell32
        '
        Me.XrTableCell32.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[HuurOmzet]")})
        Me.XrTableCell32.Name = "XrTableCell32"
        Me.XrTableCell32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell32.StylePriority.UsePadding = False
        Me.XrTableCell32.StylePriority.UseTextAlignment = False
        Me.XrTableCell32.Text = "XrTableCell32"
        Me.XrTableCell32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell32.TextFormatString = "{0:c0}"
        Me.XrTableCell32.Weight = 0.770833282470703R
        '
        'XrTableCell33
        '
        Me.XrTableCell33.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[ReservationCount]")})
        Me.XrTableCell33.Name = "XrTableCell33"
        Me.XrTableCell33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell33.StylePriority.UsePadding = False
        Me.XrTableCell33.StylePriority.UseTextAlignment = False
        Me.XrTableCell33.Text = "XrTableCell33"
        Me.XrTableCell33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell33.Weight = 0.7708334350585937R
        '
        'XrTableCell174
        '
        Me.XrTableCell174.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[NumberOfNights]")})
        Me.XrTableCell174.Name = "XrTableCell174"
        Me.XrTableCell174.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell174.StylePriority.UsePadding = False
        Me.XrTableCell174.StylePriority.UseTextAlignment = False
        Me.XrTableCell174.Text = "XrTableCell174"
        Me.XrTableCell174.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell174.Weight = 0.7708334350585937R
        '
        'XrTableCell45
        '
        Me.XrTableCell45.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[HuurOmzetVorigJaar]")})
        Me.XrTableCell45.Name = "XrTableCell45"
        Me.XrTableCell45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell45.StylePriority.UsePadding = False
        Me.XrTableCell45.StylePriority.UseTextAlignment = False
        Me.XrTableCell45.Text = "XrTableCell45"
        Me.XrTableCell45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell45.TextFormatString = "{0:c0}"
        Me.XrTableCell45.Weight = 0.7708334350585938R
        '
        'XrTableCell58
        '
        Me.XrTableCell58.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[ReservationCountLastYear]")})
        Me.XrTableCell58.Name = "XrTableCell58"
        Me.XrTableCell58.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell58.StylePriority.UsePadding = False
        Me.XrTableCell58.StylePriority.UseTextAlignment = False
        Me.XrTableCell58.Text = "XrTableCell58"
        Me.XrTableCell58.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell58.Weight = 0.7708338928222654R
        '
        'XrTableCell188
        '
        Me.XrTableCell188.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[NumberOfNightsLastYear]")})
        Me.XrTableCell188.Name = "XrTableCell188"
        Me.XrTableCell188.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell188.StylePriority.UsePadding = False
        Me.XrTableCell188.StylePriority.UseTextAlignment = False
        Me.XrTableCell188.Text = "XrTableCell188"
        Me.XrTableCell188.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell188.Weight = 0.7708338928222654R
        '
        'XrTableCell149
        '
        Me.XrTableCell149.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell149.Name = "XrTableCell149"
        Me.XrTableCell149.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell149.StylePriority.UseBorders = False
        Me.XrTableCell149.StylePriority.UsePadding = False
        Me.XrTableCell149.StylePriority.UseTextAlignment = False
        Me.XrTableCell149.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell149.Weight = 0.15936908643094994R
        '
        'XrTableCell71
        '
        Me.XrTableCell71.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[VerschilBedrag]")})
        Me.XrTableCell71.Name = "XrTableCell71"
        Me.XrTableCell71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell71.StylePriority.UsePadding = False
        Me.XrTableCell71.StylePriority.UseTextAlignment = False
        Me.XrTableCell71.Text = "XrTableCell71"
        Me.XrTableCell71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell71.TextFormatString = "{0:c0}"
        Me.XrTableCell71.Weight = 0.7708330807858725R
        '
        'XrTableCell84
        '
        Me.XrTableCell84.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[VerschilIndex]")})
        Me.XrTableCell84.Name = "XrTableCell84"
        Me.XrTableCell84.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell84.StylePriority.UsePadding = False
        Me.XrTableCell84.StylePriority.UseTextAlignment = False
        Me.XrTableCell84.Text = "XrTableCell84"
        Me.XrTableCell84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell84.TextFormatString = "{0:P0}"
        Me.XrTableCell84.Weight = 0.7708333022503435R
        '
        'XrTableCell136
        '
        Me.XrTableCell136.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell136.Name = "XrTableCell136"
        Me.XrTableCell136.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell136.StylePriority.UseBorders = False
        Me.XrTableCell136.StylePriority.UsePadding = False
        Me.XrTableCell136.StylePriority.UseTextAlignment = False
        Me.XrTableCell136.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell136.Weight = 0.15937115343267716R
        '
        'XrTableCell97
        '
        Me.XrTableCell97.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[Target]")})
        Me.XrTableCell97.Name = "XrTableCell97"
        Me.XrTableCell97.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell97.StylePriority.UsePadding = False
        Me.XrTableCell97.StylePriority.UseTextAlignment = False
        Me.XrTableCell97.Text = "XrTableCell97"
        Me.XrTableCell97.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell97.TextFormatString = "{0:c0}"
        Me.XrTableCell97.Weight = 0.7708327854999115R
        '
        'XrTableCell110
        '
        Me.XrTableCell110.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[TargetTodoBedrag]")})
        Me.XrTableCell110.Name = "XrTableCell110"
        Me.XrTableCell110.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell110.StylePriority.UsePadding = False
        Me.XrTableCell110.StylePriority.UseTextAlignment = False
        Me.XrTableCell110.Text = "XrTableCell110"
        Me.XrTableCell110.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell110.TextFormatString = "{0:c0}"
        Me.XrTableCell110.Weight = 0.7708333022503433R
        '
        'XrTableCell123
        '
        Me.XrTableCell123.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mei].[TargetTodoIndex]")})
        Me.XrTableCell123.Name = "XrTableCell123"
        Me.XrTableCell123.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell123.StylePriority.UsePadding = False
        Me.XrTableCell123.StylePriority.UseTextAlignment = False
        Me.XrTableCell123.Text = "XrTableCell123"
        Me.XrTableCell123.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell123.TextFormatString = "{0:P0}"
        Me.XrTableCell123.Weight = 0.7708335975363043R
        '
        'XrTableRow10
        '
        Me.XrTableRow10.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell28, Me.XrTableCell29, Me.XrTableCell30, Me.XrTableCell175, Me.XrTableCell46, Me.XrTableCell59, Me.XrTableCell189, Me.XrTableCell150, Me.XrTableCell72, Me.XrTableCell85, Me.XrTableCell137, Me.XrTableCell98, Me.XrTableCell111, Me.XrTableCell124})
        Me.XrTableRow10.Name = "XrTableRow10"
        Me.XrTableRow10.Weight = 1.0R
        '
        'XrTableCell28
        '
        Me.XrTableCell28.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell28.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[Naam]")})
        Me.XrTableCell28.Name = "XrTableCell28"
        Me.XrTableCell28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell28.StylePriority.UseBackColor = False
        Me.XrTableCell28.StylePriority.UsePadding = False
        Me.XrTableCell28.Text = "XrTableCell28"
        Me.XrTableCell28.Weight = 1.0R
        '
        'XrTableCell29
        '
        Me.XrTableCell29.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[HuurOmzet]")})
        Me.XrTableCell29.Name = "XrTableCell29"
        Me.XrTableCell29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell29.StylePriority.UsePadding = False
        Me.XrTableCell29.StylePriority.UseTextAlignment = False
        Me.XrTableCell29.Text = "XrTableCell29"
        Me.XrTableCell29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell29.TextFormatString = "{0:c0}"
        Me.XrTableCell29.Weight = 0.770833282470703R
        '
        'XrTableCell30
        '
        Me.XrTableCell30.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[ReservationCount]")})
        Me.XrTableCell30.Name = "XrTableCell30"
        Me.XrTableCell30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell30.StylePriority.UsePadding = False
        Me.XrTableCell30.StylePriority.UseTextAlignment = False
        Me.XrTableCell30.Text = "XrTableCell30"
        Me.XrTableCell30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell30.Weight = 0.7708334350585937R
        '
        'XrTableCell175
        '
        Me.XrTableCell175.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[NumberOfNights]")})
        Me.XrTableCell175.Name = "XrTableCell175"
        Me.XrTableCell175.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell175.StylePriority.UsePadding = False
        Me.XrTableCell175.StylePriority.UseTextAlignment = False
        Me.XrTableCell175.Text = "XrTableCell175"
        Me.XrTableCell175.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell175.Weight = 0.7708334350585937R
        '
        'XrTableCell46
        '
        Me.XrTableCell46.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[HuurOmzetVorigJaar]")})
        Me.XrTableCell46.Name = "XrTableCell46"
        Me.XrTableCell46.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell46.StylePriority.UsePadding = False
        Me.XrTableCell46.StylePriority.UseTextAlignment = False
        Me.XrTableCell46.Text = "XrTableCell46"
        Me.XrTableCell46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell46.TextFormatString = "{0:c0}"
        Me.XrTableCell46.Weight = 0.7708334350585938R
        '
        'XrTableCell59
        '
        Me.XrTableCell59.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[ReservationCountLastYear]")})
        Me.XrTableCell59.Name = "XrTableCell59"
        Me.XrTableCell59.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell59.StylePriority.UsePadding = False
        Me.XrTableCell59.StylePriority.UseTextAlignment = False
        Me.XrTableCell59.Text = "XrTableCell59"
        Me.XrTableCell59.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell59.Weight = 0.7708338928222654R
        '
        'XrTableCell189
        '
        Me.XrTableCell189.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[NumberOfNightsLastYear]")})
        Me.XrTableCell189.Name = "XrTableCell189"
        Me.XrTableCell189.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell189.StylePriority.UsePadding = False
        Me.XrTableCell189.StylePriority.UseTextAlignment = False
        Me.XrTableCell189.Text = "XrTableCell189"
        Me.XrTableCell189.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell189.Weight = 0.7708338928222654R
        '
        'XrTableCell150
        '
        Me.XrTableCell150.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell150.Name = "XrTableCell150"
        Me.XrTableCell150.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell150.StylePriority.UseBorders = False
        Me.XrTableCell150.StylePriority.UsePadding = False
        Me.XrTableCell150.StylePriority.UseTextAlignment = False
        Me.XrTableCell150.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell150.Weight = 0.15936908643094994R
        '
        'XrTableCell72
        '
        Me.XrTableCell72.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[VerschilBedrag]")})
        Me.XrTableCell72.Name = "XrTableCell72"
        Me.XrTableCell72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell72.StylePriority.UsePadding = False
        Me.XrTableCell72.StylePriority.UseTextAlignment = False
        Me.XrTableCell72.Text = "XrTableCell72"
        Me.XrTableCell72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell72.TextFormatString = "{0:c0}"
        Me.XrTableCell72.Weight = 0.7708330807858725R
        '
        'XrTableCell85
        '
        Me.XrTableCell85.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[VerschilIndex]")})
        Me.XrTableCell85.Name = "XrTableCell85"
        Me.XrTableCell85.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell85.StylePriority.UsePadding = False
        Me.XrTableCell85.StylePriority.UseTextAlignment = False
        Me.XrTableCell85.Text = "XrTableCell85"
        Me.XrTableCell85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell85.TextFormatString = "{0:P0}"
        Me.XrTableCell85.Weight = 0.7708333022503435R
        '
        'XrTableCell137
        '
        Me.XrTableCell137.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell137.Name = "XrTableCell137"
        Me.XrTableCell137.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell137.StylePriority.UseBorders = False
        Me.XrTableCell137.StylePriority.UsePadding = False
        Me.XrTableCell137.StylePriority.UseTextAlignment = False
        Me.XrTableCell137.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell137.Weight = 0.15937115343267716R
        '
        'XrTableCell98
        '
        Me.XrTableCell98.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[Target]")})
        Me.XrTableCell98.Name = "XrTableCell98"
        Me.XrTableCell98.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell98.StylePriority.UsePadding = False
        Me.XrTableCell98.StylePriority.UseTextAlignment = False
        Me.XrTableCell98.Text = "XrTableCell98"
        Me.XrTableCell98.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell98.TextFormatString = "{0:c0}"
        Me.XrTableCell98.Weight = 0.7708327854999115R
        '
        'XrTableCell111
        '
        Me.XrTableCell111.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[TargetTodoBedrag]")})
        Me.XrTableCell111.Name = "XrTableCell111"
        Me.XrTableCell111.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell111.StylePriority.UsePadding = False
        Me.XrTableCell111.StylePriority.UseTextAlignment = False
        Me.XrTableCell111.Text = "XrTableCell111"
        Me.XrTableCell111.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell111.TextFormatString = "{0:c0}"
        Me.XrTableCell111.Weight = 0.7708333022503433R
        '
        'XrTableCell124
        '
        Me.XrTableCell124.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jun].[TargetTodoIndex]")})
        Me.XrTableCell124.Name = "XrTableCell124"
        Me.XrTableCell124.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell124.StylePriority.UsePadding = False
        Me.XrTableCell124.StylePriority.UseTextAlignment = False
        Me.XrTableCell124.Text = "XrTableCell124"
        Me.XrTableCell124.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell124.TextFormatString = "{0:P0}"
        Me.XrTableCell124.Weight = 0.7708335975363043R
        '
        'XrTableRow9
        '
        Me.XrTableRow9.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell25, Me.XrTableCell26, Me.XrTableCell27, Me.XrTableCell176, Me.XrTableCell47, Me.XrTableCell60, Me.XrTableCell190, Me.XrTableCell151, Me.XrTableCell73, Me.XrTableCell86, Me.XrTableCell138, Me.XrTableCell99, Me.XrTableCell112, Me.XrTableCell125})
        Me.XrTableRow9.Name = "XrTableRow9"
        Me.XrTableRow9.Weight = 1.0R
        '
        'XrTableCell25
        '
        Me.XrTableCell25.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell25.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[Naam]")})
        Me.XrTableCell25.Name = "XrTableCell25"
        Me.XrTableCell25.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell25.StylePriority.UseBackColor = False
        Me.XrTableCell25.StylePriority.UsePadding = False
        Me.XrTableCell25.Text = "XrTableCell25"
        Me.XrTableCell25.Weight = 1.0R
        '
        'XrTableCell26
        '
        Me.XrTableCell26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[HuurOmzet]")})
        Me.XrTableCell26.Name = "XrTableCell26"
        Me.XrTableCell26.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell26.StylePriority.UsePadding = False
        Me.XrTableCell26.StylePriority.UseTextAlignment = False
        Me.XrTableCell26.Text = "XrTableCell26"
        Me.XrTableCell26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell26.TextFormatString = "{0:c0}"
        Me.XrTableCell26.Weight = 0.770833282470703R
        '
        'XrTableCell27
        '
        Me.XrTableCell27.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[ReservationCount]")})
        Me.XrTableCell27.Name = "XrTableCell27"
        Me.XrTableCell27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell27.StylePriority.UsePadding = False
        Me.XrTableCell27.StylePriority.UseTextAlignment = False
        Me.XrTableCell27.Text = "XrTableCell27"
        Me.XrTableCell27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell27.Weight = 0.7708334350585937R
        '
        'XrTableCell176
        '
        Me.XrTableCell176.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[NumberOfNights]")})
        Me.XrTableCell176.Name = "XrTableCell176"
        Me.XrTableCell176.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell176.StylePriority.UsePadding = False
        Me.XrTableCell176.StylePriority.UseTextAlignment = False
        Me.XrTableCell176.Text = "XrTableCell176"
        Me.XrTableCell176.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell176.Weight = 0.7708334350585937R
        '
        'XrTableCell47
        '
        Me.XrTableCell47.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[HuurOmzetVorigJaar]")})
        Me.XrTableCell47.Name = "XrTableCell47"
        Me.XrTableCell47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell47.StylePriority.UsePadding = False
        Me.XrTableCell47.StylePriority.UseTextAlignment = False
        Me.XrTableCell47.Text = "XrTableCell47"
        Me.XrTableCell47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell47.TextFormatString = "{0:c0}"
        Me.XrTableCell47.Weight = 0.7708334350585938R
        '
        'XrTableCell60
        '
        Me.XrTableCell60.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[ReservationCountLastYear]")})
        Me.XrTableCell60.Name = "XrTableCell60"
        Me.XrTableCell60.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell60.StylePriority.UsePadding = False
        Me.XrTableCell60.StylePriority.UseTextAlignment = False
        Me.XrTableCell60.Text = "XrTableCell60"
        Me.XrTableCell60.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell60.Weight = 0.7708338928222654R
        '
        'XrTableCell190
        '
        Me.XrTableCell190.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[NumberOfNightsLastYear]")})
        Me.XrTableCell190.Name = "XrTableCell190"
        Me.XrTableCell190.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell190.StylePriority.UsePadding = False
        Me.XrTableCell190.StylePriority.UseTextAlignment = False
        Me.XrTableCell190.Text = "XrTableCell190"
        Me.XrTableCell190.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell190.Weight = 0.7708338928222654R
        '
        'XrTableCell151
        '
        Me.XrTableCell151.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell151.Name = "XrTableCell151"
        Me.XrTableCell151.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell151.StylePriority.UseBorders = False
        Me.XrTableCell151.StylePriority.UsePadding = False
        Me.XrTableCell151.StylePriority.UseTextAlignment = False
        Me.XrTableCell151.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell151.Weight = 0.15936908643094994R
        '
        'XrTableCell73
        '
        Me.XrTableCell73.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[VerschilBedrag]")})
        Me.XrTableCell73.Name = "XrTableCell73"
        Me.XrTableCell73.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell73.StylePriority.UsePadding = False
        Me.XrTableCell73.StylePriority.UseTextAlignment = False
        Me.XrTableCell73.Text = "XrTableCell73"
        Me.XrTableCell73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell73.TextFormatString = "{0:c0}"
        Me.XrTableCell73.Weight = 0.7708330807858725R
        '
        'XrTableCell86
        '
        Me.XrTableCell86.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[VerschilIndex]")})
        Me.XrTableCell86.Name = "XrTableCell86"
        Me.XrTableCell86.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell86.StylePriority.UsePadding = False
        Me.XrTableCell86.StylePriority.UseTextAlignment = False
        Me.XrTableCell86.Text = "XrTableCell86"
        Me.XrTableCell86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell86.TextFormatString = "{0:P0}"
        Me.XrTableCell86.Weight = 0.7708333022503435R
        '
        'XrTableCell138
        '
        Me.XrTableCell138.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell138.Name = "XrTableCell138"
        Me.XrTableCell138.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell138.StylePriority.UseBorders = False
        Me.XrTableCell138.StylePriority.UsePadding = False
        Me.XrTableCell138.StylePriority.UseTextAlignment = False
        Me.XrTableCell138.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell138.Weight = 0.15937115343267716R
        '
        'XrTableCell99
        '
        Me.XrTableCell99.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[Target]")})
        Me.XrTableCell99.Name = "XrTableCell99"
        Me.XrTableCell99.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell99.StylePriority.UsePadding = False
        Me.XrTableCell99.StylePriority.UseTextAlignment = False
        Me.XrTableCell99.Text = "XrTableCell99"
        Me.XrTableCell99.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell99.TextFormatString = "{0:c0}"
        Me.XrTableCell99.Weight = 0.7708327854999115R
        '
        'XrTableCell112
        '
        Me.XrTableCell112.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[TargetTodoBedrag]")})
        Me.XrTableCell112.Name = "XrTableCell112"
        Me.XrTableCell112.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell112.StylePriority.UsePadding = False
        Me.XrTableCell112.StylePriority.UseTextAlignment = False
        Me.XrTableCell112.Text = "XrTableCell112"
        Me.XrTableCell112.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell112.TextFormatString = "{0:c0}"
        Me.XrTableCell112.Weight = 0.7708333022503433R
        '
        'XrTableCell125
        '
        Me.XrTableCell125.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Jul].[TargetTodoIndex]")})
        Me.XrTableCell125.Name = "XrTableCell125"
        Me.XrTableCell125.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell125.StylePriority.UsePadding = False
        Me.XrTableCell125.StylePriority.UseTextAlignment = False
        Me.XrTableCell125.Text = "XrTableCell125"
        Me.XrTableCell125.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell125.TextFormatString = "{0:P0}"
        Me.XrTableCell125.Weight = 0.7708335975363043R
        '
        'XrTableRow6
        '
        Me.XrTableRow6.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell16, Me.XrTableCell17, Me.XrTableCell18, Me.XrTableCell177, Me.XrTableCell48, Me.XrTableCell61, Me.XrTableCell191, Me.XrTableCell152, Me.XrTableCell74, Me.XrTableCell87, Me.XrTableCell139, Me.XrTableCell100, Me.XrTableCell113, Me.XrTableCell126})
        Me.XrTableRow6.Name = "XrTableRow6"
        Me.XrTableRow6.Weight = 1.0R
        '
        'XrTableCell16
        '
        Me.XrTableCell16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[Naam]")})
        Me.XrTableCell16.Name = "XrTableCell16"
        Me.XrTableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell16.StylePriority.UseBackColor = False
        Me.XrTableCell16.StylePriority.UsePadding = False
        Me.XrTableCell16.Text = "XrTableCell16"
        Me.XrTableCell16.Weight = 1.0R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[HuurOmzet]")})
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell17.StylePriority.UsePadding = False
        Me.XrTableCell17.StylePriority.UseTextAlignment = False
        Me.XrTableCell17.Text = "XrTableCell17"
        Me.XrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell17.TextFormatString = "{0:c0}"
        Me.XrTableCell17.Weight = 0.770833282470703R
        '
        'XrTableCell18
        '
        Me.XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[ReservationCount]")})
        Me.XrTableCell18.Name = "XrTableCell18"
        Me.XrTableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell18.StylePriority.UsePadding = False
        Me.XrTableCell18.StylePriority.UseTextAlignment = False
        Me.XrTableCell18.Text = "XrTableCell18"
        Me.XrTableCell18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell18.Weight = 0.7708334350585937R
        '
        'XrTableCell177
        '
        Me.XrTableCell177.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[NumberOfNights]")})
        Me.XrTableCell177.Name = "XrTableCell177"
        Me.XrTableCell177.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell177.StylePriority.UsePadding = False
        Me.XrTableCell177.StylePriority.UseTextAlignment = False
        Me.XrTableCell177.Text = "XrTableCell177"
        Me.XrTableCell177.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell177.Weight = 0.7708334350585937R
        '
        'XrTableCell48
        '
        Me.XrTableCell48.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[HuurOmzetVorigJaar]")})
        Me.XrTableCell48.Name = "XrTableCell48"
        Me.XrTableCell48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell48.StylePriority.UsePadding = False
        Me.XrTableCell48.StylePriority.UseTextAlignment = False
        Me.XrTableCell48.Text = "XrTableCell48"
        Me.XrTableCell48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell48.TextFormatString = "{0:c0}"
        Me.XrTableCell48.Weight = 0.7708334350585938R
        '
        'XrTableCell61
        '
        Me.XrTableCell61.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[ReservationCountLastYear]")})
        Me.XrTableCell61.Name = "XrTableCell61"
        Me.XrTableCell61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell61.StylePriority.UsePadding = False
        Me.XrTableCell61.StylePriority.UseTextAlignment = False
        Me.XrTableCell61.Text = "XrTableCell61"
        Me.XrTableCell61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell61.Weight = 0.7708338928222654R
        '
        'XrTableCell191
        '
        Me.XrTableCell191.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aug].[NumberOfNightsLastYear]")})
        Me.XrTableCell191.Name = "XrTableCell191"
        Me.XrTableCell191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell191.StylePriority.UsePadding = False
        Me.XrTableCell191.StylePriority.UseTextAlignment = False
        Me.XrTableCell191.Text = "XrTableCell191"
        Me.XrTableCell191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell191.Weight = 0.7708338928222654R
        '
        'XrTableCell152
        '
        Me.XrTableCell152.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrTableCell152.Name = "XrTableCell152"
        Me.XrTableCell152.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell152.StylePriority.UseBorders = False
        Me.XrTableCell152.StylePriority.UsePadding = False
        Me.XrTableCell152.StylePriority.UseTextAlignment = False
        Me.XrTableCell152.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell152.Weight = 0.15936908643094994R
    End Sub

End Class
