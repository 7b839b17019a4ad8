Partial Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents tabDetails As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabExtra As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents DefaultToolTipController1 As DevExpress.Utils.DefaultToolTipController
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkTaken As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents GridViewSubregels As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ImageCollection1 As DevExpress.Utils.DPIAwareImageCollection
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblHousekeeping5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHousekeeping5 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblHousekeeping4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHousekeeping4 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblHousekeeping3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHousekeeping3 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblHousekeeping2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHousekeeping2 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents lblHousekeeping1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHousekeeping1 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtHousekeeping As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ArrangementenCombo As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents txtHousekeeping5Text As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtHousekeeping4Text As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtHousekeeping3Text As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtHousekeeping2Text As DevExpress.XtraEditors.TextEdit
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlOnlinePayments As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewOnlinePayments As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabKeyplan As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlKeplanTaken As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewKeyplanTaken As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVervalOptie As DevExpress.XtraEditors.DateEdit
    Friend WithEvents chkBetaaldatumsOpSlot As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtPayOnArrival As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlPersons As DevExpress.XtraEditors.PanelControl
End Class
