Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents cmbCubilis As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbGrootboekrekeningen As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtCode As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents txtUrlWebsite As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtGeoCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblGeoCode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabVrijeVelden As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtVrijveld5 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVrijveld5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVrijveld4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVrijveld4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVrijveld3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVrijveld3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVrijveld2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVrijveld2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVrijveld1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVrijveld1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHuisdierenMax As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkHuisdieren As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtLocatie As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbEigenaar As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSpecificatiecode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkSyncWithChannelManager As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmbRateCodes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabBlokkering As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlBlokkering As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewBlokkering As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkOmzetTonen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAfrekenenUitPoule As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtSeoTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl21 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMetaDescription As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtMetaKeywords As DevExpress.XtraEditors.MemoEdit
End Class
