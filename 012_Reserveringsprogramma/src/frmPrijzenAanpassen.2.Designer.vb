Partial Class frmPrijzenAanpassen
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents dtTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dtVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAantalNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents grpAanpassen As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtPrijsZo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsMa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsZa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsDi As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsVr As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsWo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsDo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinStay As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkSluitZo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSluitZa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSluitVr As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSluitDo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSluitWo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSluitDi As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSluitMa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSluiten As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAankomstZo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAankomstZa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAankomstVr As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAankomstDo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAankomstWo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAankomstDi As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAankomstMa As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsAankomst As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtMaxstayZo As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMaxstayZa As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMaxstayVr As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtMaxstayDo As DevExpress.XtraEditors.SpinEdit
End Class
