''' <summary>
''' The report designer window the program opens for layouts and analyses.
''' </summary>
Public Class XRDesignRibbonFormEx
    Inherits DevExpress.XtraReports.UserDesigner.XRDesignRibbonForm
End Class
