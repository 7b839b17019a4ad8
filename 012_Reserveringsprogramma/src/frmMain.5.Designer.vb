Partial Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents btnSmartHotel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem27 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem28 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenu3 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents btnSmarthotelBeschikbaarheid As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnChannelLog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSmarthotelPrijzenBijwerken As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSmarthotelReserveringenOphalen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ReserveringenVanafDagen As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents RepositoryItemSearchLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit
    Friend WithEvents btnNuvopos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem29 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem30 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem31 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem32 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chkToegangSupportBarItem As DevExpress.XtraBars.BarEditItem
    Friend WithEvents chkToegangSupport As DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch
    Friend WithEvents btnLogout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnGroepOmhoog As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnGroepOmlaag As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuweTaak As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem33 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnGroepenDichtklappen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPrijzenControleren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAtLeisure As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents SkinDropDownButtonItem1 As DevExpress.XtraBars.SkinDropDownButtonItem
    Friend WithEvents SkinRibbonGalleryBarItem1 As DevExpress.XtraBars.SkinRibbonGalleryBarItem
    Friend WithEvents SkinPaletteRibbonGalleryBarItem1 As DevExpress.XtraBars.SkinPaletteRibbonGalleryBarItem
    Friend WithEvents btnPrullenbak As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBookingCom As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImagesReserveringen As DevExpress.Utils.DPIAwareImageCollection
    Friend WithEvents ImagesReports As DevExpress.Utils.DPIAwareImageCollection
    Friend WithEvents ImagesStamgegevens As DevExpress.Utils.DPIAwareImageCollection
    Friend WithEvents BarSubItem4 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents grpAnalyse As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents reserveringenItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents accommodatieItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents extrakostenItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents dagrapportageItem As DevExpress.XtraNavBar.NavBarItem
End Class
