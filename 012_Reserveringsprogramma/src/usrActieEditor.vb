' Declares the controls and private state of a DevExpress XtraUserControl that implements the
' generic IObserver interface typed on Actie and ViewUpdateArgs. The controls are grouped over tab
' pages: one holds check boxes, spin editors and a checked list of arrival days; tabStaffel holds
' entry controls, a grid and row-selection buttons; tabChannels holds options for Booking and
' Airbnb. Because every control is declared Friend WithEvents, any part of the partial class can
' attach event handlers to it with Handles clauses.
Imports System.ComponentModel
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Repository
Imports DevExpress.XtraRichEdit.Model

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class usrActieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Garrofen.Data.Models.Actie, Garrofen.ReserveringsProgramma.ViewUpdateArgs)

    'Vereist door de Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkAltijd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkOptioneel As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLeeftijd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents cmbBijLeeftijd As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblMaxDagenVoorAankomst As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDagenVoorAankomst As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMaxAantalNachten As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMaxAantalNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblMinAantalNachten As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinAantalNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblSoort As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents tabStaffel As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnToevoegen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblKorting As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbStaffelKortingSoort As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbStaffelSoort As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtStaffelAantal As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblNa As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' GridControlStaffel only hosts the data, while GridViewStaffel defines its columns and row
    ''' selection.
    ''' </summary>
    Friend WithEvents GridControlStaffel As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewStaffel As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkKortingCumulatief As DevExpress.XtraEditors.CheckEdit
    ''' <summary>
    ''' txtStaffelKortingAantal is a CalcEdit rather than a SpinEdit, so its value is a Decimal and
    ''' can be entered through a drop-down calculator.
    ''' </summary>
    Friend WithEvents txtStaffelKortingAantal As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents chkStaffel As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnUitvinken As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAanvinken As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblGeselecteerdeRijen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpActief As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' A CheckedListBoxControl lets several arrival days be checked at the same time, unlike the
    ''' single-value editors around it.
    ''' </summary>
    Friend WithEvents chkAankomstdagen As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents chkMagCombineren As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinDagenVoorAankomst As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents chkMeenemenInberekening As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAlleenBinnenVerblijfsperiode As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents tabChannels As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkSendToBooking As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSendToAirbnb As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtBookingPromotionId As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl

    ''' <summary>
    ''' No value is assigned here, so varController is Nothing until it is set, and any use before
    ''' then fails.
    ''' </summary>
    Private varController As ActieBeheerController

    ''' <summary>
    ''' A Boolean field starts as False, so the editor counts as editable until this flag is set.
    ''' </summary>
    Private varIsReadOnly As Boolean

End Class
