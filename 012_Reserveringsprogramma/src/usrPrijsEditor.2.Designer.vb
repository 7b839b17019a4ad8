Partial Class usrPrijsEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

End Class
