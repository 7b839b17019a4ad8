' Declares the ribbon items and private state of frmReservering, a DevExpress ribbon form that
' also observes Reservering values with ViewUpdateArgs through the program's IObserver interface.
' The ribbon items and varController are declared WithEvents, so the class can handle their events
' with Handles clauses.
Imports System.Net.Http
Imports System.Text.Json

Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.OneTimeFacturen
Imports Garrofen.Data.Models
Imports Garrofen.Dto

Imports DevExpress.Printing.Core
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors

Imports KellermanSoftware.CompareNetObjects

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReservering
    Inherits RibbonForm
    Implements Global.Garrofen.ReserveringsProgramma.IObserver(Of Reservering, ViewUpdateArgs)

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' As Friend fields, these ribbon buttons can also be reached from other code in the same
    ''' assembly.
    ''' </summary>
    Friend WithEvents btnSnelAfdrukken As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnOpslaanBijVerzenden As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnEenvoudigScherm As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSplitsen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnCatControl As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAccommodatiesToevoegen As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' A BarSubItem is a drop-down submenu that groups other bar items, not a button of its own.
    ''' </summary>
    Friend WithEvents btnkoppelingen As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnCreditCard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnHotek As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPrijzenSplitsen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAnnuleringHerberekenen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnHerberekenen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAirbnbAccept As DevExpress.XtraBars.BarButtonItem

    Private varControl As usrReserveringEditor
    Friend WithEvents varController As Global.Garrofen.ReserveringsProgramma.Controllers.ReserveringBeheerController
    Private _mandrillController As IMandrillController
    Private isReadonly As Boolean
    Private _layoutId As Integer

    Private varOriginal As String

    ''' <summary>
    ''' Has the same controller type as varController but is a plain field, so its events cannot be
    ''' handled with Handles clauses.
    ''' </summary>
    Private _baseController As Global.Garrofen.ReserveringsProgramma.Controllers.ReserveringBeheerController
    Private _InViewUpdate As Boolean
    Private _itemToCreate As ReserveringStatus
    Private _UserAddedBetaling As String

    ''' <summary>
    ''' Unlike the private flags above, this one is Friend, so code in the same assembly can read or
    ''' set it.
    ''' </summary>
    Friend _inAsyncMethod As Boolean

End Class
