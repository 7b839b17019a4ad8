' Declares, for a DevExpress XtraForm subclass, two event-capable editor controls, a tab-name
' constant and private state fields, each holding its type's default until assigned.
Imports Garrofen.Reserveringsprogramma.Controllers
Imports Garrofen.Models
Imports DevExpress.XtraEditors.Controls
Imports Garrofen.Business.Interfaces
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraNavBar
Imports DevExpress.Snap.Export
Imports Garrofen.Dto
Imports DevExpress.Data.Filtering
Imports Garrofen.Dto.Backoffice.Eigenaren
Imports DevExpress.XtraRichEdit
Imports System.Drawing.Text
Imports Garrofen.Dto.CashRegister
Imports Garrofen.Dto.Accommodaties
Imports Garrofen.Dto.Vrijvelden
Imports Garrofen.Data.Models
Imports Garrofen.Data
Imports Garrofen.Dto.Webhotelier
Imports GarroFen.Gateways.Interfaces

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle this date editor's events through Handles clauses; the field
    ''' is Nothing until a control is assigned to it.
    ''' </summary>
    Friend WithEvents cmbNewPricingFromArrival As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblExactWeb As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' Tab name for when a new administration is selected.
    ''' </summary>
    Const TABNEW As String = "tabNew"

    Private varController As InstellingenBeheerController
    ''' <summary>
    ''' Starts as Nothing, so it must be assigned before any list member is used.
    ''' </summary>
    Private _Printfields As List(Of PrintField)
    ''' <summary>
    ''' Holds Date.MinValue until a value is stored.
    ''' </summary>
    Private varDatumTijdLaatstGewijzigd As Date

    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private varInViewUpdate As Boolean

    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private _inFillInstellingen As Boolean

End Class
