' Partial user control that acts as an observer for four kinds of update, each paired with
' ViewUpdateArgs: ExtraKosten records, BtwPercentage rates, lists of Taal, and Instelling
' settings. Next to the editors declared for the designer, it keeps a KostenBeheerController
' reference, a read-only flag, a flag for being inside a view update, and four per-subject
' notification flags. FillCombos fills the choice lists that these editors show.
Imports System.Collections.Generic

Imports Garrofen.Common
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports Garrofen.ReserveringsProgramma.Controllers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class usrKostenEditor
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of ExtraKosten, ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of Instelling, ViewUpdateArgs)

    Private components As System.ComponentModel.IContainer
    Friend WithEvents chkUitgeschakeld As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtChannelcodes As DevExpress.XtraEditors.TokenEdit
    Friend WithEvents chkPayOnArrival As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtLeeftijdgroepen As DevExpress.XtraEditors.TokenEdit
    Friend WithEvents chkIsOptionalForOwner As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblPerXDaysSecondDay As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPerXDaysFirstDay As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPerXDaysSecondDay As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtPerXDaysFirstDay As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblNumberofFreeItems As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNumberOfFreeItems As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnUitsluiting As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtExpression As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl21 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbBeschikbaarOp As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents chkUitsluitenVanFactuur As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblWarningExcludeFromInvoice As DevExpress.XtraEditors.LabelControl

    Private varInViewupdate As Boolean
    Private varController As KostenBeheerController


    Private varIsReadOnly As Boolean
    Private _DisableNotifyKosten As Boolean
    Private _DisableNotifyBtw As Boolean
    Private _DisableNotifyLand As Boolean

    Private _DisableNotifyInstelling As Boolean

    ''' <summary>
    ''' Fills the choice lists: the VAT rates, and the price kinds for the price and its minimum
    ''' and maximum, each shown by its display text.
    ''' </summary>
    Private Sub FillCombos()
        ' The list is cleared first so that a repeated call replaces the VAT entries and does not
        ' append a second copy of them.
        cmbBtwPercentage.Properties.Items.Clear()
        ' The BtwPercentage objects themselves become the items, so the combo shows each one
        ' through its ToString and a selection gives back the object.
        For Each perc As BtwPercentage In BtwPercentageBeheerController.InstanceGet().FetchAll.Values
            cmbBtwPercentage.Properties.Items.Add(perc)
        Next
        ' GetValues returns one entry per enum name, so two names with the same number would give
        ' that value twice; Distinct keeps only one of them. The property names Value and Text
        ' must stay the same as the member strings set below.
        Dim soorten = [Enum].GetValues(GetType(PrijsSoort)).Cast(Of PrijsSoort).Distinct().Select(Function(s) New With {.Value = s, .Text = s.GetPrijsSoortText()}).ToList()
        ' All three editors share one list instance, and the value each one edits is a PrijsSoort.
        For Each cmb In {cmbPrijsSoort, cmbPrijsMin, cmbPrijsMax}
            cmb.Properties.DataSource = soorten
            ' These are plain strings, so renaming the anonymous-type properties breaks the
            ' binding without any compile error.
            cmb.Properties.ValueMember = "Value"
            cmb.Properties.DisplayMember = "Text"
        Next
    End Sub


End Class
