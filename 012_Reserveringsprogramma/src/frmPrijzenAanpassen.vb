' Declares the designer half of a DevExpress price-adjustment form: the constructor builds the
' controls, Dispose releases the designer's component container, and the fields hold editors
' grouped by day suffixes (Zo through Za) for price increases and single-stay prices, plus two
' private state fields.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Helpers
Imports Garrofen.Data.Models

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrijzenAanpassen
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The WithEvents fields stay Nothing until InitializeComponent has run, so any code touching
    ''' them must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from the finalizer, where managed objects must not be
        ' touched; components is Nothing if no designer component needed the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs so the form's own handle and child controls are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this partial class attach to these
    ''' editors.
    ''' </summary>
    Friend WithEvents txtPrijsVerhogenVr As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsVerhogenWo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtPrijsVerhogenDo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents chkMetPercentage As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckedListBoxControl1 As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents grpCopy As DevExpress.XtraEditors.GroupControl
    Friend WithEvents DateEdit2 As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkSingleStay As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtSingleStayZo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleStayMa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleStayZa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleStayDi As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleStayVr As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleStayWo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleStayDo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents chkMetPercetageSingle As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSinglestayVerhogen As DevExpress.XtraEditors.CheckEdit
    ''' <summary>
    ''' Single-stay increase editors, one per day suffix, with toggles from chkSinglestayVerhogen
    ''' and chkMetPercetageSingle.
    ''' </summary>
    Friend WithEvents txtSingleVerhogenZo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleVerhogenMa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleVerhogenZa As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleVerhogenDi As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleVerhogenVr As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleVerhogenWo As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents txtSingleVerhogenDo As DevExpress.XtraEditors.CalcEdit

    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Private _inEditValueChanging As Boolean
    ''' <summary>
    ''' Starts as Nothing and must be created before items are added.
    ''' </summary>
    Private _ChangedPrices As List(Of Boekingstabel)
End Class
