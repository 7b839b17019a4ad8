Imports DevExpress.XtraCharts

Partial Class ursReserveringenMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    Friend WithEvents ReserveringLijstItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents fieldKleur1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldStatusText1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldEigenKemerk1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldLabel1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldOpenstaand1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAccommodaties2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAantalPersonen1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusiefBtw1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldBetaald1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldStatus1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldFactuurDatum1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldVlag1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAccommodaties1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAankomstdatum2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAankomstdatum As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDatum As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ChartControl1 As DevExpress.XtraCharts.ChartControl
    Friend WithEvents Week As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents Weekend As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents Midweek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents LangerDanWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents Overig As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAantalNachten As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurExclusief As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurExclusiefLangerDanWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurExclusiefMidWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurExclusiefOverig As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurExclusiefWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurExclusiefWeekend As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurInclusief As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurInclusiefLangerDanWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurInclusiefMidWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurInclusiefOverig As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurInclusiefWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuurInclusiefWeekend As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenExclusief As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenExclusiefLangerDanWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenExclusiefMidWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenExclusiefOverig As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenExclusiefWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenExclusiefWeekend As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenInclusief As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenInclusiefLangerDanWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenInclusiefMidWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenInclusiefOverig As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenInclusiefWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldKostenInclusiefWeekend As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusiefLangerDanWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusiefMidWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusiefOverig As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusiefWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusiefWeekend As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents ChartTypeBar1 As DevExpress.XtraCharts.UI.ChartTypeBar
    Friend WithEvents CreateBarBaseItem1 As DevExpress.XtraCharts.UI.CreateBarBaseItem
    Friend WithEvents GalleryDropDown1 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents CreateLineBaseItem1 As DevExpress.XtraCharts.UI.CreateLineBaseItem
    Friend WithEvents GalleryDropDown2 As DevExpress.XtraBars.Ribbon.GalleryDropDown

End Class
