Partial Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents UltraPanel1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents gpReservering As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblVolw As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAantalpersonen As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtReserveringnummer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbVertrekdatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbAankomstdatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents gpStatus As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblVervaldatum As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFactuurDatum As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFactuurnummer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtFactuurnummer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GridControlReserveringRegels As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewReserveringRegels As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControlBetalingen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewBetalingen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTeBetalen As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBetaald As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtMemo As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents cmbFactuurDatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbVervaldatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents AlertControl1 As DevExpress.XtraBars.Alerter.AlertControl
    Friend WithEvents lblAnnulering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDatumAnnulering As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDatumBevestiging As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDatumBevesting As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblReserveringdatum As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbBetalenVoor As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbAanbetaling As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
End Class
