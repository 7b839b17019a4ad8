Partial Class frmOnlineInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

End Class
