Partial Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents mnuItemOpenen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuItemVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuEerste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuVorige As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents txtNavigatie As DevExpress.XtraBars.BarEditItem
    Friend WithEvents mnuVolgende As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuLaatste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents btnWachtwoordVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnGaNaarDashboard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents btnGaNaarAccommodaties As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnGaNaarKlanten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnGaNaarExtraKosten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAanwezigheidslijst As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLicentie As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAccommodatieKenmerken As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnOnlineInstellingen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSyncSnelStart As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents btnNieuweMap As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderMap As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnWijzigNaam As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuweAccommodatie As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSyncExact As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuSnelStart As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem11 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem12 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnEmailInstellingen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents AlertControl1 As DevExpress.XtraBars.Alerter.AlertControl
    Friend WithEvents mnuWeb As DevExpress.XtraBars.PopupMenu

End Class
