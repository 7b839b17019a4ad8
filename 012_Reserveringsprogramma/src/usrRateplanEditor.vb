' Declares part of a DevExpress user control that observes Rateplan changes with ViewUpdateArgs
' through IObserver, and holds a controller reference and three Boolean flags.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports DevExpress.XtraEditors.DXErrorProvider

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class usrRateplanEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Rateplan, ViewUpdateArgs)

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Const TABNEW As String = "tabNew"

    Private varController As Garrofen.ReserveringsProgramma.Controllers.RateplanBeheerController
    ''' <summary>
    ''' Visual Basic initialises Boolean fields to False, so each flag stays off until other code
    ''' sets it.
    ''' </summary>
    Private varInInit As Boolean
    Private varInViewUpdate As Boolean
    Private varDisableNotifyAccommodatie As Boolean

End Class
