' Holds the designer-created controls and private state of a DevExpress XtraUserControl that
' implements four observer interfaces, each paired with ViewUpdateArgs: one for a single
' Reservering, one for a list of Klant, one for a BtwPercentage and one for a list of
' ReserveringLijstItem. The class is Partial, so the fields declared here are shared with every
' other part of the class. Besides the controls, the state includes data lists, a controller, a
' costs controller, an HttpClient, three server-mode sources and a set of Boolean flags.
Imports System.ComponentModel
Imports System.Threading
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Reserveringsprogramma.MijnDeclaratiesApi
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Shared
Imports DevExpress.Charts.Model
Imports DevExpress.DXperience.Demos
Imports DevExpress.Utils.DragDrop
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraLayout
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraSpreadsheet
Imports Hotek
Imports ServiceStack
Imports Unity

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements Global.Garrofen.ReserveringsProgramma.IObserver(Of Global.Garrofen.Data.Models.Reservering, ViewUpdateArgs)
    Implements Global.Garrofen.ReserveringsProgramma.IObserver(Of List(Of Global.Garrofen.Data.Models.Klant), ViewUpdateArgs)
    Implements Global.Garrofen.ReserveringsProgramma.IObserver(Of Global.Garrofen.Data.Models.BtwPercentage, ViewUpdateArgs)
    Implements Global.Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring a control WithEvents lets any part of this partial class handle its events with a
    ''' Handles clause, and the handlers follow the control if the field is reassigned.
    ''' </summary>
    Friend WithEvents lblJong As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtJongeren As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPersonen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSamenstelling As DevExpress.XtraEditors.PopupContainerEdit
    Friend WithEvents lblReisgezelschap As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DockPanel2 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel2_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents GridControlInformational As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewInformational As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ItemsView1 As DevExpress.XtraGrid.Views.Items.ItemsView
    Friend WithEvents toggleAudit As DevExpress.XtraEditors.ToggleSwitch
    ''' <summary>
    ''' A BindingSource sits between a data source and bound controls, so swapping its DataSource
    ''' refreshes every control bound to it.
    ''' </summary>
    Friend WithEvents GarrofenAuditViewBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents colDatumtijdLaatstGewijzigd As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUserName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMessage As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAuditID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIsAudit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCurrentIcon As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SvgImageCollection1 As DevExpress.Utils.SvgImageCollection
    Friend WithEvents cmbAangebrachtDoor As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView4 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' A Const is fixed at compile time, so this column key cannot be changed at runtime.
    ''' </summary>
    Private Const CustomCodeColumn As String = "custCodeColumn"

    ''' <summary>
    ''' A BindingList raises ListChanged when items are added or removed, which lets bound controls
    ''' refresh, while the plain List on the next line raises no such notification.
    ''' </summary>
    Private _accommodaties As BindingList(Of Global.Garrofen.Data.Models.Accommodatie)
    Private _Extrakosten As List(Of Global.Garrofen.Data.Models.ExtraKosten)
    Private _Objecten As BindingList(Of Global.Garrofen.Data.Models.Accommodatie)
    ''' <summary>
    ''' System.Net.Http.HttpClient is designed to be reused across requests, so keeping one instance
    ''' in a field avoids creating a new client for each call.
    ''' </summary>
    Private _keyplanHttpClient As System.Net.Http.HttpClient
    Private varInstellingen As Global.Garrofen.Data.Models.Instelling
    Private varIsReadOnly As Boolean
    Private varInViewupdate As Boolean
    Private _costController As Global.Garrofen.Business.Interfaces.ICostsController

    ''' <summary>
    ''' ReadOnly means these three sources can be assigned only in their declaration or in a
    ''' constructor of this class, never afterward.
    ''' </summary>
    Private ReadOnly _GarrofenServerModeSource As GarrofenServerModeSource
    Private ReadOnly _GarrofenServerModeSourceF As GarrofenServerModeSource
    Private ReadOnly _GarrofenServerModeSourceE As GarrofenServerModeSource

    Private _historyFilled As Boolean

    Private _Controller As Global.Garrofen.ReserveringsProgramma.Controllers.ReserveringBeheerController

    ''' <summary>
    ''' Boolean fields start as False, so every flag from here on is off until code in the class
    ''' sets it.
    ''' </summary>
    Private varInUpdateAccommodaties As Boolean
    Private varRegelsIsInitialized As Boolean
    Private varBetalingenIsInitialized As Boolean
    Private varIsDisposed As Boolean
    Private _taken As IEnumerable(Of Global.Garrofen.Data.Models.TaakDefinitie)

    ''' <summary>
    ''' One suppression flag exists for each of the reservation, customer and VAT notifications; no
    ''' flag here is named for the reservation-list observer.
    ''' </summary>
    Private _DisableNotifyReservering As Boolean
    Private _DisableNotifyKlant As Boolean
    Private _DisableNotifyBtw As Boolean

    Private _skipDisableArrangementItems As Boolean
    Private _disableArrangementCombo As Boolean

End Class
