Partial Class usrRateplanEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents chkActiefOp As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtMinZo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinZondag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinZa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinZaterdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinVr As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinVrijdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinDo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinDonderdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinWo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinWoensdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinDi As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinDinsdag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinMa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinMaandag As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpActief As DevExpress.XtraEditors.GroupControl
    Friend WithEvents chkAankomstdagen As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents lblAankomstTijd As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtTijd As DevExpress.XtraEditors.TimeEdit
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents colMark As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colIsGroep As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridAccommodatieKosten As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAccommodatieKosten As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkOnlineBeschikbaar As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblNachtenVooraf As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNachtenVooraf As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl28 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl27 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit2 As DevExpress.XtraEditors.CheckedComboBoxEdit
    Friend WithEvents cmbRateCodes As DevExpress.XtraEditors.TokenEdit
End Class
