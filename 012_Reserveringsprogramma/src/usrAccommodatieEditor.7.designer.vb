Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents cmbKleur As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents chkPrijsPerPersoon As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents tabKosten As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridAccommodatieKosten As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAccommodatieKosten As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabAdres As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPlaats As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPostcode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabTor As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPass As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTorAccommodatie As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblEigenaar As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabOrders As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridHistorie As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewHistorie As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblOverlegMetAccountant As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAanbetalingspercentage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAanbetalingspercentage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtAanbetalingsbedrag As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblVertrektijd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAankomsttijd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVertrektijd As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents txtAankomsttijd As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents GridControlPrijzen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewPrijzen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents XtraTabPage6 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents SchedulerControl2 As DevExpress.XtraScheduler.SchedulerControl
    Friend WithEvents SchedulerStorage1 As DevExpress.XtraScheduler.SchedulerStorage
    Friend WithEvents lblBtwTarief As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbBtwTarief As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents tabCubilis As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
End Class
