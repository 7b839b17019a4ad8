Partial Class frmReservering
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents bntAnnuleren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderen As DevExpress.XtraBars.BarButtonItem
    Protected Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Protected Friend WithEvents btnOpslaan As DevExpress.XtraBars.BarButtonItem
    Protected Friend WithEvents btnNieuw As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents FillPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnReservering As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnFactuur As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBetalingToevoegen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GroupActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnNieuweKlant As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNieuweKosten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBevestiging As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAnnulering As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents groupMail As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents mnuVerzenden As DevExpress.XtraBars.PopupMenu
    Friend WithEvents btnEmailen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAfdrukvoorbeeld As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAfdrukken As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnOpslaanSluiten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSluiten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pagePlugins As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnBrieven As DevExpress.XtraBars.BarSubItem
    Friend WithEvents pageAfdrukken As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnNieuweOrder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBlokkering As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnReizigerToevoegen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chkIngechecked As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents lblWarning As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnNuvoposExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNuvoposImport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Dymo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderNuvopos As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnBetalingen As DevExpress.XtraBars.BarButtonItem
End Class
