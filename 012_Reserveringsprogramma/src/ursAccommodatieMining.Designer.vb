Partial Class ursAccommodatieMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim ChartControlCommandGalleryItemGroup1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DColumn()
        Dim CreateBarChartItem1 As DevExpress.XtraCharts.UI.CreateBarChartItem = New DevExpress.XtraCharts.UI.CreateBarChartItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ursAccommodatieMining))
        Dim CreateFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedBarChartItem()
        Dim CreateSideBySideFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBarChartItem()
        Dim CreateSideBySideStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideStackedBarChartItem()
        Dim CreateStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateStackedBarChartItem()
        Dim ChartControlCommandGalleryItemGroup2 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DColumn()
        Dim CreateBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateBar3DChartItem = New DevExpress.XtraCharts.UI.CreateBar3DChartItem()
        Dim CreateFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedBar3DChartItem()
        Dim CreateManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreateManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreateManhattanBarChartItem()
        Dim CreateSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBar3DChartItem()
        Dim CreateSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideStackedBar3DChartItem()
        Dim CreateStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroup3 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupCylinderColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupCylinderColumn()
        Dim CreateCylinderBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderBar3DChartItem()
        Dim CreateCylinderFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderFullStackedBar3DChartItem()
        Dim CreateCylinderManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreateCylinderManhattanBarChartItem()
        Dim CreateCylinderSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderSideBySideFullStackedBar3DChartItem()
        Dim CreateCylinderSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderSideBySideStackedBar3DChartItem()
        Dim CreateCylinderStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroup4 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupConeColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupConeColumn()
        Dim CreateConeBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeBar3DChartItem()
        Dim CreateConeFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeFullStackedBar3DChartItem()
        Dim CreateConeManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreateConeManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreateConeManhattanBarChartItem()
        Dim CreateConeSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeSideBySideFullStackedBar3DChartItem()
        Dim CreateConeSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeSideBySideStackedBar3DChartItem()
        Dim CreateConeStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroup5 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPyramidColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPyramidColumn()
        Dim CreatePyramidBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidBar3DChartItem()
        Dim CreatePyramidFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidFullStackedBar3DChartItem()
        Dim CreatePyramidManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreatePyramidManhattanBarChartItem()
        Dim CreatePyramidSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidSideBySideFullStackedBar3DChartItem()
        Dim CreatePyramidSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidSideBySideStackedBar3DChartItem()
        Dim CreatePyramidStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroup6 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DLine = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DLine()
        Dim CreateLineChartItem1 As DevExpress.XtraCharts.UI.CreateLineChartItem = New DevExpress.XtraCharts.UI.CreateLineChartItem()
        Dim CreateFullStackedLineChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedLineChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedLineChartItem()
        Dim CreateScatterLineChartItem1 As DevExpress.XtraCharts.UI.CreateScatterLineChartItem = New DevExpress.XtraCharts.UI.CreateScatterLineChartItem()
        Dim CreateSplineChartItem1 As DevExpress.XtraCharts.UI.CreateSplineChartItem = New DevExpress.XtraCharts.UI.CreateSplineChartItem()
        Dim CreateStackedLineChartItem1 As DevExpress.XtraCharts.UI.CreateStackedLineChartItem = New DevExpress.XtraCharts.UI.CreateStackedLineChartItem()
        Dim CreateStepLineChartItem1 As DevExpress.XtraCharts.UI.CreateStepLineChartItem = New DevExpress.XtraCharts.UI.CreateStepLineChartItem()
        Dim ChartControlCommandGalleryItemGroup7 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DLine = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DLine()
        Dim CreateLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateLine3DChartItem = New DevExpress.XtraCharts.UI.CreateLine3DChartItem()
        Dim CreateFullStackedLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedLine3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedLine3DChartItem()
        Dim CreateSpline3DChartItem1 As DevExpress.XtraCharts.UI.CreateSpline3DChartItem = New DevExpress.XtraCharts.UI.CreateSpline3DChartItem()
        Dim CreateStackedLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedLine3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedLine3DChartItem()
        Dim CreateStepLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateStepLine3DChartItem = New DevExpress.XtraCharts.UI.CreateStepLine3DChartItem()
        Dim ChartControlCommandGalleryItemGroup8 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DPie = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DPie()
        Dim CreatePieChartItem1 As DevExpress.XtraCharts.UI.CreatePieChartItem = New DevExpress.XtraCharts.UI.CreatePieChartItem()
        Dim CreateDoughnutChartItem1 As DevExpress.XtraCharts.UI.CreateDoughnutChartItem = New DevExpress.XtraCharts.UI.CreateDoughnutChartItem()
        Dim ChartControlCommandGalleryItemGroup9 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DPie = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DPie()
        Dim CreatePie3DChartItem1 As DevExpress.XtraCharts.UI.CreatePie3DChartItem = New DevExpress.XtraCharts.UI.CreatePie3DChartItem()
        Dim CreateDoughnut3DChartItem1 As DevExpress.XtraCharts.UI.CreateDoughnut3DChartItem = New DevExpress.XtraCharts.UI.CreateDoughnut3DChartItem()
        Dim ChartControlCommandGalleryItemGroup10 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DBar = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DBar()
        Dim CreateRotatedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedBarChartItem()
        Dim CreateRotatedFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedFullStackedBarChartItem()
        Dim CreateRotatedSideBySideFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedSideBySideFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedSideBySideFullStackedBarChartItem()
        Dim CreateRotatedSideBySideStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedSideBySideStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedSideBySideStackedBarChartItem()
        Dim CreateRotatedStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedStackedBarChartItem()
        Dim ChartControlCommandGalleryItemGroup11 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DArea = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DArea()
        Dim CreateAreaChartItem1 As DevExpress.XtraCharts.UI.CreateAreaChartItem = New DevExpress.XtraCharts.UI.CreateAreaChartItem()
        Dim CreateFullStackedAreaChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedAreaChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedAreaChartItem()
        Dim CreateFullStackedSplineAreaChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedSplineAreaChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedSplineAreaChartItem()
        Dim CreateSplineAreaChartItem1 As DevExpress.XtraCharts.UI.CreateSplineAreaChartItem = New DevExpress.XtraCharts.UI.CreateSplineAreaChartItem()
        Dim CreateStackedAreaChartItem1 As DevExpress.XtraCharts.UI.CreateStackedAreaChartItem = New DevExpress.XtraCharts.UI.CreateStackedAreaChartItem()
        Dim CreateStackedSplineAreaChartItem1 As DevExpress.XtraCharts.UI.CreateStackedSplineAreaChartItem = New DevExpress.XtraCharts.UI.CreateStackedSplineAreaChartItem()
        Dim CreateStepAreaChartItem1 As DevExpress.XtraCharts.UI.CreateStepAreaChartItem = New DevExpress.XtraCharts.UI.CreateStepAreaChartItem()
        Dim ChartControlCommandGalleryItemGroup12 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DArea = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DArea()
        Dim CreateArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateArea3DChartItem = New DevExpress.XtraCharts.UI.CreateArea3DChartItem()
        Dim CreateFullStackedArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedArea3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedArea3DChartItem()
        Dim CreateFullStackedSplineArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedSplineArea3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedSplineArea3DChartItem()
        Dim CreateSplineArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateSplineArea3DChartItem = New DevExpress.XtraCharts.UI.CreateSplineArea3DChartItem()
        Dim CreateStackedArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedArea3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedArea3DChartItem()
        Dim CreateStackedSplineArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedSplineArea3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedSplineArea3DChartItem()
        Dim CreateStepArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateStepArea3DChartItem = New DevExpress.XtraCharts.UI.CreateStepArea3DChartItem()
        Dim ChartControlCommandGalleryItemGroup13 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPoint = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPoint()
        Dim CreatePointChartItem1 As DevExpress.XtraCharts.UI.CreatePointChartItem = New DevExpress.XtraCharts.UI.CreatePointChartItem()
        Dim CreateBubbleChartItem1 As DevExpress.XtraCharts.UI.CreateBubbleChartItem = New DevExpress.XtraCharts.UI.CreateBubbleChartItem()
        Dim ChartControlCommandGalleryItemGroup14 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFunnel = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFunnel()
        Dim CreateFunnelChartItem1 As DevExpress.XtraCharts.UI.CreateFunnelChartItem = New DevExpress.XtraCharts.UI.CreateFunnelChartItem()
        Dim CreateFunnel3DChartItem1 As DevExpress.XtraCharts.UI.CreateFunnel3DChartItem = New DevExpress.XtraCharts.UI.CreateFunnel3DChartItem()
        Dim ChartControlCommandGalleryItemGroup15 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFinancial = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFinancial()
        Dim CreateStockChartItem1 As DevExpress.XtraCharts.UI.CreateStockChartItem = New DevExpress.XtraCharts.UI.CreateStockChartItem()
        Dim CreateCandleStickChartItem1 As DevExpress.XtraCharts.UI.CreateCandleStickChartItem = New DevExpress.XtraCharts.UI.CreateCandleStickChartItem()
        Dim ChartControlCommandGalleryItemGroup16 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRadar = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRadar()
        Dim CreateRadarPointChartItem1 As DevExpress.XtraCharts.UI.CreateRadarPointChartItem = New DevExpress.XtraCharts.UI.CreateRadarPointChartItem()
        Dim CreateRadarLineChartItem1 As DevExpress.XtraCharts.UI.CreateRadarLineChartItem = New DevExpress.XtraCharts.UI.CreateRadarLineChartItem()
        Dim CreateRadarAreaChartItem1 As DevExpress.XtraCharts.UI.CreateRadarAreaChartItem = New DevExpress.XtraCharts.UI.CreateRadarAreaChartItem()
        Dim ChartControlCommandGalleryItemGroup17 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPolar = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPolar()
        Dim CreatePolarPointChartItem1 As DevExpress.XtraCharts.UI.CreatePolarPointChartItem = New DevExpress.XtraCharts.UI.CreatePolarPointChartItem()
        Dim CreatePolarLineChartItem1 As DevExpress.XtraCharts.UI.CreatePolarLineChartItem = New DevExpress.XtraCharts.UI.CreatePolarLineChartItem()
        Dim CreatePolarAreaChartItem1 As DevExpress.XtraCharts.UI.CreatePolarAreaChartItem = New DevExpress.XtraCharts.UI.CreatePolarAreaChartItem()
        Dim ChartControlCommandGalleryItemGroup18 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRange = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRange()
        Dim CreateRangeBarChartItem1 As DevExpress.XtraCharts.UI.CreateRangeBarChartItem = New DevExpress.XtraCharts.UI.CreateRangeBarChartItem()
        Dim CreateSideBySideRangeBarChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideRangeBarChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideRangeBarChartItem()
        Dim CreateRangeAreaChartItem1 As DevExpress.XtraCharts.UI.CreateRangeAreaChartItem = New DevExpress.XtraCharts.UI.CreateRangeAreaChartItem()
        Dim CreateRangeArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateRangeArea3DChartItem = New DevExpress.XtraCharts.UI.CreateRangeArea3DChartItem()
        Dim ChartControlCommandGalleryItemGroup19 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupGantt = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupGantt()
        Dim CreateGanttChartItem1 As DevExpress.XtraCharts.UI.CreateGanttChartItem = New DevExpress.XtraCharts.UI.CreateGanttChartItem()
        Dim CreateSideBySideGanttChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideGanttChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideGanttChartItem()
        Dim SkinPaddingEdges1 As DevExpress.Skins.SkinPaddingEdges = New DevExpress.Skins.SkinPaddingEdges()
        Dim SkinPaddingEdges2 As DevExpress.Skins.SkinPaddingEdges = New DevExpress.Skins.SkinPaddingEdges()
        Me.PivotGridControl1 = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.ReserveringLijstItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.fieldAccommodatienaam = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldArrangement = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldExtraKostenOmschrijving1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusief1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalExclusief1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldReserveringnummer1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAdres1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldPostcode1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldPlaats1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBron = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldLand1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTaal1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalHuisdieren = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalPersonen1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldDatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurDatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBevestigingDatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTelefoonThuis1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldContactpersoon1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVlag1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurnummer1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVolwassen1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld11 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld21 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld31 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld41 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld51 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBaby1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKleur1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldStatusText1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldStatus1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKind1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldEmail1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldEigenKemerk1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAankomstdatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalNachten1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsLangerDanWeek1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsWeek1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsWeekend1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsMidWeek1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIsOverig1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAankomstmaand = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fielddatummaand = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldfactuurmaand = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldbevestigingmaand = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldExternReserveringnummer = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperator = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVakantie = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldMailen = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVertrekdatumMaand = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVertrekdatumJaar = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldIngechecked = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldGevondenVia = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldGroep = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld3 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld4 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld5 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldCancellationReason = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.fieldAccommodaties1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.ChartControl1 = New DevExpress.XtraCharts.ChartControl()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.ChartTypeBar1 = New DevExpress.XtraCharts.UI.ChartTypeBar()
        Me.CreateBarBaseItem1 = New DevExpress.XtraCharts.UI.CreateBarBaseItem()
        Me.GalleryDropDown1 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.CreateLineBaseItem1 = New DevExpress.XtraCharts.UI.CreateLineBaseItem()
        Me.GalleryDropDown2 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.CreatePieBaseItem1 = New DevExpress.XtraCharts.UI.CreatePieBaseItem()
        Me.GalleryDropDown3 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.CreateRotatedBarBaseItem1 = New DevExpress.XtraCharts.UI.CreateRotatedBarBaseItem()
        Me.GalleryDropDown4 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.CreateAreaBaseItem1 = New DevExpress.XtraCharts.UI.CreateAreaBaseItem()
        Me.GalleryDropDown5 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.CreateOtherSeriesTypesBaseItem1 = New DevExpress.XtraCharts.UI.CreateOtherSeriesTypesBaseItem()
        Me.GalleryDropDown6 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.ChartAppearanceBar1 = New DevExpress.XtraCharts.UI.ChartAppearanceBar()
        Me.ChangePaletteGalleryBaseItem1 = New DevExpress.XtraCharts.UI.ChangePaletteGalleryBaseItem()
        Me.GalleryDropDown7 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.ChangeAppearanceGalleryBaseBarManagerItem1 = New DevExpress.XtraCharts.UI.ChangeAppearanceGalleryBaseBarManagerItem()
        Me.GalleryDropDown8 = New DevExpress.XtraBars.Ribbon.GalleryDropDown(Me.components)
        Me.ChartPrintExportBar1 = New DevExpress.XtraCharts.UI.ChartPrintExportBar()
        Me.PrintPreviewChartItem1 = New DevExpress.XtraCharts.UI.PrintPreviewChartItem()
        Me.PrintChartItem1 = New DevExpress.XtraCharts.UI.PrintChartItem()
        Me.CreateExportBaseItem1 = New DevExpress.XtraCharts.UI.CreateExportBaseItem()
        Me.ExportToPDFChartItem1 = New DevExpress.XtraCharts.UI.ExportToPDFChartItem()
        Me.ExportToHTMLChartItem1 = New DevExpress.XtraCharts.UI.ExportToHTMLChartItem()
        Me.ExportToMHTChartItem1 = New DevExpress.XtraCharts.UI.ExportToMHTChartItem()
        Me.ExportToXLSChartItem1 = New DevExpress.XtraCharts.UI.ExportToXLSChartItem()
        Me.ExportToXLSXChartItem1 = New DevExpress.XtraCharts.UI.ExportToXLSXChartItem()
        Me.ExportToRTFChartItem1 = New DevExpress.XtraCharts.UI.ExportToRTFChartItem()
        Me.CreateExportToImageBaseItem1 = New DevExpress.XtraCharts.UI.CreateExportToImageBaseItem()
        Me.ExportToBMPChartItem1 = New DevExpress.XtraCharts.UI.ExportToBMPChartItem()
        Me.ExportToGIFChartItem1 = New DevExpress.XtraCharts.UI.ExportToGIFChartItem()
        Me.ExportToJPEGChartItem1 = New DevExpress.XtraCharts.UI.ExportToJPEGChartItem()
        Me.ExportToPNGChartItem1 = New DevExpress.XtraCharts.UI.ExportToPNGChartItem()
        Me.ExportToTIFFChartItem1 = New DevExpress.XtraCharts.UI.ExportToTIFFChartItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.cmbLayout = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.txtNaam = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.btnOpslaan = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOpslaanAls = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.btnBerekenen = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RunWizardChartItem1 = New DevExpress.XtraCharts.UI.RunWizardChartItem()
        Me.SaveAsTemplateChartItem1 = New DevExpress.XtraCharts.UI.SaveAsTemplateChartItem()
        Me.LoadTemplateChartItem1 = New DevExpress.XtraCharts.UI.LoadTemplateChartItem()
        Me.ChartBarController1 = New DevExpress.XtraCharts.UI.ChartBarController(Me.components)
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GalleryDropDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartBarController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PivotGridControl1
        '
        Me.PivotGridControl1.DataSource = Me.ReserveringLijstItemBindingSource
        Me.PivotGridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PivotGridControl1.Fields.AddRange(New DevExpress.XtraPivotGrid.PivotGridField() {Me.fieldAccommodatienaam, Me.fieldArrangement, Me.fieldExtraKostenOmschrijving1, Me.fieldTotaalInclusief1, Me.fieldTotaalExclusief1, Me.fieldReserveringnummer1, Me.fieldAdres1, Me.fieldPostcode1, Me.fieldPlaats1, Me.fieldBron, Me.fieldLand1, Me.fieldTaal1, Me.fieldAantalHuisdieren, Me.fieldAantalPersonen1, Me.fieldDatum1, Me.fieldFactuurDatum1, Me.fieldBevestigingDatum1, Me.fieldTelefoonThuis1, Me.fieldContactpersoon1, Me.fieldVlag1, Me.fieldFactuurnummer1, Me.fieldVolwassen1, Me.fieldVrijveld11, Me.fieldVrijveld21, Me.fieldVrijveld31, Me.fieldVrijveld41, Me.fieldVrijveld51, Me.fieldBaby1, Me.fieldKleur1, Me.fieldStatusText1, Me.fieldStatus1, Me.fieldKind1, Me.fieldEmail1, Me.fieldEigenKemerk1, Me.fieldAankomstdatum1, Me.fieldAantalNachten1, Me.fieldIsLangerDanWeek1, Me.fieldIsWeek1, Me.fieldIsWeekend1, Me.fieldIsMidWeek1, Me.fieldIsOverig1, Me.fieldAankomstmaand, Me.fielddatummaand, Me.fieldfactuurmaand, Me.fieldbevestigingmaand, Me.fieldExternReserveringnummer, Me.fieldTouroperator, Me.fieldVakantie, Me.fieldMailen, Me.fieldVertrekdatumMaand, Me.fieldVertrekdatumJaar, Me.fieldIngechecked, Me.fieldGevondenVia, Me.fieldGroep, Me.fieldTouroperatorVrijveld1, Me.fieldTouroperatorVrijveld2, Me.fieldTouroperatorVrijveld3, Me.fieldTouroperatorVrijveld4, Me.fieldTouroperatorVrijveld5, Me.fieldCancellationReason})
        Me.PivotGridControl1.Location = New System.Drawing.Point(0, 0)
        Me.PivotGridControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PivotGridControl1.Name = "PivotGridControl1"
        Me.PivotGridControl1.OptionsChartDataSource.ProvideColumnGrandTotals = True
        Me.PivotGridControl1.OptionsChartDataSource.ProvideColumnTotals = True
        Me.PivotGridControl1.OptionsChartDataSource.ProvideRowGrandTotals = True
        Me.PivotGridControl1.OptionsChartDataSource.ProvideRowTotals = True
        Me.PivotGridControl1.OptionsCustomization.AllowFilterInCustomizationForm = True
        Me.PivotGridControl1.OptionsDataField.RowHeaderWidth = 150
        Me.PivotGridControl1.OptionsMenu.EnableHeaderAreaMenu = False
        Me.PivotGridControl1.OptionsView.RowTreeOffset = 31
        Me.PivotGridControl1.OptionsView.RowTreeWidth = 150
        Me.PivotGridControl1.Size = New System.Drawing.Size(1590, 472)
        Me.PivotGridControl1.TabIndex = 0
        '
        'ReserveringLijstItemBindingSource
        '
        Me.ReserveringLijstItemBindingSource.DataSource = GetType(Garrofen.ReserveringsProgramma.Controllers.ReserveringAccommodatieRegelLijstItem)
        '
        'fieldAccommodatienaam
        '
        Me.fieldAccommodatienaam.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.fieldAccommodatienaam.AreaIndex = 0
        Me.fieldAccommodatienaam.Caption = "Accommodatie naam"
        Me.fieldAccommodatienaam.FieldName = "AccommodatieNaam"
        Me.fieldAccommodatienaam.MinWidth = 19
        Me.fieldAccommodatienaam.Name = "fieldAccommodatienaam"
        '
        'fieldArrangement
        '
        Me.fieldArrangement.AreaIndex = 0
        Me.fieldArrangement.FieldName = "Arrangement"
        Me.fieldArrangement.MinWidth = 30
        Me.fieldArrangement.Name = "fieldArrangement"
        Me.fieldArrangement.Visible = False
        Me.fieldArrangement.Width = 150
        '
        'fieldExtraKostenOmschrijving1
        '
        Me.fieldExtraKostenOmschrijving1.AreaIndex = 0
        Me.fieldExtraKostenOmschrijving1.Caption = "Extra Kosten Omschrijving"
        Me.fieldExtraKostenOmschrijving1.FieldName = "ExtraKostenOmschrijving"
        Me.fieldExtraKostenOmschrijving1.MinWidth = 19
        Me.fieldExtraKostenOmschrijving1.Name = "fieldExtraKostenOmschrijving1"
        Me.fieldExtraKostenOmschrijving1.Visible = False
        '
        'fieldTotaalInclusief1
        '
        Me.fieldTotaalInclusief1.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.fieldTotaalInclusief1.AreaIndex = 0
        Me.fieldTotaalInclusief1.Caption = "Totaal Inclusief"
        Me.fieldTotaalInclusief1.FieldName = "TotaalInclusief"
        Me.fieldTotaalInclusief1.MinWidth = 19
        Me.fieldTotaalInclusief1.Name = "fieldTotaalInclusief1"
        '
        'fieldTotaalExclusief1
        '
        Me.fieldTotaalExclusief1.AreaIndex = 0
        Me.fieldTotaalExclusief1.Caption = "Totaal Exclusief"
        Me.fieldTotaalExclusief1.FieldName = "TotaalExclusief"
        Me.fieldTotaalExclusief1.MinWidth = 19
        Me.fieldTotaalExclusief1.Name = "fieldTotaalExclusief1"
        Me.fieldTotaalExclusief1.Visible = False
        '
        'fieldReserveringnummer1
        '
        Me.fieldReserveringnummer1.AreaIndex = 1
        Me.fieldReserveringnummer1.Caption = "Reserveringnummer"
        Me.fieldReserveringnummer1.FieldName = "Reserveringnummer"
        Me.fieldReserveringnummer1.MinWidth = 19
        Me.fieldReserveringnummer1.Name = "fieldReserveringnummer1"
        Me.fieldReserveringnummer1.Visible = False
        '
        'fieldAdres1
        '
        Me.fieldAdres1.AreaIndex = 0
        Me.fieldAdres1.Caption = "Adres"
        Me.fieldAdres1.FieldName = "Adres"
        Me.fieldAdres1.MinWidth = 19
        Me.fieldAdres1.Name = "fieldAdres1"
        Me.fieldAdres1.Visible = False
        '
        'fieldPostcode1
        '
        Me.fieldPostcode1.AreaIndex = 0
        Me.fieldPostcode1.Caption = "Postcode"
        Me.fieldPostcode1.FieldName = "Postcode"
        Me.fieldPostcode1.MinWidth = 19
        Me.fieldPostcode1.Name = "fieldPostcode1"
        Me.fieldPostcode1.Visible = False
        '
        'fieldPlaats1
        '
        Me.fieldPlaats1.AreaIndex = 0
        Me.fieldPlaats1.Caption = "Plaats"
        Me.fieldPlaats1.FieldName = "Plaats"
        Me.fieldPlaats1.MinWidth = 19
        Me.fieldPlaats1.Name = "fieldPlaats1"
        Me.fieldPlaats1.Visible = False
        '
        'fieldBron
        '
        Me.fieldBron.AreaIndex = 0
        Me.fieldBron.Caption = "Bron"
        Me.fieldBron.FieldName = "Bron"
        Me.fieldBron.MinWidth = 19
        Me.fieldBron.Name = "fieldBron"
        Me.fieldBron.Visible = False
        '
        'fieldLand1
        '
        Me.fieldLand1.AreaIndex = 0
        Me.fieldLand1.Caption = "Land"
        Me.fieldLand1.FieldName = "Land"
        Me.fieldLand1.MinWidth = 19
        Me.fieldLand1.Name = "fieldLand1"
        Me.fieldLand1.Visible = False
        '
        'fieldTaal1
        '
        Me.fieldTaal1.AreaIndex = 0
        Me.fieldTaal1.Caption = "Taal"
        Me.fieldTaal1.FieldName = "Taal"
        Me.fieldTaal1.MinWidth = 19
        Me.fieldTaal1.Name = "fieldTaal1"
        Me.fieldTaal1.Visible = False
        '
        'fieldAantalHuisdieren
        '
        Me.fieldAantalHuisdieren.AreaIndex = 0
        Me.fieldAantalHuisdieren.Caption = "Huisdieren"
        Me.fieldAantalHuisdieren.FieldName = "AantalHuisdieren"
        Me.fieldAantalHuisdieren.MinWidth = 19
        Me.fieldAantalHuisdieren.Name = "fieldAantalHuisdieren"
        Me.fieldAantalHuisdieren.Visible = False
        '
        'fieldAantalPersonen1
        '
        Me.fieldAantalPersonen1.AreaIndex = 0
        Me.fieldAantalPersonen1.Caption = "Aantal Personen"
        Me.fieldAantalPersonen1.FieldName = "AantalPersonen"
        Me.fieldAantalPersonen1.MinWidth = 19
        Me.fieldAantalPersonen1.Name = "fieldAantalPersonen1"
        Me.fieldAantalPersonen1.Visible = False
        '
        'fieldDatum1
        '
        Me.fieldDatum1.AreaIndex = 0
        Me.fieldDatum1.Caption = "Datum jaar"
        Me.fieldDatum1.FieldName = "Datum"
        Me.fieldDatum1.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldDatum1.MinWidth = 19
        Me.fieldDatum1.Name = "fieldDatum1"
        Me.fieldDatum1.UnboundFieldName = "fieldDatum1"
        Me.fieldDatum1.Visible = False
        '
        'fieldFactuurDatum1
        '
        Me.fieldFactuurDatum1.AreaIndex = 0
        Me.fieldFactuurDatum1.Caption = "Factuur jaar"
        Me.fieldFactuurDatum1.FieldName = "FactuurDatum"
        Me.fieldFactuurDatum1.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldFactuurDatum1.MinWidth = 19
        Me.fieldFactuurDatum1.Name = "fieldFactuurDatum1"
        Me.fieldFactuurDatum1.UnboundFieldName = "fieldFactuurDatum1"
        Me.fieldFactuurDatum1.Visible = False
        '
        'fieldBevestigingDatum1
        '
        Me.fieldBevestigingDatum1.AreaIndex = 0
        Me.fieldBevestigingDatum1.Caption = "Bevestiging jaar"
        Me.fieldBevestigingDatum1.FieldName = "BevestigingDatum"
        Me.fieldBevestigingDatum1.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldBevestigingDatum1.MinWidth = 19
        Me.fieldBevestigingDatum1.Name = "fieldBevestigingDatum1"
        Me.fieldBevestigingDatum1.UnboundFieldName = "fieldBevestigingDatum1"
        Me.fieldBevestigingDatum1.Visible = False
        '
        'fieldTelefoonThuis1
        '
        Me.fieldTelefoonThuis1.AreaIndex = 0
        Me.fieldTelefoonThuis1.Caption = "Telefoon Thuis"
        Me.fieldTelefoonThuis1.FieldName = "TelefoonThuis"
        Me.fieldTelefoonThuis1.MinWidth = 19
        Me.fieldTelefoonThuis1.Name = "fieldTelefoonThuis1"
        Me.fieldTelefoonThuis1.Visible = False
        '
        'fieldContactpersoon1
        '
        Me.fieldContactpersoon1.AreaIndex = 0
        Me.fieldContactpersoon1.Caption = "Contactpersoon"
        Me.fieldContactpersoon1.FieldName = "Contactpersoon"
        Me.fieldContactpersoon1.MinWidth = 19
        Me.fieldContactpersoon1.Name = "fieldContactpersoon1"
        Me.fieldContactpersoon1.Visible = False
        '
        'fieldVlag1
        '
        Me.fieldVlag1.AreaIndex = 0
        Me.fieldVlag1.Caption = "Vlag"
        Me.fieldVlag1.FieldName = "Vlag"
        Me.fieldVlag1.MinWidth = 19
        Me.fieldVlag1.Name = "fieldVlag1"
        Me.fieldVlag1.Visible = False
        '
        'fieldFactuurnummer1
        '
        Me.fieldFactuurnummer1.AreaIndex = 0
        Me.fieldFactuurnummer1.Caption = "Factuurnummer"
        Me.fieldFactuurnummer1.FieldName = "Factuurnummer"
        Me.fieldFactuurnummer1.MinWidth = 19
        Me.fieldFactuurnummer1.Name = "fieldFactuurnummer1"
        Me.fieldFactuurnummer1.Visible = False
        '
        'fieldVolwassen1
        '
        Me.fieldVolwassen1.AreaIndex = 0
        Me.fieldVolwassen1.Caption = "Volwassen"
        Me.fieldVolwassen1.FieldName = "Volwassen"
        Me.fieldVolwassen1.MinWidth = 19
        Me.fieldVolwassen1.Name = "fieldVolwassen1"
        Me.fieldVolwassen1.Visible = False
        '
        'fieldVrijveld11
        '
        Me.fieldVrijveld11.AreaIndex = 0
        Me.fieldVrijveld11.Caption = "Vrijveld1"
        Me.fieldVrijveld11.FieldName = "Vrijveld1"
        Me.fieldVrijveld11.MinWidth = 19
        Me.fieldVrijveld11.Name = "fieldVrijveld11"
        Me.fieldVrijveld11.Visible = False
        '
        'fieldVrijveld21
        '
        Me.fieldVrijveld21.AreaIndex = 0
        Me.fieldVrijveld21.Caption = "Vrijveld2"
        Me.fieldVrijveld21.FieldName = "Vrijveld2"
        Me.fieldVrijveld21.MinWidth = 19
        Me.fieldVrijveld21.Name = "fieldVrijveld21"
        Me.fieldVrijveld21.Visible = False
        '
        'fieldVrijveld31
        '
        Me.fieldVrijveld31.AreaIndex = 0
        Me.fieldVrijveld31.Caption = "Vrijveld3"
        Me.fieldVrijveld31.FieldName = "Vrijveld3"
        Me.fieldVrijveld31.MinWidth = 19
        Me.fieldVrijveld31.Name = "fieldVrijveld31"
        Me.fieldVrijveld31.Visible = False
        '
        'fieldVrijveld41
        '
        Me.fieldVrijveld41.AreaIndex = 0
        Me.fieldVrijveld41.Caption = "Vrijveld4"
        Me.fieldVrijveld41.FieldName = "Vrijveld4"
        Me.fieldVrijveld41.MinWidth = 19
        Me.fieldVrijveld41.Name = "fieldVrijveld41"
        Me.fieldVrijveld41.Visible = False
        '
        'fieldVrijveld51
        '
        Me.fieldVrijveld51.AreaIndex = 0
        Me.fieldVrijveld51.Caption = "Vrijveld5"
        Me.fieldVrijveld51.FieldName = "Vrijveld5"
        Me.fieldVrijveld51.MinWidth = 19
        Me.fieldVrijveld51.Name = "fieldVrijveld51"
        Me.fieldVrijveld51.Visible = False
        '
        'fieldBaby1
        '
        Me.fieldBaby1.AreaIndex = 0
        Me.fieldBaby1.Caption = "Baby"
        Me.fieldBaby1.FieldName = "Baby"
        Me.fieldBaby1.MinWidth = 19
        Me.fieldBaby1.Name = "fieldBaby1"
        Me.fieldBaby1.Visible = False
        '
        'fieldKleur1
        '
        Me.fieldKleur1.AreaIndex = 0
        Me.fieldKleur1.Caption = "Kleur"
        Me.fieldKleur1.FieldName = "Kleur"
        Me.fieldKleur1.MinWidth = 19
        Me.fieldKleur1.Name = "fieldKleur1"
        Me.fieldKleur1.Visible = False
        '
        'fieldStatusText1
        '
        Me.fieldStatusText1.AreaIndex = 0
        Me.fieldStatusText1.Caption = "Status Text"
        Me.fieldStatusText1.FieldName = "StatusText"
        Me.fieldStatusText1.MinWidth = 19
        Me.fieldStatusText1.Name = "fieldStatusText1"
        Me.fieldStatusText1.Visible = False
        '
        'fieldStatus1
        '
        Me.fieldStatus1.AreaIndex = 0
        Me.fieldStatus1.Caption = "Status"
        Me.fieldStatus1.FieldName = "Status"
        Me.fieldStatus1.MinWidth = 19
        Me.fieldStatus1.Name = "fieldStatus1"
        Me.fieldStatus1.Visible = False
        '
        'fieldKind1
        '
        Me.fieldKind1.AreaIndex = 0
        Me.fieldKind1.Caption = "Kind"
        Me.fieldKind1.FieldName = "Kind"
        Me.fieldKind1.MinWidth = 19
        Me.fieldKind1.Name = "fieldKind1"
        Me.fieldKind1.Visible = False
        '
        'fieldEmail1
        '
        Me.fieldEmail1.AreaIndex = 0
        Me.fieldEmail1.Caption = "Email"
        Me.fieldEmail1.FieldName = "Email"
        Me.fieldEmail1.MinWidth = 19
        Me.fieldEmail1.Name = "fieldEmail1"
        Me.fieldEmail1.Visible = False
        '
        'fieldEigenKemerk1
        '
        Me.fieldEigenKemerk1.AreaIndex = 0
        Me.fieldEigenKemerk1.Caption = "Kenmerk"
        Me.fieldEigenKemerk1.FieldName = "EigenKemerk"
        Me.fieldEigenKemerk1.MinWidth = 19
        Me.fieldEigenKemerk1.Name = "fieldEigenKemerk1"
        Me.fieldEigenKemerk1.Visible = False
        '
        'fieldAankomstdatum1
        '
        Me.fieldAankomstdatum1.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldAankomstdatum1.AreaIndex = 0
        Me.fieldAankomstdatum1.Caption = "Aankomst jaar"
        Me.fieldAankomstdatum1.FieldName = "Aankomstdatum"
        Me.fieldAankomstdatum1.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldAankomstdatum1.MinWidth = 19
        Me.fieldAankomstdatum1.Name = "fieldAankomstdatum1"
        Me.fieldAankomstdatum1.UnboundFieldName = "fieldAankomstdatum1"
        '
        'fieldAantalNachten1
        '
        Me.fieldAantalNachten1.AreaIndex = 0
        Me.fieldAantalNachten1.Caption = "Aantal Nachten"
        Me.fieldAantalNachten1.FieldName = "AantalNachten"
        Me.fieldAantalNachten1.MinWidth = 19
        Me.fieldAantalNachten1.Name = "fieldAantalNachten1"
        Me.fieldAantalNachten1.Visible = False
        '
        'fieldIsLangerDanWeek1
        '
        Me.fieldIsLangerDanWeek1.AreaIndex = 0
        Me.fieldIsLangerDanWeek1.Caption = "Is Langer Dan Week"
        Me.fieldIsLangerDanWeek1.FieldName = "IsLangerDanWeek"
        Me.fieldIsLangerDanWeek1.MinWidth = 19
        Me.fieldIsLangerDanWeek1.Name = "fieldIsLangerDanWeek1"
        Me.fieldIsLangerDanWeek1.Visible = False
        '
        'fieldIsWeek1
        '
        Me.fieldIsWeek1.AreaIndex = 0
        Me.fieldIsWeek1.Caption = "Is Week"
        Me.fieldIsWeek1.FieldName = "IsWeek"
        Me.fieldIsWeek1.MinWidth = 19
        Me.fieldIsWeek1.Name = "fieldIsWeek1"
        Me.fieldIsWeek1.Visible = False
        '
        'fieldIsWeekend1
        '
        Me.fieldIsWeekend1.AreaIndex = 0
        Me.fieldIsWeekend1.Caption = "Is Weekend"
        Me.fieldIsWeekend1.FieldName = "IsWeekend"
        Me.fieldIsWeekend1.MinWidth = 19
        Me.fieldIsWeekend1.Name = "fieldIsWeekend1"
        Me.fieldIsWeekend1.Visible = False
        '
        'fieldIsMidWeek1
        '
        Me.fieldIsMidWeek1.AreaIndex = 0
        Me.fieldIsMidWeek1.Caption = "Is Mid Week"
        Me.fieldIsMidWeek1.FieldName = "IsMidWeek"
        Me.fieldIsMidWeek1.MinWidth = 19
        Me.fieldIsMidWeek1.Name = "fieldIsMidWeek1"
        Me.fieldIsMidWeek1.Visible = False
        '
        'fieldIsOverig1
        '
        Me.fieldIsOverig1.AreaIndex = 0
        Me.fieldIsOverig1.Caption = "Is Overig"
        Me.fieldIsOverig1.FieldName = "IsOverig"
        Me.fieldIsOverig1.MinWidth = 19
        Me.fieldIsOverig1.Name = "fieldIsOverig1"
        Me.fieldIsOverig1.Visible = False
        '
        'fieldAankomstmaand
        '
        Me.fieldAankomstmaand.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldAankomstmaand.AreaIndex = 1
        Me.fieldAankomstmaand.Caption = "Aankomst maand"
        Me.fieldAankomstmaand.FieldName = "Aankomstdatum"
        Me.fieldAankomstmaand.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fieldAankomstmaand.MinWidth = 19
        Me.fieldAankomstmaand.Name = "fieldAankomstmaand"
        Me.fieldAankomstmaand.Options.AllowRunTimeSummaryChange = True
        Me.fieldAankomstmaand.UnboundFieldName = "fieldAankomstmaand"
        '
        'fielddatummaand
        '
        Me.fielddatummaand.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fielddatummaand.AreaIndex = 1
        Me.fielddatummaand.Caption = "Datum maand"
        Me.fielddatummaand.FieldName = "Datum"
        Me.fielddatummaand.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fielddatummaand.MinWidth = 19
        Me.fielddatummaand.Name = "fielddatummaand"
        Me.fielddatummaand.UnboundFieldName = "fielddatummaand"
        Me.fielddatummaand.Visible = False
        '
        'fieldfactuurmaand
        '
        Me.fieldfactuurmaand.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldfactuurmaand.AreaIndex = 2
        Me.fieldfactuurmaand.Caption = "Factuur maand"
        Me.fieldfactuurmaand.FieldName = "FactuurDatum"
        Me.fieldfactuurmaand.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fieldfactuurmaand.MinWidth = 19
        Me.fieldfactuurmaand.Name = "fieldfactuurmaand"
        Me.fieldfactuurmaand.UnboundFieldName = "PivotGridField2"
        Me.fieldfactuurmaand.Visible = False
        '
        'fieldbevestigingmaand
        '
        Me.fieldbevestigingmaand.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldbevestigingmaand.AreaIndex = 3
        Me.fieldbevestigingmaand.Caption = "Bevestiging maand"
        Me.fieldbevestigingmaand.FieldName = "BevestigingDatum"
        Me.fieldbevestigingmaand.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fieldbevestigingmaand.MinWidth = 19
        Me.fieldbevestigingmaand.Name = "fieldbevestigingmaand"
        Me.fieldbevestigingmaand.UnboundFieldName = "PivotGridField3"
        Me.fieldbevestigingmaand.Visible = False
        '
        'fieldExternReserveringnummer
        '
        Me.fieldExternReserveringnummer.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldExternReserveringnummer.AreaIndex = 2
        Me.fieldExternReserveringnummer.FieldName = "ExternReserveringnummer"
        Me.fieldExternReserveringnummer.MinWidth = 19
        Me.fieldExternReserveringnummer.Name = "fieldExternReserveringnummer"
        Me.fieldExternReserveringnummer.Visible = False
        '
        'fieldTouroperator
        '
        Me.fieldTouroperator.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperator.AreaIndex = 2
        Me.fieldTouroperator.FieldName = "Touroperator"
        Me.fieldTouroperator.MinWidth = 19
        Me.fieldTouroperator.Name = "fieldTouroperator"
        Me.fieldTouroperator.Visible = False
        '
        'fieldVakantie
        '
        Me.fieldVakantie.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVakantie.AreaIndex = 2
        Me.fieldVakantie.FieldName = "Vakantie"
        Me.fieldVakantie.MinWidth = 19
        Me.fieldVakantie.Name = "fieldVakantie"
        Me.fieldVakantie.Visible = False
        '
        'fieldMailen
        '
        Me.fieldMailen.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldMailen.AreaIndex = 2
        Me.fieldMailen.FieldName = "Mailen"
        Me.fieldMailen.MinWidth = 19
        Me.fieldMailen.Name = "fieldMailen"
        Me.fieldMailen.Visible = False
        '
        'fieldVertrekdatumMaand
        '
        Me.fieldVertrekdatumMaand.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVertrekdatumMaand.AreaIndex = 3
        Me.fieldVertrekdatumMaand.Caption = "Vertrek maand"
        Me.fieldVertrekdatumMaand.FieldName = "Vertrekdatum"
        Me.fieldVertrekdatumMaand.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fieldVertrekdatumMaand.MinWidth = 19
        Me.fieldVertrekdatumMaand.Name = "fieldVertrekdatumMaand"
        Me.fieldVertrekdatumMaand.UnboundFieldName = "fieldVertrekdatumMaand"
        Me.fieldVertrekdatumMaand.Visible = False
        '
        'fieldVertrekdatumJaar
        '
        Me.fieldVertrekdatumJaar.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVertrekdatumJaar.AreaIndex = 2
        Me.fieldVertrekdatumJaar.Caption = "Vertrek jaar"
        Me.fieldVertrekdatumJaar.FieldName = "Vertrekdatum"
        Me.fieldVertrekdatumJaar.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldVertrekdatumJaar.MinWidth = 19
        Me.fieldVertrekdatumJaar.Name = "fieldVertrekdatumJaar"
        Me.fieldVertrekdatumJaar.UnboundFieldName = "fieldVertrekdatumJaar"
        Me.fieldVertrekdatumJaar.Visible = False
        '
        'fieldIngechecked
        '
        Me.fieldIngechecked.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldIngechecked.AreaIndex = 2
        Me.fieldIngechecked.FieldName = "Ingechecked"
        Me.fieldIngechecked.MinWidth = 19
        Me.fieldIngechecked.Name = "fieldIngechecked"
        Me.fieldIngechecked.Visible = False
        '
        'fieldGevondenVia
        '
        Me.fieldGevondenVia.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldGevondenVia.AreaIndex = 3
        Me.fieldGevondenVia.FieldName = "GevondenVia"
        Me.fieldGevondenVia.MinWidth = 19
        Me.fieldGevondenVia.Name = "fieldGevondenVia"
        Me.fieldGevondenVia.Visible = False
        '
        'fieldGroep
        '
        Me.fieldGroep.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldGroep.AreaIndex = 2
        Me.fieldGroep.FieldName = "Groep"
        Me.fieldGroep.MinWidth = 19
        Me.fieldGroep.Name = "fieldGroep"
        Me.fieldGroep.Visible = False
        '
        'fieldTouroperatorVrijveld1
        '
        Me.fieldTouroperatorVrijveld1.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld1.AreaIndex = 2
        Me.fieldTouroperatorVrijveld1.FieldName = "TouroperatorVrijveld1"
        Me.fieldTouroperatorVrijveld1.MinWidth = 30
        Me.fieldTouroperatorVrijveld1.Name = "fieldTouroperatorVrijveld1"
        Me.fieldTouroperatorVrijveld1.Visible = False
        Me.fieldTouroperatorVrijveld1.Width = 150
        '
        'fieldTouroperatorVrijveld2
        '
        Me.fieldTouroperatorVrijveld2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld2.AreaIndex = 2
        Me.fieldTouroperatorVrijveld2.FieldName = "TouroperatorVrijveld2"
        Me.fieldTouroperatorVrijveld2.MinWidth = 30
        Me.fieldTouroperatorVrijveld2.Name = "fieldTouroperatorVrijveld2"
        Me.fieldTouroperatorVrijveld2.Visible = False
        Me.fieldTouroperatorVrijveld2.Width = 150
        '
        'fieldTouroperatorVrijveld3
        '
        Me.fieldTouroperatorVrijveld3.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld3.AreaIndex = 2
        Me.fieldTouroperatorVrijveld3.FieldName = "TouroperatorVrijveld3"
        Me.fieldTouroperatorVrijveld3.MinWidth = 30
        Me.fieldTouroperatorVrijveld3.Name = "fieldTouroperatorVrijveld3"
        Me.fieldTouroperatorVrijveld3.Visible = False
        Me.fieldTouroperatorVrijveld3.Width = 150
        '
        'fieldTouroperatorVrijveld4
        '
        Me.fieldTouroperatorVrijveld4.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld4.AreaIndex = 2
        Me.fieldTouroperatorVrijveld4.FieldName = "TouroperatorVrijveld4"
        Me.fieldTouroperatorVrijveld4.MinWidth = 30
        Me.fieldTouroperatorVrijveld4.Name = "fieldTouroperatorVrijveld4"
        Me.fieldTouroperatorVrijveld4.Visible = False
        Me.fieldTouroperatorVrijveld4.Width = 150
        '
        'fieldTouroperatorVrijveld5
        '
        Me.fieldTouroperatorVrijveld5.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld5.AreaIndex = 3
        Me.fieldTouroperatorVrijveld5.FieldName = "TouroperatorVrijveld5"
        Me.fieldTouroperatorVrijveld5.MinWidth = 30
        Me.fieldTouroperatorVrijveld5.Name = "fieldTouroperatorVrijveld5"
        Me.fieldTouroperatorVrijveld5.Visible = False
        Me.fieldTouroperatorVrijveld5.Width = 150
        '
        'fieldCancellationReason
        '
        Me.fieldCancellationReason.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldCancellationReason.AreaIndex = 2
        Me.fieldCancellationReason.FieldName = "CancellationReason"
        Me.fieldCancellationReason.MinWidth = 30
        Me.fieldCancellationReason.Name = "fieldCancellationReason"
        Me.fieldCancellationReason.Visible = False
        Me.fieldCancellationReason.Width = 150
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(273, 68)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(272, 32)
        Me.ToolStripMenuItem1.Text = "Export naar Excel (2003)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(272, 32)
        Me.ToolStripMenuItem2.Text = "Export naar Excel (2007)"
        '
        'fieldAccommodaties1
        '
        Me.fieldAccommodaties1.AreaIndex = 5
        Me.fieldAccommodaties1.Caption = "Accommodaties"
        Me.fieldAccommodaties1.FieldName = "Accommodaties"
        Me.fieldAccommodaties1.Name = "fieldAccommodaties1"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.None
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 34)
        Me.SplitContainerControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PivotGridControl1)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.PanelControl1)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.ChartControl1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.StandaloneBarDockControl1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1890, 1176)
        Me.SplitContainerControl1.SplitterPosition = 472
        Me.SplitContainerControl1.TabIndex = 1
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelControl1.Location = New System.Drawing.Point(1590, 0)
        Me.PanelControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(300, 472)
        Me.PanelControl1.TabIndex = 1
        '
        'ChartControl1
        '
        Me.ChartControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChartControl1.DataSource = Me.PivotGridControl1
        XyDiagram1.AxisX.Title.Text = "Accommodatie naam"
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Title.Text = "Totaal Inclusief"
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.EnableAxisXScrolling = True
        XyDiagram1.EnableAxisXZooming = True
        XyDiagram1.EnableAxisYScrolling = True
        XyDiagram1.EnableAxisYZooming = True
        Me.ChartControl1.Diagram = XyDiagram1
        Me.ChartControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartControl1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        Me.ChartControl1.Legend.MaxHorizontalPercentage = 30.0R
        Me.ChartControl1.Legend.Name = "Default Legend"
        Me.ChartControl1.Location = New System.Drawing.Point(0, 48)
        Me.ChartControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.OptionsPrint.SizeMode = DevExpress.XtraCharts.Printing.PrintSizeMode.Stretch
        Me.ChartControl1.SeriesDataMember = "Series"
        Me.ChartControl1.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ChartControl1.SeriesTemplate.ArgumentDataMember = "Arguments"
        Me.ChartControl1.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Qualitative
        Me.ChartControl1.SeriesTemplate.SeriesDataMember = "Series"
        Me.ChartControl1.SeriesTemplate.ValueDataMembersSerializable = "Values"
        Me.ChartControl1.Size = New System.Drawing.Size(1890, 641)
        Me.ChartControl1.TabIndex = 0
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(1890, 48)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.ChartTypeBar1, Me.ChartAppearanceBar1, Me.ChartPrintExportBar1, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.CreateBarBaseItem1, Me.CreateLineBaseItem1, Me.CreatePieBaseItem1, Me.CreateRotatedBarBaseItem1, Me.CreateAreaBaseItem1, Me.CreateOtherSeriesTypesBaseItem1, Me.ChangePaletteGalleryBaseItem1, Me.ChangeAppearanceGalleryBaseBarManagerItem1, Me.RunWizardChartItem1, Me.SaveAsTemplateChartItem1, Me.LoadTemplateChartItem1, Me.PrintPreviewChartItem1, Me.PrintChartItem1, Me.CreateExportBaseItem1, Me.ExportToPDFChartItem1, Me.ExportToHTMLChartItem1, Me.ExportToMHTChartItem1, Me.ExportToXLSChartItem1, Me.ExportToXLSXChartItem1, Me.ExportToRTFChartItem1, Me.ExportToBMPChartItem1, Me.ExportToGIFChartItem1, Me.ExportToJPEGChartItem1, Me.ExportToPNGChartItem1, Me.ExportToTIFFChartItem1, Me.CreateExportToImageBaseItem1, Me.cmbLayout, Me.txtNaam, Me.btnOpslaan, Me.btnOpslaanAls, Me.btnVerwijderen, Me.BarEditItem1, Me.BarEditItem2, Me.btnBerekenen, Me.BarButtonItem1})
        Me.BarManager1.MaxItemId = 30
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemDateEdit1, Me.RepositoryItemDateEdit2})
        '
        'ChartTypeBar1
        '
        Me.ChartTypeBar1.Control = Me.ChartControl1
        Me.ChartTypeBar1.DockCol = 2
        Me.ChartTypeBar1.DockRow = 0
        Me.ChartTypeBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.ChartTypeBar1.FloatLocation = New System.Drawing.Point(545, 475)
        Me.ChartTypeBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.CreateBarBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateLineBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreatePieBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateRotatedBarBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateAreaBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateOtherSeriesTypesBaseItem1)})
        Me.ChartTypeBar1.OptionsBar.AllowQuickCustomization = False
        Me.ChartTypeBar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        '
        'CreateBarBaseItem1
        '
        Me.CreateBarBaseItem1.DropDownControl = Me.GalleryDropDown1
        Me.CreateBarBaseItem1.Id = 0
        Me.CreateBarBaseItem1.Name = "CreateBarBaseItem1"
        '
        'GalleryDropDown1
        '
        Me.GalleryDropDown1.Gallery.AllowFilter = False
        Me.GalleryDropDown1.Gallery.ColumnCount = 4
        CreateBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        CreateFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        CreateSideBySideFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        CreateSideBySideStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image3"), System.Drawing.Image)
        CreateStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image4"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateBarChartItem1, CreateFullStackedBarChartItem1, CreateSideBySideFullStackedBarChartItem1, CreateSideBySideStackedBarChartItem1, CreateStackedBarChartItem1})
        CreateBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image5"), System.Drawing.Image)
        CreateFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image6"), System.Drawing.Image)
        CreateManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image7"), System.Drawing.Image)
        CreateSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image8"), System.Drawing.Image)
        CreateSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image9"), System.Drawing.Image)
        CreateStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image10"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup2.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateBar3DChartItem1, CreateFullStackedBar3DChartItem1, CreateManhattanBarChartItem1, CreateSideBySideFullStackedBar3DChartItem1, CreateSideBySideStackedBar3DChartItem1, CreateStackedBar3DChartItem1})
        CreateCylinderBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image11"), System.Drawing.Image)
        CreateCylinderFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image12"), System.Drawing.Image)
        CreateCylinderManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image13"), System.Drawing.Image)
        CreateCylinderSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image14"), System.Drawing.Image)
        CreateCylinderSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image15"), System.Drawing.Image)
        CreateCylinderStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image16"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup3.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateCylinderBar3DChartItem1, CreateCylinderFullStackedBar3DChartItem1, CreateCylinderManhattanBarChartItem1, CreateCylinderSideBySideFullStackedBar3DChartItem1, CreateCylinderSideBySideStackedBar3DChartItem1, CreateCylinderStackedBar3DChartItem1})
        CreateConeBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image17"), System.Drawing.Image)
        CreateConeFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image18"), System.Drawing.Image)
        CreateConeManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image19"), System.Drawing.Image)
        CreateConeSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image20"), System.Drawing.Image)
        CreateConeSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image21"), System.Drawing.Image)
        CreateConeStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image22"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup4.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateConeBar3DChartItem1, CreateConeFullStackedBar3DChartItem1, CreateConeManhattanBarChartItem1, CreateConeSideBySideFullStackedBar3DChartItem1, CreateConeSideBySideStackedBar3DChartItem1, CreateConeStackedBar3DChartItem1})
        CreatePyramidBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image23"), System.Drawing.Image)
        CreatePyramidFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image24"), System.Drawing.Image)
        CreatePyramidManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image25"), System.Drawing.Image)
        CreatePyramidSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image26"), System.Drawing.Image)
        CreatePyramidSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image27"), System.Drawing.Image)
        CreatePyramidStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image28"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup5.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreatePyramidBar3DChartItem1, CreatePyramidFullStackedBar3DChartItem1, CreatePyramidManhattanBarChartItem1, CreatePyramidSideBySideFullStackedBar3DChartItem1, CreatePyramidSideBySideStackedBar3DChartItem1, CreatePyramidStackedBar3DChartItem1})
        Me.GalleryDropDown1.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup1, ChartControlCommandGalleryItemGroup2, ChartControlCommandGalleryItemGroup3, ChartControlCommandGalleryItemGroup4, ChartControlCommandGalleryItemGroup5})
        Me.GalleryDropDown1.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown1.Gallery.RowCount = 10
        Me.GalleryDropDown1.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown1.Manager = Me.BarManager1
        Me.GalleryDropDown1.Name = "GalleryDropDown1"
        '
        'CreateLineBaseItem1
        '
        Me.CreateLineBaseItem1.DropDownControl = Me.GalleryDropDown2
        Me.CreateLineBaseItem1.Id = 1
        Me.CreateLineBaseItem1.Name = "CreateLineBaseItem1"
        '
        'GalleryDropDown2
        '
        Me.GalleryDropDown2.Gallery.AllowFilter = False
        Me.GalleryDropDown2.Gallery.ColumnCount = 3
        CreateLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image29"), System.Drawing.Image)
        CreateFullStackedLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image30"), System.Drawing.Image)
        CreateScatterLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image31"), System.Drawing.Image)
        CreateSplineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image32"), System.Drawing.Image)
        CreateStackedLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image33"), System.Drawing.Image)
        CreateStepLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image34"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup6.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateLineChartItem1, CreateFullStackedLineChartItem1, CreateScatterLineChartItem1, CreateSplineChartItem1, CreateStackedLineChartItem1, CreateStepLineChartItem1})
        CreateLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image35"), System.Drawing.Image)
        CreateFullStackedLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image36"), System.Drawing.Image)
        CreateSpline3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image37"), System.Drawing.Image)
        CreateStackedLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image38"), System.Drawing.Image)
        CreateStepLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image39"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup7.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateLine3DChartItem1, CreateFullStackedLine3DChartItem1, CreateSpline3DChartItem1, CreateStackedLine3DChartItem1, CreateStepLine3DChartItem1})
        Me.GalleryDropDown2.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup6, ChartControlCommandGalleryItemGroup7})
        Me.GalleryDropDown2.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown2.Gallery.RowCount = 4
        Me.GalleryDropDown2.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown2.Manager = Me.BarManager1
        Me.GalleryDropDown2.Name = "GalleryDropDown2"
        '
        'CreatePieBaseItem1
        '
        Me.CreatePieBaseItem1.DropDownControl = Me.GalleryDropDown3
        Me.CreatePieBaseItem1.Id = 2
        Me.CreatePieBaseItem1.Name = "CreatePieBaseItem1"
        '
        'GalleryDropDown3
        '
        Me.GalleryDropDown3.Gallery.AllowFilter = False
        Me.GalleryDropDown3.Gallery.ColumnCount = 3
        CreatePieChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image40"), System.Drawing.Image)
        CreateDoughnutChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image41"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup8.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreatePieChartItem1, CreateDoughnutChartItem1})
        CreatePie3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image42"), System.Drawing.Image)
        CreateDoughnut3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image43"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup9.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreatePie3DChartItem1, CreateDoughnut3DChartItem1})
        Me.GalleryDropDown3.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup8, ChartControlCommandGalleryItemGroup9})
        Me.GalleryDropDown3.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown3.Gallery.RowCount = 2
        Me.GalleryDropDown3.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown3.Manager = Me.BarManager1
        Me.GalleryDropDown3.Name = "GalleryDropDown3"
        '
        'CreateRotatedBarBaseItem1
        '
        Me.CreateRotatedBarBaseItem1.DropDownControl = Me.GalleryDropDown4
        Me.CreateRotatedBarBaseItem1.Id = 3
        Me.CreateRotatedBarBaseItem1.Name = "CreateRotatedBarBaseItem1"
        '
        'GalleryDropDown4
        '
        Me.GalleryDropDown4.Gallery.AllowFilter = False
        Me.GalleryDropDown4.Gallery.ColumnCount = 3
        CreateRotatedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image44"), System.Drawing.Image)
        CreateRotatedFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image45"), System.Drawing.Image)
        CreateRotatedSideBySideFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image46"), System.Drawing.Image)
        CreateRotatedSideBySideStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image47"), System.Drawing.Image)
        CreateRotatedStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image48"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup10.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateRotatedBarChartItem1, CreateRotatedFullStackedBarChartItem1, CreateRotatedSideBySideFullStackedBarChartItem1, CreateRotatedSideBySideStackedBarChartItem1, CreateRotatedStackedBarChartItem1})
        Me.GalleryDropDown4.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup10})
        Me.GalleryDropDown4.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown4.Gallery.RowCount = 2
        Me.GalleryDropDown4.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown4.Manager = Me.BarManager1
        Me.GalleryDropDown4.Name = "GalleryDropDown4"
        '
        'CreateAreaBaseItem1
        '
        Me.CreateAreaBaseItem1.DropDownControl = Me.GalleryDropDown5
        Me.CreateAreaBaseItem1.Id = 4
        Me.CreateAreaBaseItem1.Name = "CreateAreaBaseItem1"
        '
        'GalleryDropDown5
        '
        Me.GalleryDropDown5.Gallery.AllowFilter = False
        Me.GalleryDropDown5.Gallery.ColumnCount = 4
        CreateAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image49"), System.Drawing.Image)
        CreateFullStackedAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image50"), System.Drawing.Image)
        CreateFullStackedSplineAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image51"), System.Drawing.Image)
        CreateSplineAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image52"), System.Drawing.Image)
        CreateStackedAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image53"), System.Drawing.Image)
        CreateStackedSplineAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image54"), System.Drawing.Image)
        CreateStepAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image55"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup11.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateAreaChartItem1, CreateFullStackedAreaChartItem1, CreateFullStackedSplineAreaChartItem1, CreateSplineAreaChartItem1, CreateStackedAreaChartItem1, CreateStackedSplineAreaChartItem1, CreateStepAreaChartItem1})
        CreateArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image56"), System.Drawing.Image)
        CreateFullStackedArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image57"), System.Drawing.Image)
        CreateFullStackedSplineArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image58"), System.Drawing.Image)
        CreateSplineArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image59"), System.Drawing.Image)
        CreateStackedArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image60"), System.Drawing.Image)
        CreateStackedSplineArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image61"), System.Drawing.Image)
        CreateStepArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image62"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup12.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateArea3DChartItem1, CreateFullStackedArea3DChartItem1, CreateFullStackedSplineArea3DChartItem1, CreateSplineArea3DChartItem1, CreateStackedArea3DChartItem1, CreateStackedSplineArea3DChartItem1, CreateStepArea3DChartItem1})
        Me.GalleryDropDown5.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup11, ChartControlCommandGalleryItemGroup12})
        Me.GalleryDropDown5.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown5.Gallery.RowCount = 5
        Me.GalleryDropDown5.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown5.Manager = Me.BarManager1
        Me.GalleryDropDown5.Name = "GalleryDropDown5"
        '
        'CreateOtherSeriesTypesBaseItem1
        '
        Me.CreateOtherSeriesTypesBaseItem1.DropDownControl = Me.GalleryDropDown6
        Me.CreateOtherSeriesTypesBaseItem1.Id = 5
        Me.CreateOtherSeriesTypesBaseItem1.Name = "CreateOtherSeriesTypesBaseItem1"
        '
        'GalleryDropDown6
        '
        Me.GalleryDropDown6.Gallery.AllowFilter = False
        Me.GalleryDropDown6.Gallery.ColumnCount = 4
        CreatePointChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image63"), System.Drawing.Image)
        CreateBubbleChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image64"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup13.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreatePointChartItem1, CreateBubbleChartItem1})
        CreateFunnelChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image65"), System.Drawing.Image)
        CreateFunnel3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image66"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup14.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateFunnelChartItem1, CreateFunnel3DChartItem1})
        CreateStockChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image67"), System.Drawing.Image)
        CreateCandleStickChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image68"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup15.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateStockChartItem1, CreateCandleStickChartItem1})
        CreateRadarPointChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image69"), System.Drawing.Image)
        CreateRadarLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image70"), System.Drawing.Image)
        CreateRadarAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image71"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup16.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateRadarPointChartItem1, CreateRadarLineChartItem1, CreateRadarAreaChartItem1})
        CreatePolarPointChartItem1.Enabled = False
        CreatePolarPointChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image72"), System.Drawing.Image)
        CreatePolarLineChartItem1.Enabled = False
        CreatePolarLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image73"), System.Drawing.Image)
        CreatePolarAreaChartItem1.Enabled = False
        CreatePolarAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image74"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup17.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreatePolarPointChartItem1, CreatePolarLineChartItem1, CreatePolarAreaChartItem1})
        CreateRangeBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image75"), System.Drawing.Image)
        CreateSideBySideRangeBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image76"), System.Drawing.Image)
        CreateRangeAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image77"), System.Drawing.Image)
        CreateRangeArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image78"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup18.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateRangeBarChartItem1, CreateSideBySideRangeBarChartItem1, CreateRangeAreaChartItem1, CreateRangeArea3DChartItem1})
        CreateGanttChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image79"), System.Drawing.Image)
        CreateSideBySideGanttChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image80"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup19.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {CreateGanttChartItem1, CreateSideBySideGanttChartItem1})
        Me.GalleryDropDown6.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup13, ChartControlCommandGalleryItemGroup14, ChartControlCommandGalleryItemGroup15, ChartControlCommandGalleryItemGroup16, ChartControlCommandGalleryItemGroup17, ChartControlCommandGalleryItemGroup18, ChartControlCommandGalleryItemGroup19})
        Me.GalleryDropDown6.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown6.Gallery.RowCount = 9
        Me.GalleryDropDown6.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown6.Manager = Me.BarManager1
        Me.GalleryDropDown6.Name = "GalleryDropDown6"
        '
        'ChartAppearanceBar1
        '
        Me.ChartAppearanceBar1.Control = Me.ChartControl1
        Me.ChartAppearanceBar1.DockCol = 1
        Me.ChartAppearanceBar1.DockRow = 0
        Me.ChartAppearanceBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.ChartAppearanceBar1.FloatLocation = New System.Drawing.Point(529, 474)
        Me.ChartAppearanceBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ChangePaletteGalleryBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ChangeAppearanceGalleryBaseBarManagerItem1)})
        Me.ChartAppearanceBar1.OptionsBar.AllowQuickCustomization = False
        Me.ChartAppearanceBar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        '
        'ChangePaletteGalleryBaseItem1
        '
        Me.ChangePaletteGalleryBaseItem1.DropDownControl = Me.GalleryDropDown7
        Me.ChangePaletteGalleryBaseItem1.Id = 6
        Me.ChangePaletteGalleryBaseItem1.Name = "ChangePaletteGalleryBaseItem1"
        '
        'GalleryDropDown7
        '
        Me.GalleryDropDown7.Gallery.AllowFilter = False
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Hovered.Options.UseFont = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Hovered.Options.UseTextOptions = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Hovered.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseFont = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseTextOptions = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Normal.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Pressed.Options.UseFont = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Pressed.Options.UseTextOptions = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemCaptionAppearance.Pressed.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Hovered.Options.UseFont = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Hovered.Options.UseTextOptions = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Hovered.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Normal.Options.UseFont = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Normal.Options.UseTextOptions = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Normal.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Pressed.Options.UseFont = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Pressed.Options.UseTextOptions = True
        Me.GalleryDropDown7.Gallery.Appearance.ItemDescriptionAppearance.Pressed.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.GalleryDropDown7.Gallery.ColumnCount = 1
        Me.GalleryDropDown7.Gallery.ImageSize = New System.Drawing.Size(160, 10)
        Me.GalleryDropDown7.Gallery.ItemImageLayout = DevExpress.Utils.Drawing.ImageLayoutMode.MiddleLeft
        Me.GalleryDropDown7.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Left
        SkinPaddingEdges1.Bottom = -3
        SkinPaddingEdges1.Top = -3
        Me.GalleryDropDown7.Gallery.ItemImagePadding = SkinPaddingEdges1
        SkinPaddingEdges2.Bottom = -3
        SkinPaddingEdges2.Top = -3
        Me.GalleryDropDown7.Gallery.ItemTextPadding = SkinPaddingEdges2
        Me.GalleryDropDown7.Gallery.RowCount = 10
        Me.GalleryDropDown7.Gallery.ShowGroupCaption = False
        Me.GalleryDropDown7.Gallery.ShowItemText = True
        Me.GalleryDropDown7.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown7.Manager = Me.BarManager1
        Me.GalleryDropDown7.Name = "GalleryDropDown7"
        '
        'ChangeAppearanceGalleryBaseBarManagerItem1
        '
        Me.ChangeAppearanceGalleryBaseBarManagerItem1.DropDownControl = Me.GalleryDropDown8
        Me.ChangeAppearanceGalleryBaseBarManagerItem1.Id = 7
        Me.ChangeAppearanceGalleryBaseBarManagerItem1.Name = "ChangeAppearanceGalleryBaseBarManagerItem1"
        '
        'GalleryDropDown8
        '
        Me.GalleryDropDown8.Gallery.AllowFilter = False
        Me.GalleryDropDown8.Gallery.ColumnCount = 7
        Me.GalleryDropDown8.Gallery.ImageSize = New System.Drawing.Size(80, 50)
        Me.GalleryDropDown8.Gallery.RowCount = 4
        Me.GalleryDropDown8.Gallery.ShowGroupCaption = False
        Me.GalleryDropDown8.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Auto
        Me.GalleryDropDown8.Manager = Me.BarManager1
        Me.GalleryDropDown8.Name = "GalleryDropDown8"
        '
        'ChartPrintExportBar1
        '
        Me.ChartPrintExportBar1.Control = Me.ChartControl1
        Me.ChartPrintExportBar1.DockCol = 0
        Me.ChartPrintExportBar1.DockRow = 0
        Me.ChartPrintExportBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.ChartPrintExportBar1.FloatLocation = New System.Drawing.Point(536, 468)
        Me.ChartPrintExportBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.PrintPreviewChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.PrintChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateExportBaseItem1)})
        Me.ChartPrintExportBar1.OptionsBar.AllowQuickCustomization = False
        Me.ChartPrintExportBar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        '
        'PrintPreviewChartItem1
        '
        Me.PrintPreviewChartItem1.Id = 8
        Me.PrintPreviewChartItem1.Name = "PrintPreviewChartItem1"
        '
        'PrintChartItem1
        '
        Me.PrintChartItem1.Id = 9
        Me.PrintChartItem1.Name = "PrintChartItem1"
        '
        'CreateExportBaseItem1
        '
        Me.CreateExportBaseItem1.Id = 10
        Me.CreateExportBaseItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToPDFChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToHTMLChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToMHTChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToXLSChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToXLSXChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToRTFChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateExportToImageBaseItem1)})
        Me.CreateExportBaseItem1.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.CreateExportBaseItem1.Name = "CreateExportBaseItem1"
        Me.CreateExportBaseItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'ExportToPDFChartItem1
        '
        Me.ExportToPDFChartItem1.Id = 11
        Me.ExportToPDFChartItem1.Name = "ExportToPDFChartItem1"
        '
        'ExportToHTMLChartItem1
        '
        Me.ExportToHTMLChartItem1.Id = 12
        Me.ExportToHTMLChartItem1.Name = "ExportToHTMLChartItem1"
        '
        'ExportToMHTChartItem1
        '
        Me.ExportToMHTChartItem1.Id = 13
        Me.ExportToMHTChartItem1.Name = "ExportToMHTChartItem1"
        '
        'ExportToXLSChartItem1
        '
        Me.ExportToXLSChartItem1.Id = 14
        Me.ExportToXLSChartItem1.Name = "ExportToXLSChartItem1"
        '
        'ExportToXLSXChartItem1
        '
        Me.ExportToXLSXChartItem1.Id = 15
        Me.ExportToXLSXChartItem1.Name = "ExportToXLSXChartItem1"
        '
        'ExportToRTFChartItem1
        '
        Me.ExportToRTFChartItem1.Id = 16
        Me.ExportToRTFChartItem1.Name = "ExportToRTFChartItem1"
        '
        'CreateExportToImageBaseItem1
        '
        Me.CreateExportToImageBaseItem1.Id = 17
        Me.CreateExportToImageBaseItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToBMPChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToGIFChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToJPEGChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToPNGChartItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.ExportToTIFFChartItem1)})
        Me.CreateExportToImageBaseItem1.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.CreateExportToImageBaseItem1.Name = "CreateExportToImageBaseItem1"
        '
        'ExportToBMPChartItem1
        '
        Me.ExportToBMPChartItem1.Id = 18
        Me.ExportToBMPChartItem1.Name = "ExportToBMPChartItem1"
        '
        'ExportToGIFChartItem1
        '
        Me.ExportToGIFChartItem1.Id = 19
        Me.ExportToGIFChartItem1.Name = "ExportToGIFChartItem1"
        '
        'ExportToJPEGChartItem1
        '
        Me.ExportToJPEGChartItem1.Id = 20
        Me.ExportToJPEGChartItem1.Name = "ExportToJPEGChartItem1"
        '
        'ExportToPNGChartItem1
        '
        Me.ExportToPNGChartItem1.Id = 21
        Me.ExportToPNGChartItem1.Name = "ExportToPNGChartItem1"
        '
        'ExportToTIFFChartItem1
        '
        Me.ExportToTIFFChartItem1.Id = 22
        Me.ExportToTIFFChartItem1.Name = "ExportToTIFFChartItem1"
        '
        'Bar1
        '
        Me.Bar1.BarName = "AnalyseOpslag"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.cmbLayout, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.txtNaam, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOpslaan, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOpslaanAls, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnVerwijderen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(CType((DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width), DevExpress.XtraBars.BarLinkUserDefines), Me.BarEditItem1, "", False, True, True, 90, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Caption), New DevExpress.XtraBars.LinkPersistInfo(CType((DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width), DevExpress.XtraBars.BarLinkUserDefines), Me.BarEditItem2, "", False, True, True, 82, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Caption), New DevExpress.XtraBars.LinkPersistInfo(Me.btnBerekenen)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.AllowRename = True
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "AnalyseOpslag"
        '
        'cmbLayout
        '
        Me.cmbLayout.Caption = "Layout"
        Me.cmbLayout.Edit = Me.RepositoryItemComboBox1
        Me.cmbLayout.EditWidth = 182
        Me.cmbLayout.Id = 26
        Me.cmbLayout.Name = "cmbLayout"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'txtNaam
        '
        Me.txtNaam.Caption = "Naam"
        Me.txtNaam.Edit = Me.RepositoryItemTextEdit1
        Me.txtNaam.EditWidth = 165
        Me.txtNaam.Id = 27
        Me.txtNaam.Name = "txtNaam"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Caption = "&Opslaan"
        Me.btnOpslaan.Id = 28
        Me.btnOpslaan.Name = "btnOpslaan"
        '
        'btnOpslaanAls
        '
        Me.btnOpslaanAls.Caption = "&Opslaan als"
        Me.btnOpslaanAls.Id = 29
        Me.btnOpslaanAls.Name = "btnOpslaanAls"
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Caption = "&Verwijderen"
        Me.btnVerwijderen.Id = 30
        Me.btnVerwijderen.Name = "btnVerwijderen"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Favoriet"
        Me.BarButtonItem1.Id = 29
        Me.BarButtonItem1.ImageOptions.SvgImage = My.Resources.svgImages.heart
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "Vanaf"
        Me.BarEditItem1.Edit = Me.RepositoryItemDateEdit1
        Me.BarEditItem1.Id = 26
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemDateEdit1
        '
        Me.RepositoryItemDateEdit1.AutoHeight = False
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Caption = "Tot en met"
        Me.BarEditItem2.Edit = Me.RepositoryItemDateEdit2
        Me.BarEditItem2.Id = 27
        Me.BarEditItem2.Name = "BarEditItem2"
        '
        'RepositoryItemDateEdit2
        '
        Me.RepositoryItemDateEdit2.AutoHeight = False
        Me.RepositoryItemDateEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2"
        '
        'btnBerekenen
        '
        Me.btnBerekenen.Caption = "Berekenen"
        Me.btnBerekenen.Id = 28
        Me.btnBerekenen.Name = "btnBerekenen"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.barDockControlTop.Size = New System.Drawing.Size(1890, 34)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 1210)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1890, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 34)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 1176)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1890, 34)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 1176)
        '
        'RunWizardChartItem1
        '
        Me.RunWizardChartItem1.Id = 23
        Me.RunWizardChartItem1.Name = "RunWizardChartItem1"
        '
        'SaveAsTemplateChartItem1
        '
        Me.SaveAsTemplateChartItem1.Id = 24
        Me.SaveAsTemplateChartItem1.Name = "SaveAsTemplateChartItem1"
        '
        'LoadTemplateChartItem1
        '
        Me.LoadTemplateChartItem1.Id = 25
        Me.LoadTemplateChartItem1.Name = "LoadTemplateChartItem1"
        '
        'ChartBarController1
        '
        Me.ChartBarController1.BarItems.Add(Me.CreateBarBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.CreateLineBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.CreatePieBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.CreateRotatedBarBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.CreateAreaBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.CreateOtherSeriesTypesBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.ChangePaletteGalleryBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.ChangeAppearanceGalleryBaseBarManagerItem1)
        Me.ChartBarController1.BarItems.Add(Me.RunWizardChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.SaveAsTemplateChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.LoadTemplateChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.PrintPreviewChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.PrintChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.CreateExportBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToPDFChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToHTMLChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToMHTChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToXLSChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToXLSXChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToRTFChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.CreateExportToImageBaseItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToBMPChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToGIFChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToJPEGChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToPNGChartItem1)
        Me.ChartBarController1.BarItems.Add(Me.ExportToTIFFChartItem1)
        Me.ChartBarController1.Control = Me.ChartControl1
        '
        'ursAccommodatieMining
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "ursAccommodatieMining"
        Me.Size = New System.Drawing.Size(1890, 1210)
        CType(Me.PivotGridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReserveringLijstItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GalleryDropDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartBarController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
