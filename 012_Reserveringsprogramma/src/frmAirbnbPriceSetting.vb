' Designer-generated partial half of a DevExpress form that declares its editor controls: a group
' for a pass-through cleaning fee, a larger group for a pass-through pet fee, and spin editors for
' weekly and monthly price factors. No control is created or laid out here.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAirbnbPriceSetting
    Inherits DevExpress.XtraEditors.XtraForm

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The cleaning-fee controls are a calculator amount, an amount-type combo, an offline check
    ''' box and a separate check box.
    ''' </summary>
    Friend WithEvents PASS_THROUGH_CLEANING_FEEAmount As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents PASS_THROUGH_CLEANING_FEEAmountType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PASS_THROUGH_CLEANING_FEEOffline As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPASS_THROUGH_CLEANING_FEE As DevExpress.XtraEditors.CheckEdit
    ''' <summary>
    ''' The pet fee repeats the cleaning-fee controls and adds two combos for charge type and fee
    ''' unit type.
    ''' </summary>
    Friend WithEvents PASS_THROUGH_PET_FEECharge_type As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PASS_THROUGH_PET_FEEFeeUnitType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PASS_THROUGH_PET_FEEAmount As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents PASS_THROUGH_PET_FEEAmountType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PASS_THROUGH_PET_FEEOffline As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPASS_THROUGH_PET_FEE As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' The weekly and monthly price factors use SpinEdit, so they are entered as spun numbers
    ''' rather than free text.
    ''' </summary>
    Friend WithEvents txtWeeklyPriceFactor As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMonthlyPriceFactor As DevExpress.XtraEditors.SpinEdit
End Class
