Partial Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents SchedulerControl1 As DevExpress.XtraScheduler.SchedulerControl
    Friend WithEvents SchedulerStorage1 As DevExpress.XtraScheduler.SchedulerStorage
    Friend WithEvents DateNavigator1 As DevExpress.XtraScheduler.DateNavigator
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents Weken As DevExpress.XtraBars.BarManager
    Friend WithEvents ViewNavigatorBar1 As DevExpress.XtraScheduler.UI.ViewNavigatorBar
    Friend WithEvents ViewNavigatorZoomInItem1 As DevExpress.XtraScheduler.UI.ViewNavigatorZoomInItem
    Friend WithEvents ViewNavigatorZoomOutItem1 As DevExpress.XtraScheduler.UI.ViewNavigatorZoomOutItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents cmbDatum As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents txtReserveringsnummer As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents txtFactuurnummer As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents RepositoryItemButtonEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents btnDagen As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents btnWeken As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockReserveringen As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockAlerts As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents DockAlerts_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents usrDownloadReserveringen As usrDownloadReserveringen
    Friend WithEvents usrAlerts As usrAlerts
    Friend WithEvents hideContainerRight As DevExpress.XtraBars.Docking.AutoHideContainer
    Friend WithEvents ReserveringLijstItemBindingSource As BindingSource
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
End Class
