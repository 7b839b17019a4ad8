' Designer-side part of a price management user control. It declares the toolbar buttons, toggle
' switches, edit items, scrollable host and tooltip controller, and holds the view state the rest
' of the class works with. That state covers a price controller, a free-accommodation provider,
' the current header tree item, date, action list, price type, weekend and booked dates, plus
' three semaphores shared by every instance. Dispose releases the designer's component container
' before handing off to the base control, and EnableDisableButtons switches the whole toolbar at
' once.
Imports AtLeisureClasses
Imports Garrofen.Data.Models
Imports Garrofen.Business

Imports DevExpress.XtraNavBar
Imports Garrofen.Business.Interfaces
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data
Imports Garrofen.Shared
Imports Unity
Imports Garrofen.Business.Services
Imports IdentityModel.OidcClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base control's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; components stays Nothing if the designer added no container-owned
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handlers elsewhere in the class can attach to these items with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents btnVolgend As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnVerversen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents btnAllesDichtklappen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAllesOpenklappen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents XtraScrollableControl1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents chkPrijzenDirectBijwerkenChannels As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents btnAccommodatieTonen As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents btnPrijzenAanpassen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarEditItem3 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents btnIconenTonen As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents btnIsExtraSmall As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents btnShowRateplans As DevExpress.XtraBars.BarToggleSwitchItem
    Friend WithEvents btnChannelCorrecties As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPrijzenCheck As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController

        Private Const valueColumn As String = "value"

#Region "Instance"
        Private _prijzenController As IPriceController
    Private _provideFreeAccommodation As IProvideFreeAccommodation
    Public Event OpenDatabase As EventHandler


#End Region

#Region "Properties"

#Region "Huidige view constanten"
        Private _header As PrijzenTreeItem
        Private _currentDate As Date
        Private _acties As List(Of Actie)
        Private helper As GridControlState

        ''' <summary>
        ''' Each semaphore starts at one free slot with a maximum of one, so it works as a lock that
        ''' can also be awaited; being Shared, it serializes work across all instances of this
        ''' control, not just within one.
        ''' </summary>
        Private Shared _semaphoreSlim As New System.Threading.SemaphoreSlim(1, 1)
        Private Shared _semaphoreSlim2 As New System.Threading.SemaphoreSlim(1, 1)
        Private Shared _semaphoreSlim3 As New System.Threading.SemaphoreSlim(1, 1)
        Private _prijsType As PrijsType
        ''' <summary>
        ''' Maps an integer key to a set of dates; the HashSet gives fast membership checks per date
        ''' and silently ignores a date added twice.
        ''' </summary>
        Private _bookedPeriods As Dictionary(Of Integer, HashSet(Of Date))
        Private _weekend As Weekend

#End Region

#Region "Acties"
        Dim firstSelection As Integer
#End Region



        Private _inChanging As Boolean
        Private orgValue As Boekingstabel
#End Region

    ''' <summary>
    ''' Turns the toolbar off while prices load or change, and on again once the grid is filled.
    ''' </summary>
    Private Sub EnableDisableButtons(enabled As Boolean)
        ' Walks every item in the bar manager, so edit items, sub-menus and toggle switches are
        ' disabled along with the plain buttons.
        For Each item As DevExpress.XtraBars.BarItem In BarManager1.Items
            item.Enabled = enabled
        Next
    End Sub
End Class
