Partial Class usrArrangementEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents GridControlPrijzen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewPrijzen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SchedulerControl2 As DevExpress.XtraScheduler.SchedulerControl
    Friend WithEvents chkAccommodationIncluded As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmbVerplichtRateplan As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblVerplichtRateplan As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkShowOnArrangementPage As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkNeedConfirm As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkShowInBookPage As DevExpress.XtraEditors.CheckEdit
End Class
