Imports Garrofen
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class usrPrijsEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Garrofen.Data.Models.Prijs, ViewUpdateArgs)

    ''' <summary>
    ''' Controller With reference to the data of this view
    ''' </summary>
    Private varController As Garrofen.ReserveringsProgramma.Controllers.PrijsBeheerController

    ''' <summary>
    ''' set to true when in the ViewUpdate Routine
    ''' only if in the ViewUpdate Routine changes in the data of the controller should be possible
    ''' Otherwise false
    ''' </summary>
    Private varInViewUpdate As Boolean

    ''' <summary>
    ''' if set then user controle is readOnly
    ''' </summary>
    Private varIsReadOnly As Boolean

End Class
