' Declares the designer-generated half of a WinForms user control: the DevExpress layout items,
' editors, grid, rich-text control and context menu it places, plus a few state flags. The control
' implements IObserver five times, for a single Klant, a List of Taal, a List of Land, an
' Instelling and a List of ReserveringLijstItem, each paired with ViewUpdateArgs. As a partial
' class, this half only declares fields. One Boolean keeps editor values from flowing back into
' the model while a view update is filling the editors. Five further Booleans match the five
' observed types one-to-one by name.
Imports Garrofen.Dto.ExportModels
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI
Imports DevExpress.DataProcessing
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Reserveringsprogramma.Controllers
Imports DevExpress.XtraEditors
Imports AtLeisureClasses.FileHelpers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class usrKlantEditor
    Inherits System.Windows.Forms.UserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Klant, ViewUpdateArgs),
                                                            IObserver(Of List(Of Garrofen.Data.Models.Taal), ViewUpdateArgs),
                                                            IObserver(Of List(Of Garrofen.Data.Models.Land), ViewUpdateArgs),
                                                            IObserver(Of Garrofen.Data.Models.Instelling, ViewUpdateArgs),
                                                            IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field lets a Handles clause bind to the control's events. Assigning a new
    ''' instance to the field moves those handlers from the old object to the new one, so the
    ''' designer must assign these fields before the handlers can fire.
    ''' </summary>
    Friend WithEvents LabelControl9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutConverter1 As DevExpress.XtraLayout.Converter.LayoutConverter
    Friend WithEvents chkMailen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl12 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents txtAlert As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtTussenvoegsel As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem8 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' A DXErrorProvider shows an error icon next to an editor when an error text is set for that
    ''' editor.
    ''' </summary>
    Friend WithEvents DxErrorProvider2 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    ''' <summary>
    ''' In the DevExpress layout model, each LayoutControlItem hosts one editor inside this
    ''' LayoutControl. The LayoutControlGroup and TabbedControlGroup fields arrange those items into
    ''' groups and tabs. Moving an editor therefore means changing its item, not the editor's own
    ''' location.
    ''' </summary>
    Friend WithEvents LayoutControl1 As DevExpress.XtraLayout.LayoutControl
    Friend WithEvents TextEdit3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit4 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit5 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit6 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit7 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CalcEdit1 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents TextEdit8 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CalcEdit2 As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents SpinEdit1 As DevExpress.XtraEditors.SpinEdit
    ''' <summary>
    ''' A GridControl shows its rows through a view object such as the GridView declared below.
    ''' Columns and row behaviour are set on the view rather than on the grid control.
    ''' </summary>
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    ''' <summary>
    ''' A RichEditControl holds a formatted document, not a plain string. Code reading or writing it
    ''' goes through its Text, RtfText or Document members, depending on which form it needs.
    ''' </summary>
    Friend WithEvents RichEditControl1 As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents TextEdit9 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit10 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit11 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit12 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit13 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit14 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit15 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit16 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit17 As DevExpress.XtraEditors.TextEdit
    ''' <summary>
    ''' A ComboBoxEdit works from its own item list. The LookUpEdit below instead binds to a data
    ''' source and maps a value member to a display member. The two need different code to fill and
    ''' read.
    ''' </summary>
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents TextEdit18 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit19 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit20 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit21 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit22 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TextEdit23 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit24 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem9 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem10 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem11 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem12 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' The tabs of a TabbedControlGroup are LayoutControlGroups, so a group such as tabHistory can
    ''' be one of its pages.
    ''' </summary>
    Friend WithEvents TabbedControlGroup1 As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LayoutControlGroup5 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem13 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup6 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup7 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem17 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem18 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem19 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem20 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup8 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem21 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem22 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem23 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem24 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents GroupControl4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LabelControl5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl16 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl14 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LabelControl15 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem7 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem47 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem48 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem49 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem50 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem51 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents tabHistory As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents gridHistorieitem As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents chkGevalideerd As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LayoutControlItem52 As DevExpress.XtraLayout.LayoutControlItem
    ''' <summary>
    ''' The copy, cut and paste items are only menu entries. Their actions depend on Click handlers
    ''' bound through these WithEvents fields.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level makes this a Private field. Because it is not declared WithEvents,
    ''' Handles clauses cannot bind to its events, and any handler must be attached with AddHandler
    ''' after the item is created.
    ''' </summary>
    Dim btnBrieven As DevExpress.XtraBars.BarSubItem

    ''' <summary>
    ''' A plain Boolean starts as False and never resets by itself. Code that sets it must clear it
    ''' on every exit path, including exceptions. Otherwise later edits made by the user would
    ''' silently stop reaching the model.
    ''' </summary>
    Private varInViewupdate As Boolean 'Variable om teruglezen van waarden naar model te voorkomen bij een ViewUpdate (dit leest namelijk de waarden vanuit het model)

    ''' <summary>
    ''' These five flags all start as False. Each name matches one of the five observed types:
    ''' Klant, Taal, Land, Instelling and the reservation list. Adding or removing an IObserver
    ''' implementation should keep this one-to-one pairing intact.
    ''' </summary>
    Private _DisableNotifyKlant As Boolean
    Private _DisableNotifyTaal As Boolean
    Private _DisableNotifyLand As Boolean
    Private _DisableNotifyInstelling As Boolean
    Private _DisableNotifyReserveringen As Boolean

End Class
