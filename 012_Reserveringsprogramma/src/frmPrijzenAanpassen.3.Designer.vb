Partial Class frmPrijzenAanpassen
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents txtMaxstayWo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMaxstayDi As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMaxstayMa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkMaxstay As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtMinstayZo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMinstayZa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMinstayVr As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMinstayDo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMinstayWo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMinstayDi As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMinstayMa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkMinstay As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChkPrijs As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents ChkZo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkZa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVr As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkWo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkDi As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents colMark As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colIsGroep As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkVertrekZo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertrekZa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertrekVr As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertrekDo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertrekWo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertrekDi As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertrekMa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVertrekdag As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPrijsVerhogen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtPrijsVerhogenZo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsVerhogenMa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsVerhogenZa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsVerhogenDi As DevExpress.XtraEditors.CalcEdit
End Class
