' Declares part of a user control that observes three kinds of list updates (reservation list
' items, accommodations and vacations), each delivered with ViewUpdateArgs. This part holds the
' designer-placed bar toggle switches and tabbed documents, together with the private state the
' control keeps between updates.
Imports System.ComponentModel
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Text
Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class usrReserveringenAccommodaties
    Inherits System.Windows.Forms.UserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Accommodatie), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Vakantie), ViewUpdateArgs)

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these items, and assigning a new object to one of
    ''' these fields moves its handlers to that object.
    ''' </summary>
    Friend WithEvents btnReserveringenOpHeleDagen As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents btnAnnuleringen As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents ChannelReservations As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents Takenlijst As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document
    Friend WithEvents bntShowMoreButtons As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents documentBerichten As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document



#Region "Local variables"

    Private splitContainer As DevExpress.XtraBars.Docking2010.Views.BaseDocument


    Private _keyplanHttpClient As Net.Http.HttpClient
    ''' <summary>
    ''' ConcurrentDictionary lets several threads add and read entries, each keyed by an Integer.
    ''' </summary>
    Private _taken As Concurrent.ConcurrentDictionary(Of Integer, List(Of Garrofen.Keyplan.KeyplanHelper.Tasks))

    Private _disableUpdateScheduler As Boolean

    Private varReservationGroup As Long?
    Private varIsObject As Boolean

    Private _colorsXml As Garrofen.Shared.ColorsXml
    Private _lastScaleHeaderHeigt As Rectangle
    Private varBlockColor As Color?

    Private varInVisibleIntervalChanged As Boolean
    Private _VanFilter As Boolean

    ''' <summary>
    ''' System.Threading.Timer runs its callback on a thread-pool thread, so any work that touches
    ''' controls must be marshalled back to the UI thread.
    ''' </summary>
    Private debounceTimer As System.Threading.Timer
    Private Const DebounceIntervalMilliseconds As Integer = 100

    Private _inUpdateView As Boolean
    Private _startHitInfoPoint As Point

    Private comparer As ResourceCaptionComparer
    Private _DisableNotifyAcc As Boolean
    Public DisableRefreshScheduler As Boolean

    Private _inResize As Boolean
    Private _lastFilterAcc As String

    ''' <summary>
    ''' Shared, so a single dictionary is common to every instance of this control.
    ''' </summary>
    Private Shared ReadOnly cache As New Dictionary(Of String, Boolean)

#End Region
End Class
