Partial Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents GridControlAudit As DevExpress.XtraGrid.GridControl
    Friend WithEvents txtEigenKenmerk As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents grpVrijeVelden As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtVrijveld5 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtVrijveld4 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtVrijveld3 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtVrijveld2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtVrijveld1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblExternNr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtExtResNr As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbBron As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblBron As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabMemo As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabMemoIntern As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtMemoIntern As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents lblTouroperatorProvisieBedrag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTouroperatorProvisieBedrag As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblTouroperatorProvisiePercentage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTouroperatorProvisiePercentage As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents cmbTouroperator As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView3 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblTouroperator As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabBijlagen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BijlagenControl1 As BijlagenControl
    Friend WithEvents lblSr As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSeniorAantal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblHuisdieren As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHuisdier As DevExpress.XtraEditors.TextEdit
    Friend WithEvents grpBijNood As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtNoodNummer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNoodNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblArrangement As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CashRegisterSplitTicketsPerTravelerCheckBox As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CashRegisterTicketsToNewInvoiceCheckBox As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents tabPrijsBepaling As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtPrijs As DevExpress.XtraEditors.HtmlContentControl
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
End Class
