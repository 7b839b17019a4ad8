Partial Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnRapportKopierenNaar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderRapport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnWijzigenRapport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenuReports As DevExpress.XtraBars.PopupMenu
    Friend WithEvents cmbDatabases As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents btnPrijs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnICY As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnArrangement As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem14 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem23 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVakanties As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuwTouroperator As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuweBetaalwijze As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents StatusTekst As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents WorkspaceManager1 As DevExpress.Utils.WorkspaceManager
    Friend WithEvents BarWorkspaceMenuItem1 As DevExpress.XtraBars.BarWorkspaceMenuItem
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnDbVerversen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnExtraVerkoop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents grpOnderhoud As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainer4 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents TreeOnderhoud As DevExpress.XtraTreeList.TreeList
    Friend WithEvents TreeListColumn4 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemImageComboBox3 As DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox
    Friend WithEvents RepositoryItemImageEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemImageEdit
    Friend WithEvents btnNieuwKenmerk As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuwDocument As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuweBrief As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerzamelfactuur As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnReserveringgroepVertalingen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnUpdaten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnReserveringenImporteren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup6 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnOptimaliseren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnTor As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnCubilis As DevExpress.XtraBars.BarButtonItem
End Class
