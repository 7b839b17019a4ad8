' Declares the designer-managed side of a partial form class that inherits BaseForm and observes
' Reservering updates, holding its grid, ribbon and panel controls and its controller and
' data-source fields.
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVerzamelfactuur
    Inherits BaseForm
    Implements IObserver(Of Reservering, ViewUpdateArgs)

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to the events of these controls through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents GridControlBetalingen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewBetalingen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnBetalingToevoegen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl

    Private _controller As VerzamelfactuurController
    Private _mandrillController As IMandrillController
    ''' <summary>
    ''' Being ReadOnly, this field can be assigned only in its declaration or in a constructor of
    ''' this class.
    ''' </summary>
    Private ReadOnly _GarrofenServerModeSource As GarrofenServerModeSource
    ''' <summary>
    ''' Starts as False, the Boolean field default, until code sets it.
    ''' </summary>
    Private varBetalingenIsInitialized As Boolean

    Friend WithEvents groupActies As DevExpress.XtraBars.Ribbon.RibbonPageGroup
End Class
