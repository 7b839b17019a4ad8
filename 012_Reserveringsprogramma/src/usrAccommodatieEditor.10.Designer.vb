Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Friend WithEvents txtAtlWachtwoord As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAtlGebruikersnaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl38 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAtlCode As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAtlToeslag As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl35 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAtlCommission As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl39 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtTeltMeeVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents chkToeslagTor As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkToeslagAtl As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkIsMaster As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtAlternatePricecode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAtlPriceCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents tabBookingCom As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BookingComRateCodeLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BookingComRoomCodeLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BookingComRateCodeTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BookingComRoomCodeTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BookingComToeslagLabelControl As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BookingComIsToeslagPercentageCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BookingComToeslagTextEdit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents BookingComSyncPricesCheckEdit As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents BookingComAmountsAreRoundedInEuros As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtHcontrolMarginArrival As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblVerzondenOntvangen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabAccommodatieExtra As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControlEindafrekeningRegels As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewEindafrekeningRegels As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkBeschikbaarInEigenarenomgeving As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents tabTapkey As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LabelControl42 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTapkeyMarginDeparture As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl41 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TokenEdit2 As DevExpress.XtraEditors.TokenEdit
    Friend WithEvents lbltapkeylastupdate As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabConnections As DevExpress.XtraTab.XtraTabPage
End Class
