Partial Class ursReserveringenMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim ChartControlCommandGalleryItemGroup2DColumn1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DColumn()
        Dim createBarChartItem1 As DevExpress.XtraCharts.UI.CreateBarChartItem = New DevExpress.XtraCharts.UI.CreateBarChartItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ursReserveringenMining))
        Dim createFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedBarChartItem()
        Dim createSideBySideFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBarChartItem()
        Dim createSideBySideStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideStackedBarChartItem()
        Dim createStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateStackedBarChartItem()
        Dim ChartControlCommandGalleryItemGroup3DColumn1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DColumn()
        Dim createBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateBar3DChartItem = New DevExpress.XtraCharts.UI.CreateBar3DChartItem()
        Dim createFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedBar3DChartItem()
        Dim createManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreateManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreateManhattanBarChartItem()
        Dim createSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideFullStackedBar3DChartItem()
        Dim createSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideStackedBar3DChartItem()
        Dim createStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroupCylinderColumn1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupCylinderColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupCylinderColumn()
        Dim createCylinderBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderBar3DChartItem()
        Dim createCylinderFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderFullStackedBar3DChartItem()
        Dim createCylinderManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreateCylinderManhattanBarChartItem()
        Dim createCylinderSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderSideBySideFullStackedBar3DChartItem()
        Dim createCylinderSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderSideBySideStackedBar3DChartItem()
        Dim createCylinderStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateCylinderStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateCylinderStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroupConeColumn1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupConeColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupConeColumn()
        Dim createConeBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeBar3DChartItem()
        Dim createConeFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeFullStackedBar3DChartItem()
        Dim createConeManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreateConeManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreateConeManhattanBarChartItem()
        Dim createConeSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeSideBySideFullStackedBar3DChartItem()
        Dim createConeSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeSideBySideStackedBar3DChartItem()
        Dim createConeStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreateConeStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreateConeStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroupPyramidColumn1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPyramidColumn = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPyramidColumn()
        Dim createPyramidBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidBar3DChartItem()
        Dim createPyramidFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidFullStackedBar3DChartItem()
        Dim createPyramidManhattanBarChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidManhattanBarChartItem = New DevExpress.XtraCharts.UI.CreatePyramidManhattanBarChartItem()
        Dim createPyramidSideBySideFullStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidSideBySideFullStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidSideBySideFullStackedBar3DChartItem()
        Dim createPyramidSideBySideStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidSideBySideStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidSideBySideStackedBar3DChartItem()
        Dim createPyramidStackedBar3DChartItem1 As DevExpress.XtraCharts.UI.CreatePyramidStackedBar3DChartItem = New DevExpress.XtraCharts.UI.CreatePyramidStackedBar3DChartItem()
        Dim ChartControlCommandGalleryItemGroup2DLine1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DLine = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DLine()
        Dim createLineChartItem1 As DevExpress.XtraCharts.UI.CreateLineChartItem = New DevExpress.XtraCharts.UI.CreateLineChartItem()
        Dim createFullStackedLineChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedLineChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedLineChartItem()
        Dim createScatterLineChartItem1 As DevExpress.XtraCharts.UI.CreateScatterLineChartItem = New DevExpress.XtraCharts.UI.CreateScatterLineChartItem()
        Dim createSplineChartItem1 As DevExpress.XtraCharts.UI.CreateSplineChartItem = New DevExpress.XtraCharts.UI.CreateSplineChartItem()
        Dim createStackedLineChartItem1 As DevExpress.XtraCharts.UI.CreateStackedLineChartItem = New DevExpress.XtraCharts.UI.CreateStackedLineChartItem()
        Dim createStepLineChartItem1 As DevExpress.XtraCharts.UI.CreateStepLineChartItem = New DevExpress.XtraCharts.UI.CreateStepLineChartItem()
        Dim ChartControlCommandGalleryItemGroup3DLine1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DLine = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DLine()
        Dim createLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateLine3DChartItem = New DevExpress.XtraCharts.UI.CreateLine3DChartItem()
        Dim createFullStackedLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedLine3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedLine3DChartItem()
        Dim createSpline3DChartItem1 As DevExpress.XtraCharts.UI.CreateSpline3DChartItem = New DevExpress.XtraCharts.UI.CreateSpline3DChartItem()
        Dim createStackedLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedLine3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedLine3DChartItem()
        Dim createStepLine3DChartItem1 As DevExpress.XtraCharts.UI.CreateStepLine3DChartItem = New DevExpress.XtraCharts.UI.CreateStepLine3DChartItem()
        Dim ChartControlCommandGalleryItemGroup2DPie1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DPie = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DPie()
        Dim createPieChartItem1 As DevExpress.XtraCharts.UI.CreatePieChartItem = New DevExpress.XtraCharts.UI.CreatePieChartItem()
        Dim createDoughnutChartItem1 As DevExpress.XtraCharts.UI.CreateDoughnutChartItem = New DevExpress.XtraCharts.UI.CreateDoughnutChartItem()
        Dim ChartControlCommandGalleryItemGroup3DPie1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DPie = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DPie()
        Dim createPie3DChartItem1 As DevExpress.XtraCharts.UI.CreatePie3DChartItem = New DevExpress.XtraCharts.UI.CreatePie3DChartItem()
        Dim createDoughnut3DChartItem1 As DevExpress.XtraCharts.UI.CreateDoughnut3DChartItem = New DevExpress.XtraCharts.UI.CreateDoughnut3DChartItem()
        Dim ChartControlCommandGalleryItemGroup2DBar1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DBar = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DBar()
        Dim createRotatedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedBarChartItem()
        Dim createRotatedFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedFullStackedBarChartItem()
        Dim createRotatedSideBySideFullStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedSideBySideFullStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedSideBySideFullStackedBarChartItem()
        Dim createRotatedSideBySideStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedSideBySideStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedSideBySideStackedBarChartItem()
        Dim createRotatedStackedBarChartItem1 As DevExpress.XtraCharts.UI.CreateRotatedStackedBarChartItem = New DevExpress.XtraCharts.UI.CreateRotatedStackedBarChartItem()
        Dim ChartControlCommandGalleryItemGroup2DArea1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DArea = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup2DArea()
        Dim createAreaChartItem1 As DevExpress.XtraCharts.UI.CreateAreaChartItem = New DevExpress.XtraCharts.UI.CreateAreaChartItem()
        Dim createFullStackedAreaChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedAreaChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedAreaChartItem()
        Dim createFullStackedSplineAreaChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedSplineAreaChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedSplineAreaChartItem()
        Dim createSplineAreaChartItem1 As DevExpress.XtraCharts.UI.CreateSplineAreaChartItem = New DevExpress.XtraCharts.UI.CreateSplineAreaChartItem()
        Dim createStackedAreaChartItem1 As DevExpress.XtraCharts.UI.CreateStackedAreaChartItem = New DevExpress.XtraCharts.UI.CreateStackedAreaChartItem()
        Dim createStackedSplineAreaChartItem1 As DevExpress.XtraCharts.UI.CreateStackedSplineAreaChartItem = New DevExpress.XtraCharts.UI.CreateStackedSplineAreaChartItem()
        Dim createStepAreaChartItem1 As DevExpress.XtraCharts.UI.CreateStepAreaChartItem = New DevExpress.XtraCharts.UI.CreateStepAreaChartItem()
        Dim ChartControlCommandGalleryItemGroup3DArea1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DArea = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroup3DArea()
        Dim createArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateArea3DChartItem = New DevExpress.XtraCharts.UI.CreateArea3DChartItem()
        Dim createFullStackedArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedArea3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedArea3DChartItem()
        Dim createFullStackedSplineArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateFullStackedSplineArea3DChartItem = New DevExpress.XtraCharts.UI.CreateFullStackedSplineArea3DChartItem()
        Dim createSplineArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateSplineArea3DChartItem = New DevExpress.XtraCharts.UI.CreateSplineArea3DChartItem()
        Dim createStackedArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedArea3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedArea3DChartItem()
        Dim createStackedSplineArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateStackedSplineArea3DChartItem = New DevExpress.XtraCharts.UI.CreateStackedSplineArea3DChartItem()
        Dim createStepArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateStepArea3DChartItem = New DevExpress.XtraCharts.UI.CreateStepArea3DChartItem()
        Dim ChartControlCommandGalleryItemGroupPoint1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPoint = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPoint()
        Dim createPointChartItem1 As DevExpress.XtraCharts.UI.CreatePointChartItem = New DevExpress.XtraCharts.UI.CreatePointChartItem()
        Dim createBubbleChartItem1 As DevExpress.XtraCharts.UI.CreateBubbleChartItem = New DevExpress.XtraCharts.UI.CreateBubbleChartItem()
        Dim ChartControlCommandGalleryItemGroupFunnel1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFunnel = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFunnel()
        Dim createFunnelChartItem1 As DevExpress.XtraCharts.UI.CreateFunnelChartItem = New DevExpress.XtraCharts.UI.CreateFunnelChartItem()
        Dim createFunnel3DChartItem1 As DevExpress.XtraCharts.UI.CreateFunnel3DChartItem = New DevExpress.XtraCharts.UI.CreateFunnel3DChartItem()
        Dim ChartControlCommandGalleryItemGroupFinancial1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFinancial = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupFinancial()
        Dim createStockChartItem1 As DevExpress.XtraCharts.UI.CreateStockChartItem = New DevExpress.XtraCharts.UI.CreateStockChartItem()
        Dim createCandleStickChartItem1 As DevExpress.XtraCharts.UI.CreateCandleStickChartItem = New DevExpress.XtraCharts.UI.CreateCandleStickChartItem()
        Dim ChartControlCommandGalleryItemGroupRadar1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRadar = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRadar()
        Dim createRadarPointChartItem1 As DevExpress.XtraCharts.UI.CreateRadarPointChartItem = New DevExpress.XtraCharts.UI.CreateRadarPointChartItem()
        Dim createRadarLineChartItem1 As DevExpress.XtraCharts.UI.CreateRadarLineChartItem = New DevExpress.XtraCharts.UI.CreateRadarLineChartItem()
        Dim createRadarAreaChartItem1 As DevExpress.XtraCharts.UI.CreateRadarAreaChartItem = New DevExpress.XtraCharts.UI.CreateRadarAreaChartItem()
        Dim ChartControlCommandGalleryItemGroupPolar1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPolar = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupPolar()
        Dim createPolarPointChartItem1 As DevExpress.XtraCharts.UI.CreatePolarPointChartItem = New DevExpress.XtraCharts.UI.CreatePolarPointChartItem()
        Dim createPolarLineChartItem1 As DevExpress.XtraCharts.UI.CreatePolarLineChartItem = New DevExpress.XtraCharts.UI.CreatePolarLineChartItem()
        Dim createPolarAreaChartItem1 As DevExpress.XtraCharts.UI.CreatePolarAreaChartItem = New DevExpress.XtraCharts.UI.CreatePolarAreaChartItem()
        Dim ChartControlCommandGalleryItemGroupRange1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRange = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupRange()
        Dim createRangeBarChartItem1 As DevExpress.XtraCharts.UI.CreateRangeBarChartItem = New DevExpress.XtraCharts.UI.CreateRangeBarChartItem()
        Dim createSideBySideRangeBarChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideRangeBarChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideRangeBarChartItem()
        Dim createRangeAreaChartItem1 As DevExpress.XtraCharts.UI.CreateRangeAreaChartItem = New DevExpress.XtraCharts.UI.CreateRangeAreaChartItem()
        Dim createRangeArea3DChartItem1 As DevExpress.XtraCharts.UI.CreateRangeArea3DChartItem = New DevExpress.XtraCharts.UI.CreateRangeArea3DChartItem()
        Dim ChartControlCommandGalleryItemGroupGantt1 As DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupGantt = New DevExpress.XtraCharts.UI.ChartControlCommandGalleryItemGroupGantt()
        Dim createGanttChartItem1 As DevExpress.XtraCharts.UI.CreateGanttChartItem = New DevExpress.XtraCharts.UI.CreateGanttChartItem()
        Dim createSideBySideGanttChartItem1 As DevExpress.XtraCharts.UI.CreateSideBySideGanttChartItem = New DevExpress.XtraCharts.UI.CreateSideBySideGanttChartItem()
        Dim SkinPaddingEdges1 As DevExpress.Skins.SkinPaddingEdges = New DevExpress.Skins.SkinPaddingEdges()
        Dim SkinPaddingEdges2 As DevExpress.Skins.SkinPaddingEdges = New DevExpress.Skins.SkinPaddingEdges()
        Me.PivotGridControl1 = New DevExpress.XtraPivotGrid.PivotGridControl()
        Me.ReserveringLijstItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.fieldArrangement = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKleur1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldStatusText1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldEigenKemerk1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldLabel1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldOpenstaand1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAccommodaties2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalPersonen1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusiefBtw1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBetaald1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldStatus1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBron = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalHuisdieren = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVlag1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBetaaldatum = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAankomstdatumDag = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAankomstdatum3 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAankomstdatum2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurnummer = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAankomstdatum = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.Factuurdatum = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurDatum3 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurDatum2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurDatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldDatum1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldDatum = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.Week = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.Weekend = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVakantie = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.Midweek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.LangerDanWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.Overig = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalGastNachten = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantalNachten = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurExclusief = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurExclusiefLangerDanWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurExclusiefMidWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurExclusiefOverig = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurExclusiefWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurExclusiefWeekend = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurInclusief = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurInclusiefLangerDanWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurInclusiefMidWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurInclusiefOverig = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurInclusiefWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurInclusiefWeekend = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHuurInclusiefVoorKorting = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenExclusief = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenExclusiefLangerDanWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenExclusiefMidWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenExclusiefOverig = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenExclusiefWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenExclusiefWeekend = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenInclusief = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenInclusiefLangerDanWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenInclusiefMidWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenInclusiefOverig = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenInclusiefWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorProvisieBedrag = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorBtwPercentage = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorProvisiePercentage = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperator = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKostenInclusiefWeekend = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusiefLangerDanWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusiefMidWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusiefOverig = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusiefWeek = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTotaalInclusiefWeekend = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldProvisieBedrag = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldGevondenVia = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld3 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld4 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldVrijveld5 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldAantal = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldGroep = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldReserveringnummer = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldEmail = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurEmail = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurKlantID = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurLand = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurPlaats = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldFactuurTaal = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeeping1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeeping2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeeping21 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeeping3 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeeping4 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeeping5 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeepingText = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeepingText3 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeepingText2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeepingText4 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldHousekeepingText5 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKlantID = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldKlantType = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldLand = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldPlaats = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld1 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld3 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld4 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldTouroperatorVrijveld5 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldDatum2 = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldCancellationReason = New DevExpress.XtraPivotGrid.PivotGridField()
        Me.fieldBookDate = New DevExpress.XtraPivotGrid.PivotGridField()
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
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarCheckItem1 = New DevExpress.XtraBars.BarCheckItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemDateEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.btnberekenen = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.RunWizardChartItem1 = New DevExpress.XtraCharts.UI.RunWizardChartItem()
        Me.SaveAsTemplateChartItem1 = New DevExpress.XtraCharts.UI.SaveAsTemplateChartItem()
        Me.LoadTemplateChartItem1 = New DevExpress.XtraCharts.UI.LoadTemplateChartItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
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
        Me.PivotGridControl1.Fields.AddRange(New DevExpress.XtraPivotGrid.PivotGridField() {Me.fieldArrangement, Me.fieldKleur1, Me.fieldStatusText1, Me.fieldEigenKemerk1, Me.fieldLabel1, Me.fieldOpenstaand1, Me.fieldAccommodaties2, Me.fieldAantalPersonen1, Me.fieldTotaalInclusiefBtw1, Me.fieldBetaald1, Me.fieldStatus1, Me.fieldBron, Me.fieldAantalHuisdieren, Me.fieldVlag1, Me.fieldBetaaldatum, Me.fieldAankomstdatumDag, Me.fieldAankomstdatum3, Me.fieldAankomstdatum2, Me.fieldFactuurnummer, Me.fieldAankomstdatum, Me.Factuurdatum, Me.fieldFactuurDatum3, Me.fieldFactuurDatum2, Me.fieldFactuurDatum1, Me.fieldDatum1, Me.fieldDatum, Me.Week, Me.Weekend, Me.fieldVakantie, Me.Midweek, Me.LangerDanWeek, Me.Overig, Me.fieldAantalGastNachten, Me.fieldAantalNachten, Me.fieldHuurExclusief, Me.fieldHuurExclusiefLangerDanWeek, Me.fieldHuurExclusiefMidWeek, Me.fieldHuurExclusiefOverig, Me.fieldHuurExclusiefWeek, Me.fieldHuurExclusiefWeekend, Me.fieldHuurInclusief, Me.fieldHuurInclusiefLangerDanWeek, Me.fieldHuurInclusiefMidWeek, Me.fieldHuurInclusiefOverig, Me.fieldHuurInclusiefWeek, Me.fieldHuurInclusiefWeekend, Me.fieldHuurInclusiefVoorKorting, Me.fieldKostenExclusief, Me.fieldKostenExclusiefLangerDanWeek, Me.fieldKostenExclusiefMidWeek, Me.fieldKostenExclusiefOverig, Me.fieldKostenExclusiefWeek, Me.fieldKostenExclusiefWeekend, Me.fieldKostenInclusief, Me.fieldKostenInclusiefLangerDanWeek, Me.fieldKostenInclusiefMidWeek, Me.fieldKostenInclusiefOverig, Me.fieldKostenInclusiefWeek, Me.fieldTouroperatorProvisieBedrag, Me.fieldTouroperatorBtwPercentage, Me.fieldTouroperatorProvisiePercentage, Me.fieldTouroperator, Me.fieldKostenInclusiefWeekend, Me.fieldTotaalInclusiefLangerDanWeek, Me.fieldTotaalInclusiefMidWeek, Me.fieldTotaalInclusiefOverig, Me.fieldTotaalInclusiefWeek, Me.fieldTotaalInclusiefWeekend, Me.fieldProvisieBedrag, Me.fieldGevondenVia, Me.fieldVrijveld1, Me.fieldVrijveld2, Me.fieldVrijveld3, Me.fieldVrijveld4, Me.fieldVrijveld5, Me.fieldAantal, Me.fieldGroep, Me.fieldReserveringnummer, Me.fieldEmail, Me.fieldFactuurEmail, Me.fieldFactuurKlantID, Me.fieldFactuurLand, Me.fieldFactuurPlaats, Me.fieldFactuurTaal, Me.fieldHousekeeping1, Me.fieldHousekeeping2, Me.fieldHousekeeping21, Me.fieldHousekeeping3, Me.fieldHousekeeping4, Me.fieldHousekeeping5, Me.fieldHousekeepingText, Me.fieldHousekeepingText3, Me.fieldHousekeepingText2, Me.fieldHousekeepingText4, Me.fieldHousekeepingText5, Me.fieldKlantID, Me.fieldKlantType, Me.fieldLand, Me.fieldPlaats, Me.fieldTouroperatorVrijveld1, Me.fieldTouroperatorVrijveld2, Me.fieldTouroperatorVrijveld3, Me.fieldTouroperatorVrijveld4, Me.fieldTouroperatorVrijveld5, Me.fieldDatum2, Me.fieldCancellationReason, Me.fieldBookDate})
        Me.PivotGridControl1.Location = New System.Drawing.Point(0, 0)
        Me.PivotGridControl1.Name = "PivotGridControl1"
        Me.PivotGridControl1.OptionsBehavior.ApplyBestFitOnFieldDragging = True
        Me.PivotGridControl1.OptionsChartDataSource.ProvideColumnGrandTotals = True
        Me.PivotGridControl1.OptionsChartDataSource.ProvideColumnTotals = True
        Me.PivotGridControl1.OptionsChartDataSource.ProvideRowGrandTotals = True
        Me.PivotGridControl1.OptionsChartDataSource.ProvideRowTotals = True
        Me.PivotGridControl1.OptionsCustomization.AllowFilterInCustomizationForm = True
        Me.PivotGridControl1.OptionsMenu.EnableFormatRulesMenu = True
        Me.PivotGridControl1.Size = New System.Drawing.Size(1060, 322)
        Me.PivotGridControl1.TabIndex = 0
        '
        'ReserveringLijstItemBindingSource
        '
        Me.ReserveringLijstItemBindingSource.DataSource = GetType(Garrofen.ReserveringsProgramma.ReserveringLijstItem)
        '
        'fieldArrangement
        '
        Me.fieldArrangement.AreaIndex = 0
        Me.fieldArrangement.FieldName = "Arrangement"
        Me.fieldArrangement.Name = "fieldArrangement"
        Me.fieldArrangement.Visible = False
        '
        'fieldKleur1
        '
        Me.fieldKleur1.AreaIndex = 0
        Me.fieldKleur1.Caption = "Kleur"
        Me.fieldKleur1.FieldName = "Kleur"
        Me.fieldKleur1.MinWidth = 13
        Me.fieldKleur1.Name = "fieldKleur1"
        Me.fieldKleur1.Visible = False
        Me.fieldKleur1.Width = 67
        '
        'fieldStatusText1
        '
        Me.fieldStatusText1.AreaIndex = 0
        Me.fieldStatusText1.Caption = "Status Text"
        Me.fieldStatusText1.FieldName = "StatusText"
        Me.fieldStatusText1.MinWidth = 13
        Me.fieldStatusText1.Name = "fieldStatusText1"
        Me.fieldStatusText1.Visible = False
        Me.fieldStatusText1.Width = 67
        '
        'fieldEigenKemerk1
        '
        Me.fieldEigenKemerk1.AreaIndex = 0
        Me.fieldEigenKemerk1.Caption = "Kenmerk"
        Me.fieldEigenKemerk1.FieldName = "EigenKemerk"
        Me.fieldEigenKemerk1.MinWidth = 13
        Me.fieldEigenKemerk1.Name = "fieldEigenKemerk1"
        Me.fieldEigenKemerk1.Visible = False
        Me.fieldEigenKemerk1.Width = 67
        '
        'fieldLabel1
        '
        Me.fieldLabel1.AreaIndex = 0
        Me.fieldLabel1.Caption = "Label"
        Me.fieldLabel1.FieldName = "Label"
        Me.fieldLabel1.MinWidth = 13
        Me.fieldLabel1.Name = "fieldLabel1"
        Me.fieldLabel1.Visible = False
        Me.fieldLabel1.Width = 67
        '
        'fieldOpenstaand1
        '
        Me.fieldOpenstaand1.AreaIndex = 0
        Me.fieldOpenstaand1.Caption = "Openstaand"
        Me.fieldOpenstaand1.FieldName = "Openstaand"
        Me.fieldOpenstaand1.MinWidth = 13
        Me.fieldOpenstaand1.Name = "fieldOpenstaand1"
        Me.fieldOpenstaand1.Visible = False
        Me.fieldOpenstaand1.Width = 67
        '
        'fieldAccommodaties2
        '
        Me.fieldAccommodaties2.Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
        Me.fieldAccommodaties2.AreaIndex = 0
        Me.fieldAccommodaties2.Caption = "Accommodaties"
        Me.fieldAccommodaties2.FieldName = "Accommodaties"
        Me.fieldAccommodaties2.MinWidth = 13
        Me.fieldAccommodaties2.Name = "fieldAccommodaties2"
        Me.fieldAccommodaties2.Width = 149
        '
        'fieldAantalPersonen1
        '
        Me.fieldAantalPersonen1.AreaIndex = 0
        Me.fieldAantalPersonen1.Caption = "Aantal Personen"
        Me.fieldAantalPersonen1.FieldName = "AantalPersonen"
        Me.fieldAantalPersonen1.MinWidth = 13
        Me.fieldAantalPersonen1.Name = "fieldAantalPersonen1"
        Me.fieldAantalPersonen1.Visible = False
        Me.fieldAantalPersonen1.Width = 67
        '
        'fieldTotaalInclusiefBtw1
        '
        Me.fieldTotaalInclusiefBtw1.Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
        Me.fieldTotaalInclusiefBtw1.AreaIndex = 0
        Me.fieldTotaalInclusiefBtw1.Caption = "Totaal Inclusief Btw"
        Me.fieldTotaalInclusiefBtw1.FieldName = "TotaalInclusiefBtw"
        Me.fieldTotaalInclusiefBtw1.MinWidth = 13
        Me.fieldTotaalInclusiefBtw1.Name = "fieldTotaalInclusiefBtw1"
        Me.fieldTotaalInclusiefBtw1.Width = 73
        '
        'fieldBetaald1
        '
        Me.fieldBetaald1.AreaIndex = 0
        Me.fieldBetaald1.Caption = "Betaald"
        Me.fieldBetaald1.FieldName = "Betaald"
        Me.fieldBetaald1.MinWidth = 13
        Me.fieldBetaald1.Name = "fieldBetaald1"
        Me.fieldBetaald1.Visible = False
        Me.fieldBetaald1.Width = 67
        '
        'fieldStatus1
        '
        Me.fieldStatus1.AreaIndex = 0
        Me.fieldStatus1.Caption = "Status"
        Me.fieldStatus1.FieldName = "Status"
        Me.fieldStatus1.MinWidth = 13
        Me.fieldStatus1.Name = "fieldStatus1"
        Me.fieldStatus1.Visible = False
        Me.fieldStatus1.Width = 67
        '
        'fieldBron
        '
        Me.fieldBron.AreaIndex = 0
        Me.fieldBron.FieldName = "Bron"
        Me.fieldBron.MinWidth = 13
        Me.fieldBron.Name = "fieldBron"
        Me.fieldBron.Visible = False
        Me.fieldBron.Width = 67
        '
        'fieldAantalHuisdieren
        '
        Me.fieldAantalHuisdieren.AreaIndex = 0
        Me.fieldAantalHuisdieren.Caption = "Huisdier"
        Me.fieldAantalHuisdieren.FieldName = "AantalHuisdieren"
        Me.fieldAantalHuisdieren.MinWidth = 13
        Me.fieldAantalHuisdieren.Name = "fieldAantalHuisdieren"
        Me.fieldAantalHuisdieren.Visible = False
        Me.fieldAantalHuisdieren.Width = 67
        '
        'fieldVlag1
        '
        Me.fieldVlag1.AreaIndex = 1
        Me.fieldVlag1.Caption = "Vlag"
        Me.fieldVlag1.FieldName = "Vlag"
        Me.fieldVlag1.MinWidth = 13
        Me.fieldVlag1.Name = "fieldVlag1"
        Me.fieldVlag1.Visible = False
        Me.fieldVlag1.Width = 67
        '
        'fieldBetaaldatum
        '
        Me.fieldBetaaldatum.AreaIndex = 0
        Me.fieldBetaaldatum.Caption = "Betaaldatum"
        Me.fieldBetaaldatum.FieldName = "Betaaldatum"
        Me.fieldBetaaldatum.MinWidth = 13
        Me.fieldBetaaldatum.Name = "fieldBetaaldatum"
        Me.fieldBetaaldatum.Options.AllowRunTimeSummaryChange = True
        Me.fieldBetaaldatum.UnboundFieldName = "fieldBetaaldatum"
        Me.fieldBetaaldatum.Visible = False
        Me.fieldBetaaldatum.Width = 67
        '
        'fieldAankomstdatumDag
        '
        Me.fieldAankomstdatumDag.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldAankomstdatumDag.AreaIndex = 2
        Me.fieldAankomstdatumDag.Caption = "Aankomst dag"
        Me.fieldAankomstdatumDag.FieldName = "Aankomstdatum"
        Me.fieldAankomstdatumDag.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.Date
        Me.fieldAankomstdatumDag.Name = "fieldAankomstdatumDag"
        Me.fieldAankomstdatumDag.UnboundFieldName = "fieldAankomstdatumDag"
        Me.fieldAankomstdatumDag.Visible = False
        '
        'fieldAankomstdatum3
        '
        Me.fieldAankomstdatum3.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldAankomstdatum3.AreaIndex = 2
        Me.fieldAankomstdatum3.Caption = "Aankomst week"
        Me.fieldAankomstdatum3.FieldName = "Aankomstdatum"
        Me.fieldAankomstdatum3.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateWeekOfYear
        Me.fieldAankomstdatum3.MinWidth = 13
        Me.fieldAankomstdatum3.Name = "fieldAankomstdatum3"
        Me.fieldAankomstdatum3.UnboundFieldName = "fieldAankomstdatum3"
        Me.fieldAankomstdatum3.Visible = False
        Me.fieldAankomstdatum3.Width = 67
        '
        'fieldAankomstdatum2
        '
        Me.fieldAankomstdatum2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldAankomstdatum2.AreaIndex = 1
        Me.fieldAankomstdatum2.Caption = "Aankomst maand"
        Me.fieldAankomstdatum2.FieldName = "Aankomstdatum"
        Me.fieldAankomstdatum2.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fieldAankomstdatum2.MinWidth = 13
        Me.fieldAankomstdatum2.Name = "fieldAankomstdatum2"
        Me.fieldAankomstdatum2.Options.AllowRunTimeSummaryChange = True
        Me.fieldAankomstdatum2.UnboundFieldName = "fieldAankomstdatum2"
        Me.fieldAankomstdatum2.Width = 67
        '
        'fieldFactuurnummer
        '
        Me.fieldFactuurnummer.Caption = "Factuurnummer"
        Me.fieldFactuurnummer.FieldName = "Factuurnummer"
        Me.fieldFactuurnummer.MinWidth = 13
        Me.fieldFactuurnummer.Name = "fieldFactuurnummer"
        Me.fieldFactuurnummer.Visible = False
        Me.fieldFactuurnummer.Width = 67
        '
        'fieldAankomstdatum
        '
        Me.fieldAankomstdatum.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldAankomstdatum.AreaIndex = 0
        Me.fieldAankomstdatum.Caption = "Aankomst jaar"
        Me.fieldAankomstdatum.FieldName = "Aankomstdatum"
        Me.fieldAankomstdatum.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldAankomstdatum.MinWidth = 13
        Me.fieldAankomstdatum.Name = "fieldAankomstdatum"
        Me.fieldAankomstdatum.Options.AllowRunTimeSummaryChange = True
        Me.fieldAankomstdatum.UnboundFieldName = "fieldAankomstdatum"
        Me.fieldAankomstdatum.Width = 67
        '
        'Factuurdatum
        '
        Me.Factuurdatum.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.Factuurdatum.AreaIndex = 2
        Me.Factuurdatum.Caption = "Factuurdatum"
        Me.Factuurdatum.FieldName = "FactuurDatum"
        Me.Factuurdatum.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.Date
        Me.Factuurdatum.Name = "Factuurdatum"
        Me.Factuurdatum.UnboundFieldName = "Factuurdatum"
        Me.Factuurdatum.Visible = False
        '
        'fieldFactuurDatum3
        '
        Me.fieldFactuurDatum3.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldFactuurDatum3.AreaIndex = 3
        Me.fieldFactuurDatum3.Caption = "Factuur week"
        Me.fieldFactuurDatum3.FieldName = "FactuurDatum"
        Me.fieldFactuurDatum3.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateWeekOfYear
        Me.fieldFactuurDatum3.MinWidth = 13
        Me.fieldFactuurDatum3.Name = "fieldFactuurDatum3"
        Me.fieldFactuurDatum3.UnboundFieldName = "fieldFactuurDatum3"
        Me.fieldFactuurDatum3.Visible = False
        Me.fieldFactuurDatum3.Width = 67
        '
        'fieldFactuurDatum2
        '
        Me.fieldFactuurDatum2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldFactuurDatum2.AreaIndex = 2
        Me.fieldFactuurDatum2.Caption = "Factuur maand"
        Me.fieldFactuurDatum2.FieldName = "FactuurDatum"
        Me.fieldFactuurDatum2.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fieldFactuurDatum2.MinWidth = 13
        Me.fieldFactuurDatum2.Name = "fieldFactuurDatum2"
        Me.fieldFactuurDatum2.UnboundFieldName = "fieldFactuurDatum2"
        Me.fieldFactuurDatum2.Visible = False
        Me.fieldFactuurDatum2.Width = 67
        '
        'fieldFactuurDatum1
        '
        Me.fieldFactuurDatum1.AreaIndex = 0
        Me.fieldFactuurDatum1.Caption = "Factuur jaar"
        Me.fieldFactuurDatum1.FieldName = "FactuurDatum"
        Me.fieldFactuurDatum1.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldFactuurDatum1.MinWidth = 13
        Me.fieldFactuurDatum1.Name = "fieldFactuurDatum1"
        Me.fieldFactuurDatum1.Options.AllowRunTimeSummaryChange = True
        Me.fieldFactuurDatum1.UnboundFieldName = "fieldFactuurDatum1"
        Me.fieldFactuurDatum1.Visible = False
        Me.fieldFactuurDatum1.Width = 67
        '
        'fieldDatum1
        '
        Me.fieldDatum1.AreaIndex = 0
        Me.fieldDatum1.Caption = "Datum maand"
        Me.fieldDatum1.FieldName = "Datum"
        Me.fieldDatum1.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateMonth
        Me.fieldDatum1.MinWidth = 13
        Me.fieldDatum1.Name = "fieldDatum1"
        Me.fieldDatum1.Options.AllowRunTimeSummaryChange = True
        Me.fieldDatum1.UnboundFieldName = "fieldDatum1"
        Me.fieldDatum1.Visible = False
        Me.fieldDatum1.Width = 67
        '
        'fieldDatum
        '
        Me.fieldDatum.AreaIndex = 0
        Me.fieldDatum.Caption = "Datum jaar"
        Me.fieldDatum.FieldName = "Datum"
        Me.fieldDatum.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateYear
        Me.fieldDatum.MinWidth = 13
        Me.fieldDatum.Name = "fieldDatum"
        Me.fieldDatum.Options.AllowRunTimeSummaryChange = True
        Me.fieldDatum.UnboundFieldName = "fieldDatum"
        Me.fieldDatum.Visible = False
        Me.fieldDatum.Width = 67
        '
        'Week
        '
        Me.Week.AreaIndex = 0
        Me.Week.Caption = "Aantal weken"
        Me.Week.FieldName = "IsWeek"
        Me.Week.MinWidth = 13
        Me.Week.Name = "Week"
        Me.Week.RunningTotal = True
        Me.Week.Visible = False
        Me.Week.Width = 67
        '
        'Weekend
        '
        Me.Weekend.AreaIndex = 1
        Me.Weekend.Caption = "Aantal weekenden"
        Me.Weekend.FieldName = "IsWeekend"
        Me.Weekend.MinWidth = 13
        Me.Weekend.Name = "Weekend"
        Me.Weekend.RunningTotal = True
        Me.Weekend.Visible = False
        Me.Weekend.Width = 67
        '
        'fieldVakantie
        '
        Me.fieldVakantie.AreaIndex = 0
        Me.fieldVakantie.Caption = "Vakantie"
        Me.fieldVakantie.FieldName = "Vakantie"
        Me.fieldVakantie.MinWidth = 13
        Me.fieldVakantie.Name = "fieldVakantie"
        Me.fieldVakantie.Visible = False
        Me.fieldVakantie.Width = 67
        '
        'Midweek
        '
        Me.Midweek.AreaIndex = 0
        Me.Midweek.Caption = "Aantal Midweken"
        Me.Midweek.FieldName = "IsMidWeek"
        Me.Midweek.MinWidth = 13
        Me.Midweek.Name = "Midweek"
        Me.Midweek.RunningTotal = True
        Me.Midweek.Visible = False
        Me.Midweek.Width = 67
        '
        'LangerDanWeek
        '
        Me.LangerDanWeek.AreaIndex = 1
        Me.LangerDanWeek.Caption = "Aantal Langer dan week"
        Me.LangerDanWeek.FieldName = "IsLangerDanWeek"
        Me.LangerDanWeek.MinWidth = 13
        Me.LangerDanWeek.Name = "LangerDanWeek"
        Me.LangerDanWeek.RunningTotal = True
        Me.LangerDanWeek.Visible = False
        Me.LangerDanWeek.Width = 67
        '
        'Overig
        '
        Me.Overig.AreaIndex = 1
        Me.Overig.Caption = "Aantal overig"
        Me.Overig.FieldName = "IsOverig"
        Me.Overig.MinWidth = 13
        Me.Overig.Name = "Overig"
        Me.Overig.RunningTotal = True
        Me.Overig.Visible = False
        Me.Overig.Width = 67
        '
        'fieldAantalGastNachten
        '
        Me.fieldAantalGastNachten.AreaIndex = 0
        Me.fieldAantalGastNachten.Caption = "Gastnachten"
        Me.fieldAantalGastNachten.FieldName = "GastNachten"
        Me.fieldAantalGastNachten.MinWidth = 13
        Me.fieldAantalGastNachten.Name = "fieldAantalGastNachten"
        Me.fieldAantalGastNachten.Visible = False
        Me.fieldAantalGastNachten.Width = 67
        '
        'fieldAantalNachten
        '
        Me.fieldAantalNachten.AreaIndex = 0
        Me.fieldAantalNachten.Caption = "Aantal nachten"
        Me.fieldAantalNachten.FieldName = "AantalNachten"
        Me.fieldAantalNachten.MinWidth = 13
        Me.fieldAantalNachten.Name = "fieldAantalNachten"
        Me.fieldAantalNachten.Visible = False
        Me.fieldAantalNachten.Width = 67
        '
        'fieldHuurExclusief
        '
        Me.fieldHuurExclusief.AreaIndex = 1
        Me.fieldHuurExclusief.Caption = "Huur exclusief"
        Me.fieldHuurExclusief.FieldName = "HuurExclusief"
        Me.fieldHuurExclusief.MinWidth = 13
        Me.fieldHuurExclusief.Name = "fieldHuurExclusief"
        Me.fieldHuurExclusief.Visible = False
        Me.fieldHuurExclusief.Width = 67
        '
        'fieldHuurExclusiefLangerDanWeek
        '
        Me.fieldHuurExclusiefLangerDanWeek.AreaIndex = 0
        Me.fieldHuurExclusiefLangerDanWeek.Caption = "Huur exclusief langer dan een week"
        Me.fieldHuurExclusiefLangerDanWeek.FieldName = "HuurExclusiefLangerDanWeek"
        Me.fieldHuurExclusiefLangerDanWeek.MinWidth = 13
        Me.fieldHuurExclusiefLangerDanWeek.Name = "fieldHuurExclusiefLangerDanWeek"
        Me.fieldHuurExclusiefLangerDanWeek.Visible = False
        Me.fieldHuurExclusiefLangerDanWeek.Width = 67
        '
        'fieldHuurExclusiefMidWeek
        '
        Me.fieldHuurExclusiefMidWeek.AreaIndex = 0
        Me.fieldHuurExclusiefMidWeek.Caption = "Huur exclusief midweek"
        Me.fieldHuurExclusiefMidWeek.FieldName = "HuurExclusiefMidWeek"
        Me.fieldHuurExclusiefMidWeek.MinWidth = 13
        Me.fieldHuurExclusiefMidWeek.Name = "fieldHuurExclusiefMidWeek"
        Me.fieldHuurExclusiefMidWeek.Visible = False
        Me.fieldHuurExclusiefMidWeek.Width = 67
        '
        'fieldHuurExclusiefOverig
        '
        Me.fieldHuurExclusiefOverig.AreaIndex = 30
        Me.fieldHuurExclusiefOverig.Caption = "Huur exclusief overig"
        Me.fieldHuurExclusiefOverig.FieldName = "HuurExclusiefOverig"
        Me.fieldHuurExclusiefOverig.MinWidth = 13
        Me.fieldHuurExclusiefOverig.Name = "fieldHuurExclusiefOverig"
        Me.fieldHuurExclusiefOverig.Visible = False
        Me.fieldHuurExclusiefOverig.Width = 67
        '
        'fieldHuurExclusiefWeek
        '
        Me.fieldHuurExclusiefWeek.AreaIndex = 0
        Me.fieldHuurExclusiefWeek.Caption = "Huur exclusief week"
        Me.fieldHuurExclusiefWeek.FieldName = "HuurExclusiefWeek"
        Me.fieldHuurExclusiefWeek.MinWidth = 13
        Me.fieldHuurExclusiefWeek.Name = "fieldHuurExclusiefWeek"
        Me.fieldHuurExclusiefWeek.Visible = False
        Me.fieldHuurExclusiefWeek.Width = 67
        '
        'fieldHuurExclusiefWeekend
        '
        Me.fieldHuurExclusiefWeekend.AreaIndex = 0
        Me.fieldHuurExclusiefWeekend.Caption = "Huur exclusief weekend"
        Me.fieldHuurExclusiefWeekend.FieldName = "HuurExclusiefWeekend"
        Me.fieldHuurExclusiefWeekend.MinWidth = 13
        Me.fieldHuurExclusiefWeekend.Name = "fieldHuurExclusiefWeekend"
        Me.fieldHuurExclusiefWeekend.Visible = False
        Me.fieldHuurExclusiefWeekend.Width = 67
        '
        'fieldHuurInclusief
        '
        Me.fieldHuurInclusief.AreaIndex = 2
        Me.fieldHuurInclusief.Caption = "Huur inclusief"
        Me.fieldHuurInclusief.FieldName = "HuurInclusief"
        Me.fieldHuurInclusief.MinWidth = 13
        Me.fieldHuurInclusief.Name = "fieldHuurInclusief"
        Me.fieldHuurInclusief.Visible = False
        Me.fieldHuurInclusief.Width = 67
        '
        'fieldHuurInclusiefLangerDanWeek
        '
        Me.fieldHuurInclusiefLangerDanWeek.AreaIndex = 0
        Me.fieldHuurInclusiefLangerDanWeek.Caption = "Huur inclusief langer dan een week"
        Me.fieldHuurInclusiefLangerDanWeek.FieldName = "HuurInclusiefLangerDanWeek"
        Me.fieldHuurInclusiefLangerDanWeek.MinWidth = 13
        Me.fieldHuurInclusiefLangerDanWeek.Name = "fieldHuurInclusiefLangerDanWeek"
        Me.fieldHuurInclusiefLangerDanWeek.Visible = False
        Me.fieldHuurInclusiefLangerDanWeek.Width = 67
        '
        'fieldHuurInclusiefMidWeek
        '
        Me.fieldHuurInclusiefMidWeek.AreaIndex = 2
        Me.fieldHuurInclusiefMidWeek.Caption = "Huur inclusief midweek"
        Me.fieldHuurInclusiefMidWeek.FieldName = "HuurInclusiefMidWeek"
        Me.fieldHuurInclusiefMidWeek.MinWidth = 13
        Me.fieldHuurInclusiefMidWeek.Name = "fieldHuurInclusiefMidWeek"
        Me.fieldHuurInclusiefMidWeek.Visible = False
        Me.fieldHuurInclusiefMidWeek.Width = 67
        '
        'fieldHuurInclusiefOverig
        '
        Me.fieldHuurInclusiefOverig.AreaIndex = 0
        Me.fieldHuurInclusiefOverig.Caption = "Huur inclusief overig"
        Me.fieldHuurInclusiefOverig.FieldName = "HuurInclusiefOverig"
        Me.fieldHuurInclusiefOverig.MinWidth = 13
        Me.fieldHuurInclusiefOverig.Name = "fieldHuurInclusiefOverig"
        Me.fieldHuurInclusiefOverig.Visible = False
        Me.fieldHuurInclusiefOverig.Width = 67
        '
        'fieldHuurInclusiefWeek
        '
        Me.fieldHuurInclusiefWeek.AreaIndex = 2
        Me.fieldHuurInclusiefWeek.Caption = "Huur inclusief week"
        Me.fieldHuurInclusiefWeek.FieldName = "HuurInclusiefWeek"
        Me.fieldHuurInclusiefWeek.MinWidth = 13
        Me.fieldHuurInclusiefWeek.Name = "fieldHuurInclusiefWeek"
        Me.fieldHuurInclusiefWeek.Visible = False
        Me.fieldHuurInclusiefWeek.Width = 67
        '
        'fieldHuurInclusiefWeekend
        '
        Me.fieldHuurInclusiefWeekend.AreaIndex = 2
        Me.fieldHuurInclusiefWeekend.Caption = "Huur inclusief weekend"
        Me.fieldHuurInclusiefWeekend.FieldName = "HuurInclusiefWeekend"
        Me.fieldHuurInclusiefWeekend.MinWidth = 13
        Me.fieldHuurInclusiefWeekend.Name = "fieldHuurInclusiefWeekend"
        Me.fieldHuurInclusiefWeekend.Visible = False
        Me.fieldHuurInclusiefWeekend.Width = 67
        '
        'fieldHuurInclusiefVoorKorting
        '
        Me.fieldHuurInclusiefVoorKorting.AreaIndex = 0
        Me.fieldHuurInclusiefVoorKorting.Caption = "Huur inclusief voor korting"
        Me.fieldHuurInclusiefVoorKorting.FieldName = "HuurInclusiefVoorKorting"
        Me.fieldHuurInclusiefVoorKorting.MinWidth = 13
        Me.fieldHuurInclusiefVoorKorting.Name = "fieldHuurInclusiefVoorKorting"
        Me.fieldHuurInclusiefVoorKorting.Visible = False
        Me.fieldHuurInclusiefVoorKorting.Width = 67
        '
        'fieldKostenExclusief
        '
        Me.fieldKostenExclusief.AreaIndex = 14
        Me.fieldKostenExclusief.Caption = "Kosten exclusief"
        Me.fieldKostenExclusief.FieldName = "KostenExclusief"
        Me.fieldKostenExclusief.MinWidth = 13
        Me.fieldKostenExclusief.Name = "fieldKostenExclusief"
        Me.fieldKostenExclusief.Visible = False
        Me.fieldKostenExclusief.Width = 67
        '
        'fieldKostenExclusiefLangerDanWeek
        '
        Me.fieldKostenExclusiefLangerDanWeek.AreaIndex = 41
        Me.fieldKostenExclusiefLangerDanWeek.Caption = "Kosten exclusief langer dan een week"
        Me.fieldKostenExclusiefLangerDanWeek.FieldName = "KostenExclusiefLangerDanWeek"
        Me.fieldKostenExclusiefLangerDanWeek.MinWidth = 13
        Me.fieldKostenExclusiefLangerDanWeek.Name = "fieldKostenExclusiefLangerDanWeek"
        Me.fieldKostenExclusiefLangerDanWeek.Visible = False
        Me.fieldKostenExclusiefLangerDanWeek.Width = 67
        '
        'fieldKostenExclusiefMidWeek
        '
        Me.fieldKostenExclusiefMidWeek.AreaIndex = 0
        Me.fieldKostenExclusiefMidWeek.Caption = "Kosten exclusief midweek"
        Me.fieldKostenExclusiefMidWeek.FieldName = "KostenExclusiefMidWeek"
        Me.fieldKostenExclusiefMidWeek.MinWidth = 13
        Me.fieldKostenExclusiefMidWeek.Name = "fieldKostenExclusiefMidWeek"
        Me.fieldKostenExclusiefMidWeek.Visible = False
        Me.fieldKostenExclusiefMidWeek.Width = 67
        '
        'fieldKostenExclusiefOverig
        '
        Me.fieldKostenExclusiefOverig.AreaIndex = 40
        Me.fieldKostenExclusiefOverig.Caption = "Kosten exclusief overig"
        Me.fieldKostenExclusiefOverig.FieldName = "KostenExclusiefOverig"
        Me.fieldKostenExclusiefOverig.MinWidth = 13
        Me.fieldKostenExclusiefOverig.Name = "fieldKostenExclusiefOverig"
        Me.fieldKostenExclusiefOverig.Visible = False
        Me.fieldKostenExclusiefOverig.Width = 67
        '
        'fieldKostenExclusiefWeek
        '
        Me.fieldKostenExclusiefWeek.AreaIndex = 0
        Me.fieldKostenExclusiefWeek.Caption = "Kosten exclusief week"
        Me.fieldKostenExclusiefWeek.FieldName = "KostenExclusiefWeek"
        Me.fieldKostenExclusiefWeek.MinWidth = 13
        Me.fieldKostenExclusiefWeek.Name = "fieldKostenExclusiefWeek"
        Me.fieldKostenExclusiefWeek.Visible = False
        Me.fieldKostenExclusiefWeek.Width = 67
        '
        'fieldKostenExclusiefWeekend
        '
        Me.fieldKostenExclusiefWeekend.AreaIndex = 0
        Me.fieldKostenExclusiefWeekend.Caption = "Kosten exclusief weekend"
        Me.fieldKostenExclusiefWeekend.FieldName = "KostenExclusiefWeekend"
        Me.fieldKostenExclusiefWeekend.MinWidth = 13
        Me.fieldKostenExclusiefWeekend.Name = "fieldKostenExclusiefWeekend"
        Me.fieldKostenExclusiefWeekend.Visible = False
        Me.fieldKostenExclusiefWeekend.Width = 67
        '
        'fieldKostenInclusief
        '
        Me.fieldKostenInclusief.AreaIndex = 0
        Me.fieldKostenInclusief.Caption = "Kosten inclusief"
        Me.fieldKostenInclusief.FieldName = "KostenInclusief"
        Me.fieldKostenInclusief.MinWidth = 13
        Me.fieldKostenInclusief.Name = "fieldKostenInclusief"
        Me.fieldKostenInclusief.Visible = False
        Me.fieldKostenInclusief.Width = 67
        '
        'fieldKostenInclusiefLangerDanWeek
        '
        Me.fieldKostenInclusiefLangerDanWeek.AreaIndex = 13
        Me.fieldKostenInclusiefLangerDanWeek.Caption = "Kosten inclusief langer dan een week"
        Me.fieldKostenInclusiefLangerDanWeek.FieldName = "KostenInclusiefLangerDanWeek"
        Me.fieldKostenInclusiefLangerDanWeek.MinWidth = 13
        Me.fieldKostenInclusiefLangerDanWeek.Name = "fieldKostenInclusiefLangerDanWeek"
        Me.fieldKostenInclusiefLangerDanWeek.Visible = False
        Me.fieldKostenInclusiefLangerDanWeek.Width = 67
        '
        'fieldKostenInclusiefMidWeek
        '
        Me.fieldKostenInclusiefMidWeek.AreaIndex = 0
        Me.fieldKostenInclusiefMidWeek.Caption = "Kosten inclusief midweek"
        Me.fieldKostenInclusiefMidWeek.FieldName = "KostenInclusiefMidWeek"
        Me.fieldKostenInclusiefMidWeek.MinWidth = 13
        Me.fieldKostenInclusiefMidWeek.Name = "fieldKostenInclusiefMidWeek"
        Me.fieldKostenInclusiefMidWeek.Visible = False
        Me.fieldKostenInclusiefMidWeek.Width = 67
        '
        'fieldKostenInclusiefOverig
        '
        Me.fieldKostenInclusiefOverig.AreaIndex = 0
        Me.fieldKostenInclusiefOverig.Caption = "Kosten inclusief overig"
        Me.fieldKostenInclusiefOverig.FieldName = "KostenInclusiefOverig"
        Me.fieldKostenInclusiefOverig.MinWidth = 13
        Me.fieldKostenInclusiefOverig.Name = "fieldKostenInclusiefOverig"
        Me.fieldKostenInclusiefOverig.Visible = False
        Me.fieldKostenInclusiefOverig.Width = 67
        '
        'fieldKostenInclusiefWeek
        '
        Me.fieldKostenInclusiefWeek.AreaIndex = 1
        Me.fieldKostenInclusiefWeek.Caption = "Kosten inclusief week"
        Me.fieldKostenInclusiefWeek.FieldName = "KostenInclusiefWeek"
        Me.fieldKostenInclusiefWeek.MinWidth = 13
        Me.fieldKostenInclusiefWeek.Name = "fieldKostenInclusiefWeek"
        Me.fieldKostenInclusiefWeek.Visible = False
        Me.fieldKostenInclusiefWeek.Width = 67
        '
        'fieldTouroperatorProvisieBedrag
        '
        Me.fieldTouroperatorProvisieBedrag.Caption = "Touroperator provisie bedrag"
        Me.fieldTouroperatorProvisieBedrag.FieldName = "TouroperatorProvisieBedrag"
        Me.fieldTouroperatorProvisieBedrag.MinWidth = 13
        Me.fieldTouroperatorProvisieBedrag.Name = "fieldTouroperatorProvisieBedrag"
        Me.fieldTouroperatorProvisieBedrag.Visible = False
        Me.fieldTouroperatorProvisieBedrag.Width = 67
        '
        'fieldTouroperatorBtwPercentage
        '
        Me.fieldTouroperatorBtwPercentage.Caption = "Touroperator Btw Percentage"
        Me.fieldTouroperatorBtwPercentage.FieldName = "TouroperatorBtwPercentage"
        Me.fieldTouroperatorBtwPercentage.MinWidth = 13
        Me.fieldTouroperatorBtwPercentage.Name = "fieldTouroperatorBtwPercentage"
        Me.fieldTouroperatorBtwPercentage.Visible = False
        Me.fieldTouroperatorBtwPercentage.Width = 67
        '
        'fieldTouroperatorProvisiePercentage
        '
        Me.fieldTouroperatorProvisiePercentage.Caption = "Touroperator provisie percentage"
        Me.fieldTouroperatorProvisiePercentage.FieldName = "TouroperatorProvisiePercentage"
        Me.fieldTouroperatorProvisiePercentage.MinWidth = 13
        Me.fieldTouroperatorProvisiePercentage.Name = "fieldTouroperatorProvisiePercentage"
        Me.fieldTouroperatorProvisiePercentage.Visible = False
        Me.fieldTouroperatorProvisiePercentage.Width = 67
        '
        'fieldTouroperator
        '
        Me.fieldTouroperator.Caption = "Touroperator"
        Me.fieldTouroperator.FieldName = "Touroperator"
        Me.fieldTouroperator.MinWidth = 13
        Me.fieldTouroperator.Name = "fieldTouroperator"
        Me.fieldTouroperator.Visible = False
        Me.fieldTouroperator.Width = 67
        '
        'fieldKostenInclusiefWeekend
        '
        Me.fieldKostenInclusiefWeekend.AreaIndex = 32
        Me.fieldKostenInclusiefWeekend.Caption = "Kosten inclusief weekend"
        Me.fieldKostenInclusiefWeekend.FieldName = "KostenInclusiefWeekend"
        Me.fieldKostenInclusiefWeekend.MinWidth = 13
        Me.fieldKostenInclusiefWeekend.Name = "fieldKostenInclusiefWeekend"
        Me.fieldKostenInclusiefWeekend.Visible = False
        Me.fieldKostenInclusiefWeekend.Width = 67
        '
        'fieldTotaalInclusiefLangerDanWeek
        '
        Me.fieldTotaalInclusiefLangerDanWeek.AreaIndex = 42
        Me.fieldTotaalInclusiefLangerDanWeek.Caption = "Totaal inclusief langer dan een week"
        Me.fieldTotaalInclusiefLangerDanWeek.FieldName = "TotaalInclusiefLangerDanWeek"
        Me.fieldTotaalInclusiefLangerDanWeek.MinWidth = 13
        Me.fieldTotaalInclusiefLangerDanWeek.Name = "fieldTotaalInclusiefLangerDanWeek"
        Me.fieldTotaalInclusiefLangerDanWeek.Visible = False
        Me.fieldTotaalInclusiefLangerDanWeek.Width = 67
        '
        'fieldTotaalInclusiefMidWeek
        '
        Me.fieldTotaalInclusiefMidWeek.AreaIndex = 43
        Me.fieldTotaalInclusiefMidWeek.Caption = "Totaal inclusief midweek"
        Me.fieldTotaalInclusiefMidWeek.FieldName = "TotaalInclusiefMidWeek"
        Me.fieldTotaalInclusiefMidWeek.MinWidth = 13
        Me.fieldTotaalInclusiefMidWeek.Name = "fieldTotaalInclusiefMidWeek"
        Me.fieldTotaalInclusiefMidWeek.Visible = False
        Me.fieldTotaalInclusiefMidWeek.Width = 67
        '
        'fieldTotaalInclusiefOverig
        '
        Me.fieldTotaalInclusiefOverig.AreaIndex = 42
        Me.fieldTotaalInclusiefOverig.Caption = "Totaal inclusief overig"
        Me.fieldTotaalInclusiefOverig.FieldName = "TotaalInclusiefOverig"
        Me.fieldTotaalInclusiefOverig.MinWidth = 13
        Me.fieldTotaalInclusiefOverig.Name = "fieldTotaalInclusiefOverig"
        Me.fieldTotaalInclusiefOverig.Visible = False
        Me.fieldTotaalInclusiefOverig.Width = 67
        '
        'fieldTotaalInclusiefWeek
        '
        Me.fieldTotaalInclusiefWeek.AreaIndex = 41
        Me.fieldTotaalInclusiefWeek.Caption = "Totaal inclusief week"
        Me.fieldTotaalInclusiefWeek.FieldName = "TotaalInclusiefWeek"
        Me.fieldTotaalInclusiefWeek.MinWidth = 13
        Me.fieldTotaalInclusiefWeek.Name = "fieldTotaalInclusiefWeek"
        Me.fieldTotaalInclusiefWeek.Visible = False
        Me.fieldTotaalInclusiefWeek.Width = 67
        '
        'fieldTotaalInclusiefWeekend
        '
        Me.fieldTotaalInclusiefWeekend.AreaIndex = 42
        Me.fieldTotaalInclusiefWeekend.Caption = "Totaal inclusief weekend"
        Me.fieldTotaalInclusiefWeekend.FieldName = "TotaalInclusiefWeekend"
        Me.fieldTotaalInclusiefWeekend.MinWidth = 13
        Me.fieldTotaalInclusiefWeekend.Name = "fieldTotaalInclusiefWeekend"
        Me.fieldTotaalInclusiefWeekend.Visible = False
        Me.fieldTotaalInclusiefWeekend.Width = 67
        '
        'fieldProvisieBedrag
        '
        Me.fieldProvisieBedrag.AreaIndex = 42
        Me.fieldProvisieBedrag.Caption = "Provisie bedrag"
        Me.fieldProvisieBedrag.FieldName = "ProvisieBedrag"
        Me.fieldProvisieBedrag.MinWidth = 13
        Me.fieldProvisieBedrag.Name = "fieldProvisieBedrag"
        Me.fieldProvisieBedrag.Visible = False
        Me.fieldProvisieBedrag.Width = 67
        '
        'fieldGevondenVia
        '
        Me.fieldGevondenVia.AreaIndex = 49
        Me.fieldGevondenVia.Caption = "Gevonden via"
        Me.fieldGevondenVia.FieldName = "GevondenVia"
        Me.fieldGevondenVia.MinWidth = 13
        Me.fieldGevondenVia.Name = "fieldGevondenVia"
        Me.fieldGevondenVia.Visible = False
        Me.fieldGevondenVia.Width = 67
        '
        'fieldVrijveld1
        '
        Me.fieldVrijveld1.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVrijveld1.AreaIndex = 2
        Me.fieldVrijveld1.Caption = "Vrijveld 1"
        Me.fieldVrijveld1.FieldName = "Vrijveld1"
        Me.fieldVrijveld1.MinWidth = 13
        Me.fieldVrijveld1.Name = "fieldVrijveld1"
        Me.fieldVrijveld1.Visible = False
        Me.fieldVrijveld1.Width = 67
        '
        'fieldVrijveld2
        '
        Me.fieldVrijveld2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVrijveld2.AreaIndex = 2
        Me.fieldVrijveld2.Caption = "Vrijveld 2"
        Me.fieldVrijveld2.FieldName = "Vrijveld2"
        Me.fieldVrijveld2.MinWidth = 13
        Me.fieldVrijveld2.Name = "fieldVrijveld2"
        Me.fieldVrijveld2.Visible = False
        Me.fieldVrijveld2.Width = 67
        '
        'fieldVrijveld3
        '
        Me.fieldVrijveld3.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVrijveld3.AreaIndex = 2
        Me.fieldVrijveld3.Caption = "Vrijveld 3"
        Me.fieldVrijveld3.FieldName = "Vrijveld3"
        Me.fieldVrijveld3.MinWidth = 13
        Me.fieldVrijveld3.Name = "fieldVrijveld3"
        Me.fieldVrijveld3.Visible = False
        Me.fieldVrijveld3.Width = 67
        '
        'fieldVrijveld4
        '
        Me.fieldVrijveld4.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVrijveld4.AreaIndex = 3
        Me.fieldVrijveld4.Caption = "Vrijveld 4"
        Me.fieldVrijveld4.FieldName = "Vrijveld4"
        Me.fieldVrijveld4.MinWidth = 13
        Me.fieldVrijveld4.Name = "fieldVrijveld4"
        Me.fieldVrijveld4.Visible = False
        Me.fieldVrijveld4.Width = 67
        '
        'fieldVrijveld5
        '
        Me.fieldVrijveld5.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldVrijveld5.AreaIndex = 2
        Me.fieldVrijveld5.Caption = "Vrijveld 5"
        Me.fieldVrijveld5.FieldName = "Vrijveld5"
        Me.fieldVrijveld5.MinWidth = 13
        Me.fieldVrijveld5.Name = "fieldVrijveld5"
        Me.fieldVrijveld5.Visible = False
        Me.fieldVrijveld5.Width = 67
        '
        'fieldAantal
        '
        Me.fieldAantal.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldAantal.AreaIndex = 2
        Me.fieldAantal.Caption = "Aantal"
        Me.fieldAantal.FieldName = "Aantal"
        Me.fieldAantal.MinWidth = 13
        Me.fieldAantal.Name = "fieldAantal"
        Me.fieldAantal.Visible = False
        Me.fieldAantal.Width = 67
        '
        'fieldGroep
        '
        Me.fieldGroep.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldGroep.AreaIndex = 2
        Me.fieldGroep.Caption = "Groep"
        Me.fieldGroep.FieldName = "Groep"
        Me.fieldGroep.MinWidth = 13
        Me.fieldGroep.Name = "fieldGroep"
        Me.fieldGroep.Visible = False
        Me.fieldGroep.Width = 67
        '
        'fieldReserveringnummer
        '
        Me.fieldReserveringnummer.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldReserveringnummer.AreaIndex = 2
        Me.fieldReserveringnummer.Caption = "Reserveringnummer"
        Me.fieldReserveringnummer.FieldName = "Reserveringnummer"
        Me.fieldReserveringnummer.MinWidth = 13
        Me.fieldReserveringnummer.Name = "fieldReserveringnummer"
        Me.fieldReserveringnummer.Visible = False
        Me.fieldReserveringnummer.Width = 67
        '
        'fieldEmail
        '
        Me.fieldEmail.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldEmail.AreaIndex = 2
        Me.fieldEmail.FieldName = "Email"
        Me.fieldEmail.Name = "fieldEmail"
        Me.fieldEmail.Visible = False
        '
        'fieldFactuurEmail
        '
        Me.fieldFactuurEmail.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldFactuurEmail.AreaIndex = 2
        Me.fieldFactuurEmail.FieldName = "FactuurEmail"
        Me.fieldFactuurEmail.Name = "fieldFactuurEmail"
        Me.fieldFactuurEmail.Visible = False
        '
        'fieldFactuurKlantID
        '
        Me.fieldFactuurKlantID.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldFactuurKlantID.AreaIndex = 2
        Me.fieldFactuurKlantID.FieldName = "FactuurKlantID"
        Me.fieldFactuurKlantID.Name = "fieldFactuurKlantID"
        Me.fieldFactuurKlantID.Visible = False
        '
        'fieldFactuurLand
        '
        Me.fieldFactuurLand.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldFactuurLand.AreaIndex = 2
        Me.fieldFactuurLand.FieldName = "FactuurLand"
        Me.fieldFactuurLand.Name = "fieldFactuurLand"
        Me.fieldFactuurLand.Visible = False
        '
        'fieldFactuurPlaats
        '
        Me.fieldFactuurPlaats.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldFactuurPlaats.AreaIndex = 2
        Me.fieldFactuurPlaats.FieldName = "FactuurPlaats"
        Me.fieldFactuurPlaats.Name = "fieldFactuurPlaats"
        Me.fieldFactuurPlaats.Visible = False
        '
        'fieldFactuurTaal
        '
        Me.fieldFactuurTaal.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldFactuurTaal.AreaIndex = 2
        Me.fieldFactuurTaal.FieldName = "FactuurTaal"
        Me.fieldFactuurTaal.Name = "fieldFactuurTaal"
        Me.fieldFactuurTaal.Visible = False
        '
        'fieldHousekeeping1
        '
        Me.fieldHousekeeping1.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeeping1.AreaIndex = 2
        Me.fieldHousekeeping1.FieldName = "Housekeeping1"
        Me.fieldHousekeeping1.Name = "fieldHousekeeping1"
        Me.fieldHousekeeping1.Visible = False
        '
        'fieldHousekeeping2
        '
        Me.fieldHousekeeping2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeeping2.AreaIndex = 2
        Me.fieldHousekeeping2.FieldName = "Housekeeping2"
        Me.fieldHousekeeping2.Name = "fieldHousekeeping2"
        Me.fieldHousekeeping2.Visible = False
        '
        'fieldHousekeeping21
        '
        Me.fieldHousekeeping21.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeeping21.AreaIndex = 2
        Me.fieldHousekeeping21.FieldName = "Housekeeping2"
        Me.fieldHousekeeping21.Name = "fieldHousekeeping21"
        Me.fieldHousekeeping21.Visible = False
        '
        'fieldHousekeeping3
        '
        Me.fieldHousekeeping3.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeeping3.AreaIndex = 2
        Me.fieldHousekeeping3.FieldName = "Housekeeping3"
        Me.fieldHousekeeping3.Name = "fieldHousekeeping3"
        Me.fieldHousekeeping3.Visible = False
        '
        'fieldHousekeeping4
        '
        Me.fieldHousekeeping4.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeeping4.AreaIndex = 2
        Me.fieldHousekeeping4.FieldName = "Housekeeping4"
        Me.fieldHousekeeping4.Name = "fieldHousekeeping4"
        Me.fieldHousekeeping4.Visible = False
        '
        'fieldHousekeeping5
        '
        Me.fieldHousekeeping5.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeeping5.AreaIndex = 2
        Me.fieldHousekeeping5.FieldName = "Housekeeping5"
        Me.fieldHousekeeping5.Name = "fieldHousekeeping5"
        Me.fieldHousekeeping5.Visible = False
        '
        'fieldHousekeepingText
        '
        Me.fieldHousekeepingText.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeepingText.AreaIndex = 2
        Me.fieldHousekeepingText.FieldName = "HousekeepingText"
        Me.fieldHousekeepingText.Name = "fieldHousekeepingText"
        Me.fieldHousekeepingText.Visible = False
        '
        'fieldHousekeepingText3
        '
        Me.fieldHousekeepingText3.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeepingText3.AreaIndex = 2
        Me.fieldHousekeepingText3.FieldName = "HousekeepingText3"
        Me.fieldHousekeepingText3.Name = "fieldHousekeepingText3"
        Me.fieldHousekeepingText3.Visible = False
        '
        'fieldHousekeepingText2
        '
        Me.fieldHousekeepingText2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeepingText2.AreaIndex = 2
        Me.fieldHousekeepingText2.FieldName = "HousekeepingText2"
        Me.fieldHousekeepingText2.Name = "fieldHousekeepingText2"
        Me.fieldHousekeepingText2.Visible = False
        '
        'fieldHousekeepingText4
        '
        Me.fieldHousekeepingText4.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeepingText4.AreaIndex = 2
        Me.fieldHousekeepingText4.FieldName = "HousekeepingText4"
        Me.fieldHousekeepingText4.Name = "fieldHousekeepingText4"
        Me.fieldHousekeepingText4.Visible = False
        '
        'fieldHousekeepingText5
        '
        Me.fieldHousekeepingText5.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldHousekeepingText5.AreaIndex = 2
        Me.fieldHousekeepingText5.FieldName = "HousekeepingText5"
        Me.fieldHousekeepingText5.Name = "fieldHousekeepingText5"
        Me.fieldHousekeepingText5.Visible = False
        '
        'fieldKlantID
        '
        Me.fieldKlantID.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldKlantID.AreaIndex = 2
        Me.fieldKlantID.FieldName = "KlantID"
        Me.fieldKlantID.Name = "fieldKlantID"
        Me.fieldKlantID.Visible = False
        '
        'fieldKlantType
        '
        Me.fieldKlantType.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldKlantType.AreaIndex = 2
        Me.fieldKlantType.FieldName = "KlantType"
        Me.fieldKlantType.Name = "fieldKlantType"
        Me.fieldKlantType.Visible = False
        '
        'fieldLand
        '
        Me.fieldLand.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldLand.AreaIndex = 2
        Me.fieldLand.FieldName = "Land"
        Me.fieldLand.Name = "fieldLand"
        Me.fieldLand.Visible = False
        '
        'fieldPlaats
        '
        Me.fieldPlaats.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldPlaats.AreaIndex = 2
        Me.fieldPlaats.FieldName = "Plaats"
        Me.fieldPlaats.Name = "fieldPlaats"
        Me.fieldPlaats.Visible = False
        '
        'fieldTouroperatorVrijveld1
        '
        Me.fieldTouroperatorVrijveld1.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld1.AreaIndex = 2
        Me.fieldTouroperatorVrijveld1.FieldName = "TouroperatorVrijveld1"
        Me.fieldTouroperatorVrijveld1.Name = "fieldTouroperatorVrijveld1"
        Me.fieldTouroperatorVrijveld1.Visible = False
        '
        'fieldTouroperatorVrijveld2
        '
        Me.fieldTouroperatorVrijveld2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld2.AreaIndex = 3
        Me.fieldTouroperatorVrijveld2.FieldName = "TouroperatorVrijveld2"
        Me.fieldTouroperatorVrijveld2.Name = "fieldTouroperatorVrijveld2"
        Me.fieldTouroperatorVrijveld2.Visible = False
        '
        'fieldTouroperatorVrijveld3
        '
        Me.fieldTouroperatorVrijveld3.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld3.AreaIndex = 4
        Me.fieldTouroperatorVrijveld3.FieldName = "TouroperatorVrijveld3"
        Me.fieldTouroperatorVrijveld3.Name = "fieldTouroperatorVrijveld3"
        Me.fieldTouroperatorVrijveld3.Visible = False
        '
        'fieldTouroperatorVrijveld4
        '
        Me.fieldTouroperatorVrijveld4.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld4.AreaIndex = 5
        Me.fieldTouroperatorVrijveld4.FieldName = "TouroperatorVrijveld4"
        Me.fieldTouroperatorVrijveld4.Name = "fieldTouroperatorVrijveld4"
        Me.fieldTouroperatorVrijveld4.Visible = False
        '
        'fieldTouroperatorVrijveld5
        '
        Me.fieldTouroperatorVrijveld5.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldTouroperatorVrijveld5.AreaIndex = 6
        Me.fieldTouroperatorVrijveld5.FieldName = "TouroperatorVrijveld5"
        Me.fieldTouroperatorVrijveld5.Name = "fieldTouroperatorVrijveld5"
        Me.fieldTouroperatorVrijveld5.Visible = False
        '
        'fieldDatum2
        '
        Me.fieldDatum2.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldDatum2.AreaIndex = 2
        Me.fieldDatum2.Caption = "Datum week"
        Me.fieldDatum2.FieldName = "Datum"
        Me.fieldDatum2.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.DateWeekOfYear
        Me.fieldDatum2.Name = "fieldDatum2"
        Me.fieldDatum2.Options.AllowRunTimeSummaryChange = True
        Me.fieldDatum2.UnboundFieldName = "fieldDatum2"
        Me.fieldDatum2.Visible = False
        '
        'fieldCancellationReason
        '
        Me.fieldCancellationReason.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldCancellationReason.AreaIndex = 2
        Me.fieldCancellationReason.FieldName = "CancellationReason"
        Me.fieldCancellationReason.Name = "fieldCancellationReason"
        Me.fieldCancellationReason.Options.AllowRunTimeSummaryChange = True
        Me.fieldCancellationReason.UnboundFieldName = "fieldBookDate"
        Me.fieldCancellationReason.Visible = False
        '
        'fieldBookDate
        '
        Me.fieldBookDate.Area = DevExpress.XtraPivotGrid.PivotArea.ColumnArea
        Me.fieldBookDate.AreaIndex = 2
        Me.fieldBookDate.FieldName = "Datum"
        Me.fieldBookDate.GroupInterval = DevExpress.XtraPivotGrid.PivotGroupInterval.Date
        Me.fieldBookDate.Name = "fieldBookDate"
        Me.fieldBookDate.UnboundFieldName = "fieldBookDate"
        Me.fieldBookDate.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(68, 48)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(67, 22)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(67, 22)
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
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 20)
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
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1260, 808)
        Me.SplitContainerControl1.SplitterPosition = 322
        Me.SplitContainerControl1.TabIndex = 1
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'PanelControl1
        '
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelControl1.Location = New System.Drawing.Point(1060, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(200, 322)
        Me.PanelControl1.TabIndex = 1
        '
        'ChartControl1
        '
        Me.ChartControl1.DataSource = Me.PivotGridControl1
        XyDiagram1.AxisX.Title.Text = "Accommodaties"
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Title.Text = "Totaal Inclusief Btw"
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
        Me.ChartControl1.Location = New System.Drawing.Point(0, 33)
        Me.ChartControl1.Name = "ChartControl1"
        Me.ChartControl1.OptionsPrint.SizeMode = DevExpress.XtraCharts.Printing.PrintSizeMode.Stretch
        Me.ChartControl1.SeriesDataMember = "Series"
        Me.ChartControl1.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.ChartControl1.SeriesTemplate.ArgumentDataMember = "Arguments"
        Me.ChartControl1.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Qualitative
        Me.ChartControl1.SeriesTemplate.SeriesDataMember = "Series"
        Me.ChartControl1.SeriesTemplate.ValueDataMembersSerializable = "Values"
        Me.ChartControl1.Size = New System.Drawing.Size(1260, 443)
        Me.ChartControl1.TabIndex = 0
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(1260, 33)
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
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.CreateBarBaseItem1, Me.CreateLineBaseItem1, Me.CreatePieBaseItem1, Me.CreateRotatedBarBaseItem1, Me.CreateAreaBaseItem1, Me.CreateOtherSeriesTypesBaseItem1, Me.ChangePaletteGalleryBaseItem1, Me.ChangeAppearanceGalleryBaseBarManagerItem1, Me.RunWizardChartItem1, Me.SaveAsTemplateChartItem1, Me.LoadTemplateChartItem1, Me.PrintPreviewChartItem1, Me.PrintChartItem1, Me.CreateExportBaseItem1, Me.ExportToPDFChartItem1, Me.ExportToHTMLChartItem1, Me.ExportToMHTChartItem1, Me.ExportToXLSChartItem1, Me.ExportToXLSXChartItem1, Me.ExportToRTFChartItem1, Me.ExportToBMPChartItem1, Me.ExportToGIFChartItem1, Me.ExportToJPEGChartItem1, Me.ExportToPNGChartItem1, Me.ExportToTIFFChartItem1, Me.CreateExportToImageBaseItem1, Me.cmbLayout, Me.txtNaam, Me.btnOpslaan, Me.btnOpslaanAls, Me.btnVerwijderen, Me.BarButtonItem1, Me.BarCheckItem1, Me.BarEditItem1, Me.BarEditItem2, Me.btnberekenen, Me.BarButtonItem2})
        Me.BarManager1.MaxItemId = 37
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemTextEdit1, Me.RepositoryItemDateEdit1, Me.RepositoryItemDateEdit2})
        '
        'ChartTypeBar1
        '
        Me.ChartTypeBar1.Control = Me.ChartControl1
        Me.ChartTypeBar1.DockCol = 2
        Me.ChartTypeBar1.DockRow = 0
        Me.ChartTypeBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.ChartTypeBar1.FloatLocation = New System.Drawing.Point(545, 475)
        Me.ChartTypeBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.CreateBarBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateLineBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreatePieBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateRotatedBarBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateAreaBaseItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CreateOtherSeriesTypesBaseItem1)})
        Me.ChartTypeBar1.Offset = 180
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
        createBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        createFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        createSideBySideFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        createSideBySideStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image3"), System.Drawing.Image)
        createStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image4"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup2DColumn1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createBarChartItem1, createFullStackedBarChartItem1, createSideBySideFullStackedBarChartItem1, createSideBySideStackedBarChartItem1, createStackedBarChartItem1})
        createBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image5"), System.Drawing.Image)
        createFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image6"), System.Drawing.Image)
        createManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image7"), System.Drawing.Image)
        createSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image8"), System.Drawing.Image)
        createSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image9"), System.Drawing.Image)
        createStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image10"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup3DColumn1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createBar3DChartItem1, createFullStackedBar3DChartItem1, createManhattanBarChartItem1, createSideBySideFullStackedBar3DChartItem1, createSideBySideStackedBar3DChartItem1, createStackedBar3DChartItem1})
        createCylinderBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image11"), System.Drawing.Image)
        createCylinderFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image12"), System.Drawing.Image)
        createCylinderManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image13"), System.Drawing.Image)
        createCylinderSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image14"), System.Drawing.Image)
        createCylinderSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image15"), System.Drawing.Image)
        createCylinderStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image16"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupCylinderColumn1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createCylinderBar3DChartItem1, createCylinderFullStackedBar3DChartItem1, createCylinderManhattanBarChartItem1, createCylinderSideBySideFullStackedBar3DChartItem1, createCylinderSideBySideStackedBar3DChartItem1, createCylinderStackedBar3DChartItem1})
        createConeBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image17"), System.Drawing.Image)
        createConeFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image18"), System.Drawing.Image)
        createConeManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image19"), System.Drawing.Image)
        createConeSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image20"), System.Drawing.Image)
        createConeSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image21"), System.Drawing.Image)
        createConeStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image22"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupConeColumn1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createConeBar3DChartItem1, createConeFullStackedBar3DChartItem1, createConeManhattanBarChartItem1, createConeSideBySideFullStackedBar3DChartItem1, createConeSideBySideStackedBar3DChartItem1, createConeStackedBar3DChartItem1})
        createPyramidBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image23"), System.Drawing.Image)
        createPyramidFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image24"), System.Drawing.Image)
        createPyramidManhattanBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image25"), System.Drawing.Image)
        createPyramidSideBySideFullStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image26"), System.Drawing.Image)
        createPyramidSideBySideStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image27"), System.Drawing.Image)
        createPyramidStackedBar3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image28"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupPyramidColumn1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createPyramidBar3DChartItem1, createPyramidFullStackedBar3DChartItem1, createPyramidManhattanBarChartItem1, createPyramidSideBySideFullStackedBar3DChartItem1, createPyramidSideBySideStackedBar3DChartItem1, createPyramidStackedBar3DChartItem1})
        Me.GalleryDropDown1.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup2DColumn1, ChartControlCommandGalleryItemGroup3DColumn1, ChartControlCommandGalleryItemGroupCylinderColumn1, ChartControlCommandGalleryItemGroupConeColumn1, ChartControlCommandGalleryItemGroupPyramidColumn1})
        Me.GalleryDropDown1.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown1.Gallery.RowCount = 10
        Me.GalleryDropDown1.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        createLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image29"), System.Drawing.Image)
        createFullStackedLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image30"), System.Drawing.Image)
        createScatterLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image31"), System.Drawing.Image)
        createSplineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image32"), System.Drawing.Image)
        createStackedLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image33"), System.Drawing.Image)
        createStepLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image34"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup2DLine1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createLineChartItem1, createFullStackedLineChartItem1, createScatterLineChartItem1, createSplineChartItem1, createStackedLineChartItem1, createStepLineChartItem1})
        createLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image35"), System.Drawing.Image)
        createFullStackedLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image36"), System.Drawing.Image)
        createSpline3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image37"), System.Drawing.Image)
        createStackedLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image38"), System.Drawing.Image)
        createStepLine3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image39"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup3DLine1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createLine3DChartItem1, createFullStackedLine3DChartItem1, createSpline3DChartItem1, createStackedLine3DChartItem1, createStepLine3DChartItem1})
        Me.GalleryDropDown2.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup2DLine1, ChartControlCommandGalleryItemGroup3DLine1})
        Me.GalleryDropDown2.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown2.Gallery.RowCount = 4
        Me.GalleryDropDown2.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        createPieChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image40"), System.Drawing.Image)
        createDoughnutChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image41"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup2DPie1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createPieChartItem1, createDoughnutChartItem1})
        createPie3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image42"), System.Drawing.Image)
        createDoughnut3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image43"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup3DPie1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createPie3DChartItem1, createDoughnut3DChartItem1})
        Me.GalleryDropDown3.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup2DPie1, ChartControlCommandGalleryItemGroup3DPie1})
        Me.GalleryDropDown3.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown3.Gallery.RowCount = 2
        Me.GalleryDropDown3.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        createRotatedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image44"), System.Drawing.Image)
        createRotatedFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image45"), System.Drawing.Image)
        createRotatedSideBySideFullStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image46"), System.Drawing.Image)
        createRotatedSideBySideStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image47"), System.Drawing.Image)
        createRotatedStackedBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image48"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup2DBar1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createRotatedBarChartItem1, createRotatedFullStackedBarChartItem1, createRotatedSideBySideFullStackedBarChartItem1, createRotatedSideBySideStackedBarChartItem1, createRotatedStackedBarChartItem1})
        Me.GalleryDropDown4.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup2DBar1})
        Me.GalleryDropDown4.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown4.Gallery.RowCount = 2
        Me.GalleryDropDown4.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        createAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image49"), System.Drawing.Image)
        createFullStackedAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image50"), System.Drawing.Image)
        createFullStackedSplineAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image51"), System.Drawing.Image)
        createSplineAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image52"), System.Drawing.Image)
        createStackedAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image53"), System.Drawing.Image)
        createStackedSplineAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image54"), System.Drawing.Image)
        createStepAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image55"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup2DArea1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createAreaChartItem1, createFullStackedAreaChartItem1, createFullStackedSplineAreaChartItem1, createSplineAreaChartItem1, createStackedAreaChartItem1, createStackedSplineAreaChartItem1, createStepAreaChartItem1})
        createArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image56"), System.Drawing.Image)
        createFullStackedArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image57"), System.Drawing.Image)
        createFullStackedSplineArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image58"), System.Drawing.Image)
        createSplineArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image59"), System.Drawing.Image)
        createStackedArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image60"), System.Drawing.Image)
        createStackedSplineArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image61"), System.Drawing.Image)
        createStepArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image62"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroup3DArea1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createArea3DChartItem1, createFullStackedArea3DChartItem1, createFullStackedSplineArea3DChartItem1, createSplineArea3DChartItem1, createStackedArea3DChartItem1, createStackedSplineArea3DChartItem1, createStepArea3DChartItem1})
        Me.GalleryDropDown5.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroup2DArea1, ChartControlCommandGalleryItemGroup3DArea1})
        Me.GalleryDropDown5.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown5.Gallery.RowCount = 5
        Me.GalleryDropDown5.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        createPointChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image63"), System.Drawing.Image)
        createBubbleChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image64"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupPoint1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createPointChartItem1, createBubbleChartItem1})
        createFunnelChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image65"), System.Drawing.Image)
        createFunnel3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image66"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupFunnel1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createFunnelChartItem1, createFunnel3DChartItem1})
        createStockChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image67"), System.Drawing.Image)
        createCandleStickChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image68"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupFinancial1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createStockChartItem1, createCandleStickChartItem1})
        createRadarPointChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image69"), System.Drawing.Image)
        createRadarLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image70"), System.Drawing.Image)
        createRadarAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image71"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupRadar1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createRadarPointChartItem1, createRadarLineChartItem1, createRadarAreaChartItem1})
        createPolarPointChartItem1.Enabled = False
        createPolarPointChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image72"), System.Drawing.Image)
        createPolarLineChartItem1.Enabled = False
        createPolarLineChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image73"), System.Drawing.Image)
        createPolarAreaChartItem1.Enabled = False
        createPolarAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image74"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupPolar1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createPolarPointChartItem1, createPolarLineChartItem1, createPolarAreaChartItem1})
        createRangeBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image75"), System.Drawing.Image)
        createSideBySideRangeBarChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image76"), System.Drawing.Image)
        createRangeAreaChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image77"), System.Drawing.Image)
        createRangeArea3DChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image78"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupRange1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createRangeBarChartItem1, createSideBySideRangeBarChartItem1, createRangeAreaChartItem1, createRangeArea3DChartItem1})
        createGanttChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image79"), System.Drawing.Image)
        createSideBySideGanttChartItem1.ImageOptions.Image = CType(resources.GetObject("resource.Image80"), System.Drawing.Image)
        ChartControlCommandGalleryItemGroupGantt1.Items.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItem() {createGanttChartItem1, createSideBySideGanttChartItem1})
        Me.GalleryDropDown6.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {ChartControlCommandGalleryItemGroupPoint1, ChartControlCommandGalleryItemGroupFunnel1, ChartControlCommandGalleryItemGroupFinancial1, ChartControlCommandGalleryItemGroupRadar1, ChartControlCommandGalleryItemGroupPolar1, ChartControlCommandGalleryItemGroupRange1, ChartControlCommandGalleryItemGroupGantt1})
        Me.GalleryDropDown6.Gallery.ImageSize = New System.Drawing.Size(32, 32)
        Me.GalleryDropDown6.Gallery.RowCount = 9
        Me.GalleryDropDown6.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        Me.GalleryDropDown7.Gallery.ItemImageLocation = DevExpress.Utils.Locations.Top
        SkinPaddingEdges1.Bottom = -3
        SkinPaddingEdges1.Top = -3
        Me.GalleryDropDown7.Gallery.ItemImagePadding = SkinPaddingEdges1
        SkinPaddingEdges2.Bottom = -3
        SkinPaddingEdges2.Top = -3
        Me.GalleryDropDown7.Gallery.ItemTextPadding = SkinPaddingEdges2
        Me.GalleryDropDown7.Gallery.RowCount = 10
        Me.GalleryDropDown7.Gallery.ShowGroupCaption = False
        Me.GalleryDropDown7.Gallery.ShowItemText = True
        Me.GalleryDropDown7.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        Me.GalleryDropDown8.Gallery.ShowScrollBar = DevExpress.XtraBars.Ribbon.Gallery.ShowScrollBar.Show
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
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.cmbLayout, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.txtNaam, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOpslaan, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnOpslaanAls, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.btnVerwijderen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarCheckItem1, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(CType((DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width), DevExpress.XtraBars.BarLinkUserDefines), Me.BarEditItem1, "", True, True, True, 90, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Caption), New DevExpress.XtraBars.LinkPersistInfo(CType((DevExpress.XtraBars.BarLinkUserDefines.PaintStyle Or DevExpress.XtraBars.BarLinkUserDefines.Width), DevExpress.XtraBars.BarLinkUserDefines), Me.BarEditItem2, "", False, True, True, 84, Nothing, DevExpress.XtraBars.BarItemPaintStyle.Caption), New DevExpress.XtraBars.LinkPersistInfo(Me.btnberekenen)})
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
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Favoriet"
        Me.BarButtonItem2.Id = 36
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarCheckItem1
        '
        Me.BarCheckItem1.Caption = "Betaalwijzen berekenen"
        Me.BarCheckItem1.Id = 32
        Me.BarCheckItem1.Name = "BarCheckItem1"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "Vanaf"
        Me.BarEditItem1.Edit = Me.RepositoryItemDateEdit1
        Me.BarEditItem1.Id = 33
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
        Me.BarEditItem2.Id = 34
        Me.BarEditItem2.Name = "BarEditItem2"
        '
        'RepositoryItemDateEdit2
        '
        Me.RepositoryItemDateEdit2.AutoHeight = False
        Me.RepositoryItemDateEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEdit2.Name = "RepositoryItemDateEdit2"
        '
        'btnberekenen
        '
        Me.btnberekenen.Caption = "Berekenen"
        Me.btnberekenen.Id = 35
        Me.btnberekenen.Name = "btnberekenen"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1260, 20)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 828)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1260, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 20)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 808)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1260, 20)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 808)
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
        'BarButtonItem1
        '
        Me.BarButtonItem1.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.BarButtonItem1.Caption = "Betaalwijzen berekenen"
        Me.BarButtonItem1.Id = 31
        Me.BarButtonItem1.ImageOptions.Image = CType(resources.GetObject("BarButtonItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem1.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem1.Name = "BarButtonItem1"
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
        'ursReserveringenMining
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ursReserveringenMining"
        Me.Size = New System.Drawing.Size(1260, 828)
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
