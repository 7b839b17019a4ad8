' Declares part of a DevExpress user control that acts as an observer of Arrangement objects,
' receiving ViewUpdateArgs with each update, and holds its state: a component container, a
' tab-name constant, a controller reference and three Boolean flags.
Imports System.Drawing.Drawing2D
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraGrid.Columns
Imports System.Drawing.Imaging
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils.Design
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraSpreadsheet.SpreadsheetCommands
Imports Garrofen.Data
Imports DevExpress.Office.History
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports Garrofen.Shared.Extensions
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports Garrofen.Shared.Global
Imports Garrofen.Business
Imports DevExpress.XtraEditors.Repository.DetailsViewManager
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils.TaskDialogManager

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class usrArrangementEditor
    Inherits XtraUserControl
    Implements IObserver(Of Arrangement, ViewUpdateArgs)

    ''' <summary>
    ''' Component container in the designer's style; it stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private Const TABNEW = "tabNew"

#Region "Variables"

    ''' <summary>
    ''' Dim at class level makes this Private, and it holds Nothing until assigned.
    ''' </summary>
    Dim varController As ArrangementBeheerController

    ''' <summary>
    ''' These Boolean fields start False for every new instance.
    ''' </summary>
    Dim varInInit As Boolean
    Dim varInViewUpdate As Boolean

    Private varDisableNotifyAccommodatie As Boolean

#End Region

End Class
