Partial Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents cmbKlant As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gpTotalen As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblBtwOverig As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTotaalBtwOverig As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblBtwLaag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTotaalBtwLaag As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblTotaalEx As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTotaalInclBtw As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtTotaalExBtw As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBtwHoog As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTotaalBtwHoog As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabBetalingen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabPageFacturen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridHistorie As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewHistorie As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblProvisieBedrag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtProvisieBedr As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblProvisie As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtProvisiePerc As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents tabReizigers As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridReizigers As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLabelTekst As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKleur As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents lblLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVlag As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents cmbRestbetalingBedrag As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents cmbAanbetalingBedrag As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents edtFactuurNaar As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkFactuurNaar As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblBaby As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBabyAantal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblKind As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKindAantal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtGevondenVia As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
End Class
