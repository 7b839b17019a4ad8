<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEindafrekening
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        CType(Garrofen.ReserveringsProgramma.Controllers.ReserveringLijstController.InstanceGet(), Garrofen.ReserveringsProgramma.Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)).RemoveObserver(Me)
        If _mandrillController IsNot Nothing Then
            CType(_mandrillController, IDisposable).Dispose()
            _mandrillController = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEindafrekening))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.dtVoorschotTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.lblTotEnMet = New System.Windows.Forms.Label()
        Me.chkInclAnnuleringen = New DevExpress.XtraEditors.CheckEdit()
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.btnAfdrukvoorbeeld = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuVoorbeeld = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.btnAfdrukken = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuAfdrukken = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.btnAnnuleren = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSluiten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnHerberekenen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOp0Zetten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEmailen = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenuMailen = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.btnBetalen = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.chkOpVertrekdatum = New DevExpress.XtraEditors.CheckEdit()
        Me.lblVoorschotLabel = New DevExpress.XtraEditors.LabelControl()
        Me.txtVoorschot = New DevExpress.XtraEditors.CalcEdit()
        Me.chkVoorschotten = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.TotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.Vanaf = New DevExpress.XtraEditors.DateEdit()
        Me.gridFacturen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewFacturen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridFacturenVerrekenen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewFacturenVerrekenen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtFactuurdatum = New DevExpress.XtraEditors.DateEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.dtVoorschotTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVoorschotTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInclAnnuleringen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuVoorbeeld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuAfdrukken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenuMailen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpVertrekdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVoorschot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVoorschotten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Vanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridFacturen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewFacturen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridFacturenVerrekenen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewFacturenVerrekenen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtFactuurdatum)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.dtVoorschotTotEnMet)
        Me.GroupControl1.Controls.Add(Me.lblTotEnMet)
        Me.GroupControl1.Controls.Add(Me.chkInclAnnuleringen)
        Me.GroupControl1.Controls.Add(Me.chkOpVertrekdatum)
        Me.GroupControl1.Controls.Add(Me.lblVoorschotLabel)
        Me.GroupControl1.Controls.Add(Me.txtVoorschot)
        Me.GroupControl1.Controls.Add(Me.chkVoorschotten)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.TotEnMet)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.Vanaf)
        Me.GroupControl1.Location = New System.Drawing.Point(12, 124)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(397, 142)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Eindafrekening"
        '
        'dtVoorschotTotEnMet
        '
        Me.dtVoorschotTotEnMet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtVoorschotTotEnMet.EditValue = Nothing
        Me.dtVoorschotTotEnMet.Enabled = False
        Me.dtVoorschotTotEnMet.Location = New System.Drawing.Point(290, 82)
        Me.dtVoorschotTotEnMet.Name = "dtVoorschotTotEnMet"
        Me.dtVoorschotTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVoorschotTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtVoorschotTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.dtVoorschotTotEnMet.TabIndex = 10
        '
        'lblTotEnMet
        '
        Me.lblTotEnMet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotEnMet.AutoSize = True
        Me.lblTotEnMet.Location = New System.Drawing.Point(223, 86)
        Me.lblTotEnMet.Name = "lblTotEnMet"
        Me.lblTotEnMet.Size = New System.Drawing.Size(61, 13)
        Me.lblTotEnMet.TabIndex = 9
        Me.lblTotEnMet.Text = "tot en met:"
        '
        'chkInclAnnuleringen
        '
        Me.chkInclAnnuleringen.Location = New System.Drawing.Point(207, 57)
        Me.chkInclAnnuleringen.MenuManager = Me.RibbonControl1
        Me.chkInclAnnuleringen.Name = "chkInclAnnuleringen"
        Me.chkInclAnnuleringen.Properties.Caption = "Incl. Annuleringen"
        Me.chkInclAnnuleringen.Size = New System.Drawing.Size(115, 20)
        Me.chkInclAnnuleringen.TabIndex = 8
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationButtonText = Nothing
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.RibbonControl1.SearchEditItem, Me.btnAfdrukvoorbeeld, Me.btnAfdrukken, Me.btnAnnuleren, Me.btnVerwijderen, Me.btnSluiten, Me.btnHerberekenen, Me.BarButtonItem1, Me.btnOp0Zetten, Me.btnEmailen, Me.btnBetalen})
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 11
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.Size = New System.Drawing.Size(1172, 126)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'btnAfdrukvoorbeeld
        '
        Me.btnAfdrukvoorbeeld.ActAsDropDown = True
        Me.btnAfdrukvoorbeeld.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnAfdrukvoorbeeld.Caption = "Voorbeeld"
        Me.btnAfdrukvoorbeeld.DropDownControl = Me.PopupMenuVoorbeeld
        Me.btnAfdrukvoorbeeld.Id = 1
        Me.btnAfdrukvoorbeeld.Name = "btnAfdrukvoorbeeld"
        Me.btnAfdrukvoorbeeld.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'PopupMenuVoorbeeld
        '
        Me.PopupMenuVoorbeeld.Name = "PopupMenuVoorbeeld"
        Me.PopupMenuVoorbeeld.Ribbon = Me.RibbonControl1
        '
        'btnAfdrukken
        '
        Me.btnAfdrukken.ActAsDropDown = True
        Me.btnAfdrukken.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnAfdrukken.Caption = "Afdrukken && Opslaan"
        Me.btnAfdrukken.DropDownControl = Me.PopupMenuAfdrukken
        Me.btnAfdrukken.Id = 2
        Me.btnAfdrukken.Name = "btnAfdrukken"
        Me.btnAfdrukken.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'PopupMenuAfdrukken
        '
        Me.PopupMenuAfdrukken.Name = "PopupMenuAfdrukken"
        Me.PopupMenuAfdrukken.Ribbon = Me.RibbonControl1
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Caption = "&Annuleren"
        Me.btnAnnuleren.Id = 3
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Caption = "Verwijderen"
        Me.btnVerwijderen.Id = 4
        Me.btnVerwijderen.Name = "btnVerwijderen"
        Me.btnVerwijderen.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'btnSluiten
        '
        Me.btnSluiten.Caption = "Sluiten"
        Me.btnSluiten.Id = 5
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnHerberekenen
        '
        Me.btnHerberekenen.Caption = "Provisie percentages opnieuw toekennen"
        Me.btnHerberekenen.Id = 6
        Me.btnHerberekenen.Name = "btnHerberekenen"
        Me.btnHerberekenen.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Provisie bedragen herberekenen"
        Me.BarButtonItem1.Id = 7
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'btnOp0Zetten
        '
        Me.btnOp0Zetten.Caption = "Crediteren"
        Me.btnOp0Zetten.Id = 8
        Me.btnOp0Zetten.Name = "btnOp0Zetten"
        '
        'btnEmailen
        '
        Me.btnEmailen.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.btnEmailen.Caption = "Emailen && Opslaan"
        Me.btnEmailen.DropDownControl = Me.PopupMenuMailen
        Me.btnEmailen.Id = 9
        Me.btnEmailen.Name = "btnEmailen"
        Me.btnEmailen.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'PopupMenuMailen
        '
        Me.PopupMenuMailen.Name = "PopupMenuMailen"
        Me.PopupMenuMailen.Ribbon = Me.RibbonControl1
        '
        'btnBetalen
        '
        Me.btnBetalen.Caption = "Betalen"
        Me.btnBetalen.Id = 10
        Me.btnBetalen.Name = "btnBetalen"
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "Home"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnEmailen)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnAfdrukken)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnBetalen, True)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnOp0Zetten)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnHerberekenen)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BarButtonItem1)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnAnnuleren)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnVerwijderen)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnAfdrukvoorbeeld, True)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.btnSluiten, True)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "Acties"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 807)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1172, 27)
        '
        'chkOpVertrekdatum
        '
        Me.chkOpVertrekdatum.Location = New System.Drawing.Point(207, 31)
        Me.chkOpVertrekdatum.MenuManager = Me.RibbonControl1
        Me.chkOpVertrekdatum.Name = "chkOpVertrekdatum"
        Me.chkOpVertrekdatum.Properties.Caption = "Op vertrekdatum"
        Me.chkOpVertrekdatum.Size = New System.Drawing.Size(115, 20)
        Me.chkOpVertrekdatum.TabIndex = 7
        '
        'lblVoorschotLabel
        '
        Me.lblVoorschotLabel.Location = New System.Drawing.Point(24, 111)
        Me.lblVoorschotLabel.Name = "lblVoorschotLabel"
        Me.lblVoorschotLabel.Size = New System.Drawing.Size(52, 13)
        Me.lblVoorschotLabel.TabIndex = 6
        Me.lblVoorschotLabel.Text = "Voorschot:"
        '
        'txtVoorschot
        '
        Me.txtVoorschot.Location = New System.Drawing.Point(82, 108)
        Me.txtVoorschot.MenuManager = Me.RibbonControl1
        Me.txtVoorschot.Name = "txtVoorschot"
        Me.txtVoorschot.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtVoorschot.Properties.EditValueChangedDelay = 500
        Me.txtVoorschot.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtVoorschot.Properties.Mask.EditMask = "c"
        Me.txtVoorschot.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtVoorschot.Properties.Precision = 2
        Me.txtVoorschot.Size = New System.Drawing.Size(103, 20)
        Me.txtVoorschot.TabIndex = 5
        '
        'chkVoorschotten
        '
        Me.chkVoorschotten.Location = New System.Drawing.Point(82, 83)
        Me.chkVoorschotten.MenuManager = Me.RibbonControl1
        Me.chkVoorschotten.Name = "chkVoorschotten"
        Me.chkVoorschotten.Properties.Caption = "Voorschotten verrekenen"
        Me.chkVoorschotten.Size = New System.Drawing.Size(149, 20)
        Me.chkVoorschotten.TabIndex = 4
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(16, 60)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "Tot en met:"
        '
        'TotEnMet
        '
        Me.TotEnMet.EditValue = Nothing
        Me.TotEnMet.Location = New System.Drawing.Point(82, 57)
        Me.TotEnMet.Name = "TotEnMet"
        Me.TotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.TotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.TotEnMet.TabIndex = 2
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(16, 34)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Vanaf:"
        '
        'Vanaf
        '
        Me.Vanaf.EditValue = Nothing
        Me.Vanaf.Location = New System.Drawing.Point(82, 31)
        Me.Vanaf.Name = "Vanaf"
        Me.Vanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Vanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.Vanaf.Size = New System.Drawing.Size(100, 20)
        Me.Vanaf.TabIndex = 0
        '
        'gridFacturen
        '
        Me.gridFacturen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridFacturen.Location = New System.Drawing.Point(0, 0)
        Me.gridFacturen.MainView = Me.GridViewFacturen
        Me.gridFacturen.Name = "gridFacturen"
        Me.gridFacturen.Size = New System.Drawing.Size(1152, 373)
        Me.gridFacturen.TabIndex = 1
        Me.gridFacturen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewFacturen})
        '
        'GridViewFacturen
        '
        Me.GridViewFacturen.DetailHeight = 239
        Me.GridViewFacturen.FixedLineWidth = 1
        Me.GridViewFacturen.GridControl = Me.gridFacturen
        Me.GridViewFacturen.Name = "GridViewFacturen"
        Me.GridViewFacturen.OptionsBehavior.Editable = False
        Me.GridViewFacturen.OptionsBehavior.ReadOnly = True
        Me.GridViewFacturen.OptionsDetail.AllowZoomDetail = False
        Me.GridViewFacturen.OptionsView.ColumnAutoWidth = False
        Me.GridViewFacturen.OptionsView.ShowDetailButtons = False
        Me.GridViewFacturen.OptionsView.ShowGroupPanel = False
        Me.GridViewFacturen.OptionsView.ShowViewCaption = True
        Me.GridViewFacturen.ViewCaption = "Huuropbrengsten"
        '
        'GridFacturenVerrekenen
        '
        Me.GridFacturenVerrekenen.Dock = System.Windows.Forms.DockStyle.Left
        Me.GridFacturenVerrekenen.Location = New System.Drawing.Point(0, 0)
        Me.GridFacturenVerrekenen.MainView = Me.GridViewFacturenVerrekenen
        Me.GridFacturenVerrekenen.Name = "GridFacturenVerrekenen"
        Me.GridFacturenVerrekenen.Size = New System.Drawing.Size(551, 148)
        Me.GridFacturenVerrekenen.TabIndex = 2
        Me.GridFacturenVerrekenen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewFacturenVerrekenen})
        '
        'GridViewFacturenVerrekenen
        '
        Me.GridViewFacturenVerrekenen.DetailHeight = 239
        Me.GridViewFacturenVerrekenen.FixedLineWidth = 1
        Me.GridViewFacturenVerrekenen.GridControl = Me.GridFacturenVerrekenen
        Me.GridViewFacturenVerrekenen.Name = "GridViewFacturenVerrekenen"
        Me.GridViewFacturenVerrekenen.OptionsDetail.AllowZoomDetail = False
        Me.GridViewFacturenVerrekenen.OptionsView.ColumnAutoWidth = False
        Me.GridViewFacturenVerrekenen.OptionsView.ShowDetailButtons = False
        Me.GridViewFacturenVerrekenen.OptionsView.ShowGroupPanel = False
        Me.GridViewFacturenVerrekenen.OptionsView.ShowViewCaption = True
        Me.GridViewFacturenVerrekenen.ViewCaption = "Te verrekenen facturen"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.ActAsDropDown = True
        Me.BarButtonItem2.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.BarButtonItem2.Caption = "Afdrukken && Opslaan"
        Me.BarButtonItem2.DropDownControl = Me.PopupMenuAfdrukken
        Me.BarButtonItem2.Id = 2
        Me.BarButtonItem2.Name = "BarButtonItem2"
        Me.BarButtonItem2.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.ActAsDropDown = True
        Me.BarButtonItem3.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.BarButtonItem3.Caption = "Afdrukken && Opslaan"
        Me.BarButtonItem3.DropDownControl = Me.PopupMenuAfdrukken
        Me.BarButtonItem3.Id = 2
        Me.BarButtonItem3.Name = "BarButtonItem3"
        Me.BarButtonItem3.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(12, 271)
        Me.SplitContainerControl1.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.gridFacturen)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.GridControl1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.GridFacturenVerrekenen)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1152, 531)
        Me.SplitContainerControl1.SplitterPosition = 148
        Me.SplitContainerControl1.TabIndex = 5
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(551, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(601, 148)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 239
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsDetail.AllowZoomDetail = False
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowDetailButtons = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowViewCaption = True
        Me.GridView1.ViewCaption = "Extra verrekeningen"
        '
        'txtFactuurdatum
        '
        Me.txtFactuurdatum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFactuurdatum.EditValue = Nothing
        Me.txtFactuurdatum.Location = New System.Drawing.Point(290, 108)
        Me.txtFactuurdatum.Name = "txtFactuurdatum"
        Me.txtFactuurdatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtFactuurdatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtFactuurdatum.Size = New System.Drawing.Size(100, 20)
        Me.txtFactuurdatum.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(206, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Factuurdatum:"
        '
        'frmEindafrekening
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1172, 834)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.GroupControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("frmEindafrekening.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmEindafrekening"
        Me.Text = "Eindafrekening eigenaar"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.dtVoorschotTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVoorschotTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInclAnnuleringen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuVoorbeeld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuAfdrukken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenuMailen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpVertrekdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVoorschot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVoorschotten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Vanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridFacturen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewFacturen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridFacturenVerrekenen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewFacturenVerrekenen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Vanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents gridFacturen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewFacturen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents btnAfdrukvoorbeeld As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAfdrukken As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnAnnuleren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents btnVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSluiten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnHerberekenen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnOp0Zetten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenuVoorbeeld As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PopupMenuAfdrukken As DevExpress.XtraBars.PopupMenu
    Friend WithEvents lblVoorschotLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVoorschot As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents chkVoorschotten As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GridFacturenVerrekenen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewFacturenVerrekenen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnEmailen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PopupMenuMailen As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents chkOpVertrekdatum As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkInclAnnuleringen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents dtVoorschotTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblTotEnMet As System.Windows.Forms.Label
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents btnBetalen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents txtFactuurdatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label4 As Label
End Class
