' Declares the designer-held fields of a DevExpress user control that edits an accommodation and
' observes two subjects: one accommodation and a list of languages, both with ViewUpdateArgs. The
' controls are WithEvents fields, so Handles clauses elsewhere in the partial class can attach to
' their events. Boolean flags kept here let that code suppress notifications while it loads or
' refreshes the view.
Imports System.ComponentModel
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma.Controllers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Accommodatie, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Taal), ViewUpdateArgs)

    ''' <summary>
    ''' By designer convention, this container gathers non-visual components so they can be disposed
    ''' with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabcontrolrooms As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents pnlRoomFacilities As DevExpress.XtraEditors.PanelControl
    Friend WithEvents searchKenmerkenRoom As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmbRoomType As DevExpress.XtraEditors.ImageComboBoxEdit
    Friend WithEvents GridControlBedtypes2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewBedtypes2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SimpleButton6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl52 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBabyWithoutBed As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl53 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSortOrderRecommended As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl56 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabcommissionagreements As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView

    Private Const TABNEW As String = "tabNew"

    ''' <summary>
    ''' Holds Nothing until assigned, as any reference field does.
    ''' </summary>
    Private _controller As AccommodatieBeheerController

    ''' Voorkomt dat de Property changed event wordt aangeroepen tijdens laden van accommodatie
    Private varInInit As Boolean

    Private varInViewUpdate As Boolean

    ''' <summary>
    ''' A BindingList raises ListChanged on add, remove and item replacement, so a grid bound to it
    ''' refreshes without being rebound.
    ''' </summary>
    Private _bindingList as BindingList(of AccommodationCommisionAgreement)

    ''' hierdoor wordt onttrekking aan accommodatierecord uitgeschakeld
    Private varDisableNotifyAccommodatie As Boolean

    Private _DisableNotifyLand As Boolean

    Private _IsInitialized As Boolean

    ''' <summary>
    ''' A plain List raises no change notifications, unlike the binding list above.
    ''' </summary>
    Private _agreements as List(of CommisionAgreement)

End Class
