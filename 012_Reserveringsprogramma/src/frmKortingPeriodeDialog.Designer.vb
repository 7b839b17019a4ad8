<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKortingperiodeDialog
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKortingperiodeDialog))
        Me.frmKortingperiodeDialog_Fill_Panel = New DevExpress.XtraEditors.PanelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabBoekPerioden = New DevExpress.XtraTab.XtraTabPage()
        Me.chkBoekingperioden = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.tabPrijzen = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.txtMidweeklangPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKortweekendZaPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtPerPeriode = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.txtWeekend = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.chkAfronden = New DevExpress.XtraEditors.CheckEdit()
        Me.txtPercentage = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDagPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKortWeekendPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.txtMidWeekPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtWeekPrijs = New DevExpress.XtraEditors.CalcEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.tabAankomstdagen = New DevExpress.XtraTab.XtraTabPage()
        Me.chkAankomstdagen = New DevExpress.XtraEditors.CheckedListBoxControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.lblMinaantalPersonen = New DevExpress.XtraEditors.LabelControl()
        Me.txtMinAantalNachten = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.chkNietInbegrepen = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.frmKortingperiodeDialog_Fill_Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmKortingperiodeDialog_Fill_Panel.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabBoekPerioden.SuspendLayout()
        CType(Me.chkBoekingperioden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPrijzen.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtMidweeklangPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKortweekendZaPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerPeriode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeekend.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAfronden.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPercentage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDagPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKortWeekendPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMidWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAankomstdagen.SuspendLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMet.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanaf.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNietInbegrepen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmKortingperiodeDialog_Fill_Panel
        '
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.XtraTabControl1)
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.btnCancel)
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.btnOk)
        Me.frmKortingperiodeDialog_Fill_Panel.Controls.Add(Me.GroupControl3)
        Me.frmKortingperiodeDialog_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmKortingperiodeDialog_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmKortingperiodeDialog_Fill_Panel.Location = New System.Drawing.Point(0, 0)
        Me.frmKortingperiodeDialog_Fill_Panel.Name = "frmKortingperiodeDialog_Fill_Panel"
        Me.frmKortingperiodeDialog_Fill_Panel.Size = New System.Drawing.Size(590, 430)
        Me.frmKortingperiodeDialog_Fill_Panel.TabIndex = 0
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Location = New System.Drawing.Point(7, 95)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabBoekPerioden
        Me.XtraTabControl1.Size = New System.Drawing.Size(571, 290)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabBoekPerioden, Me.tabPrijzen, Me.tabAankomstdagen})
        '
        'tabBoekPerioden
        '
        Me.tabBoekPerioden.Controls.Add(Me.chkBoekingperioden)
        Me.tabBoekPerioden.Controls.Add(Me.LabelControl13)
        Me.tabBoekPerioden.Image = My.Resources.Resources.gantt_chart
        Me.tabBoekPerioden.Name = "tabBoekPerioden"
        Me.tabBoekPerioden.Size = New System.Drawing.Size(565, 259)
        Me.tabBoekPerioden.Text = "Boekbare perioden"
        '
        'chkBoekingperioden
        '
        Me.chkBoekingperioden.CheckOnClick = True
        Me.chkBoekingperioden.ItemHeight = 20
        Me.chkBoekingperioden.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Nacht"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", "Kort weekend (vr-zo)"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", "Kort weekend (za-ma)"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Weekend (vr-ma)"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Midweek (ma-vr)"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("128", "Lange midweek (ma-za)"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", "Week"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", "Periode")})
        Me.chkBoekingperioden.Location = New System.Drawing.Point(8, 34)
        Me.chkBoekingperioden.MultiColumn = True
        Me.chkBoekingperioden.Name = "chkBoekingperioden"
        Me.chkBoekingperioden.Size = New System.Drawing.Size(317, 222)
        Me.chkBoekingperioden.TabIndex = 2
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(9, 15)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(316, 13)
        Me.LabelControl13.TabIndex = 3
        Me.LabelControl13.Text = "Zet een vinkje voor de periodes die boekbaar zijn in deze periode."
        '
        'tabPrijzen
        '
        Me.tabPrijzen.Controls.Add(Me.GroupControl1)
        Me.tabPrijzen.Image = My.Resources.Resources.currency_euro
        Me.tabPrijzen.Name = "tabPrijzen"
        Me.tabPrijzen.Size = New System.Drawing.Size(565, 259)
        Me.tabPrijzen.Text = "Prijzen"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.chkNietInbegrepen)
        Me.GroupControl1.Controls.Add(Me.txtMidweeklangPrijs)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.txtKortweekendZaPrijs)
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Controls.Add(Me.txtPerPeriode)
        Me.GroupControl1.Controls.Add(Me.LabelControl16)
        Me.GroupControl1.Controls.Add(Me.txtWeekend)
        Me.GroupControl1.Controls.Add(Me.LabelControl14)
        Me.GroupControl1.Controls.Add(Me.chkAfronden)
        Me.GroupControl1.Controls.Add(Me.txtPercentage)
        Me.GroupControl1.Controls.Add(Me.LabelControl11)
        Me.GroupControl1.Controls.Add(Me.txtDagPrijs)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.txtKortWeekendPrijs)
        Me.GroupControl1.Controls.Add(Me.LabelControl8)
        Me.GroupControl1.Controls.Add(Me.txtMidWeekPrijs)
        Me.GroupControl1.Controls.Add(Me.LabelControl9)
        Me.GroupControl1.Controls.Add(Me.txtWeekPrijs)
        Me.GroupControl1.Controls.Add(Me.LabelControl10)
        Me.GroupControl1.Location = New System.Drawing.Point(8, 7)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(546, 245)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Prijzen voor deze periode"
        '
        'txtMidweeklangPrijs
        '
        Me.txtMidweeklangPrijs.Location = New System.Drawing.Point(432, 77)
        Me.txtMidweeklangPrijs.Name = "txtMidweeklangPrijs"
        Me.txtMidweeklangPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMidweeklangPrijs.Properties.Mask.EditMask = "c"
        Me.txtMidweeklangPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtMidweeklangPrijs.Size = New System.Drawing.Size(96, 20)
        Me.txtMidweeklangPrijs.TabIndex = 18
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(279, 80)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(93, 13)
        Me.LabelControl5.TabIndex = 17
        Me.LabelControl5.Text = "Per lange midweek:"
        '
        'txtKortweekendZaPrijs
        '
        Me.txtKortweekendZaPrijs.Location = New System.Drawing.Point(161, 101)
        Me.txtKortweekendZaPrijs.Name = "txtKortweekendZaPrijs"
        Me.txtKortweekendZaPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtKortweekendZaPrijs.Properties.Mask.EditMask = "c"
        Me.txtKortweekendZaPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKortweekendZaPrijs.Size = New System.Drawing.Size(92, 20)
        Me.txtKortweekendZaPrijs.TabIndex = 16
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(10, 105)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(110, 13)
        Me.LabelControl4.TabIndex = 15
        Me.LabelControl4.Text = "Per kort weekend (za):"
        '
        'txtPerPeriode
        '
        Me.txtPerPeriode.Location = New System.Drawing.Point(432, 128)
        Me.txtPerPeriode.Name = "txtPerPeriode"
        Me.txtPerPeriode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtPerPeriode.Properties.Mask.EditMask = "c"
        Me.txtPerPeriode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPerPeriode.Size = New System.Drawing.Size(96, 20)
        Me.txtPerPeriode.TabIndex = 14
        '
        'LabelControl16
        '
        Me.LabelControl16.Location = New System.Drawing.Point(281, 131)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl16.TabIndex = 13
        Me.LabelControl16.Text = "Per periode:"
        '
        'txtWeekend
        '
        Me.txtWeekend.Location = New System.Drawing.Point(161, 127)
        Me.txtWeekend.Name = "txtWeekend"
        Me.txtWeekend.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtWeekend.Properties.Mask.EditMask = "c"
        Me.txtWeekend.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtWeekend.Size = New System.Drawing.Size(92, 20)
        Me.txtWeekend.TabIndex = 12
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(10, 131)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl14.TabIndex = 11
        Me.LabelControl14.Text = "Per weekend:"
        '
        'chkAfronden
        '
        Me.chkAfronden.Location = New System.Drawing.Point(275, 25)
        Me.chkAfronden.Name = "chkAfronden"
        Me.chkAfronden.Properties.Caption = "Bedragen afronden op gehele getallen"
        Me.chkAfronden.Size = New System.Drawing.Size(206, 19)
        Me.chkAfronden.TabIndex = 2
        '
        'txtPercentage
        '
        Me.txtPercentage.Location = New System.Drawing.Point(161, 24)
        Me.txtPercentage.Name = "txtPercentage"
        Me.txtPercentage.Properties.Mask.EditMask = "P"
        Me.txtPercentage.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtPercentage.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPercentage.Size = New System.Drawing.Size(92, 20)
        Me.txtPercentage.TabIndex = 1
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(10, 28)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl11.TabIndex = 0
        Me.LabelControl11.Text = "Kortingspercentage:"
        '
        'txtDagPrijs
        '
        Me.txtDagPrijs.Location = New System.Drawing.Point(161, 50)
        Me.txtDagPrijs.Name = "txtDagPrijs"
        Me.txtDagPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtDagPrijs.Properties.Mask.EditMask = "c"
        Me.txtDagPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtDagPrijs.Size = New System.Drawing.Size(92, 20)
        Me.txtDagPrijs.TabIndex = 4
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(10, 54)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl7.TabIndex = 3
        Me.LabelControl7.Text = "Per dag:"
        '
        'txtKortWeekendPrijs
        '
        Me.txtKortWeekendPrijs.Location = New System.Drawing.Point(161, 76)
        Me.txtKortWeekendPrijs.Name = "txtKortWeekendPrijs"
        Me.txtKortWeekendPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtKortWeekendPrijs.Properties.Mask.EditMask = "c"
        Me.txtKortWeekendPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKortWeekendPrijs.Size = New System.Drawing.Size(92, 20)
        Me.txtKortWeekendPrijs.TabIndex = 8
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(10, 80)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(109, 13)
        Me.LabelControl8.TabIndex = 7
        Me.LabelControl8.Text = "Per kort weekend (vr):"
        '
        'txtMidWeekPrijs
        '
        Me.txtMidWeekPrijs.Location = New System.Drawing.Point(432, 50)
        Me.txtMidWeekPrijs.Name = "txtMidWeekPrijs"
        Me.txtMidWeekPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtMidWeekPrijs.Properties.Mask.EditMask = "c"
        Me.txtMidWeekPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtMidWeekPrijs.Size = New System.Drawing.Size(96, 20)
        Me.txtMidWeekPrijs.TabIndex = 6
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(279, 53)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl9.TabIndex = 5
        Me.LabelControl9.Text = "Per midweek:"
        '
        'txtWeekPrijs
        '
        Me.txtWeekPrijs.Location = New System.Drawing.Point(432, 102)
        Me.txtWeekPrijs.Name = "txtWeekPrijs"
        Me.txtWeekPrijs.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtWeekPrijs.Properties.Mask.EditMask = "c"
        Me.txtWeekPrijs.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtWeekPrijs.Size = New System.Drawing.Size(96, 20)
        Me.txtWeekPrijs.TabIndex = 10
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(281, 105)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl10.TabIndex = 9
        Me.LabelControl10.Text = "Per week:"
        '
        'tabAankomstdagen
        '
        Me.tabAankomstdagen.Controls.Add(Me.chkAankomstdagen)
        Me.tabAankomstdagen.Controls.Add(Me.LabelControl12)
        Me.tabAankomstdagen.Image = My.Resources.Resources.calendar_7
        Me.tabAankomstdagen.Name = "tabAankomstdagen"
        Me.tabAankomstdagen.Size = New System.Drawing.Size(565, 259)
        Me.tabAankomstdagen.Text = "Aankomstdagen"
        '
        'chkAankomstdagen
        '
        Me.chkAankomstdagen.CheckOnClick = True
        Me.chkAankomstdagen.ItemHeight = 20
        Me.chkAankomstdagen.Items.AddRange(New DevExpress.XtraEditors.Controls.CheckedListBoxItem() {New DevExpress.XtraEditors.Controls.CheckedListBoxItem("1", "Maandag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("2", "Dinsdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("4", "Woensdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("8", "Donderdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("16", "Vrijdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("32", "Zaterdag"), New DevExpress.XtraEditors.Controls.CheckedListBoxItem("64", "Zondag")})
        Me.chkAankomstdagen.Location = New System.Drawing.Point(8, 34)
        Me.chkAankomstdagen.Name = "chkAankomstdagen"
        Me.chkAankomstdagen.Size = New System.Drawing.Size(424, 222)
        Me.chkAankomstdagen.TabIndex = 0
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(9, 15)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(305, 13)
        Me.LabelControl12.TabIndex = 1
        Me.LabelControl12.Text = "Zet een vinkje voor de dagen waarop gasten kunnen arriveren."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(503, 391)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Annuleren"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(422, 391)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "&Ok"
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.lblMinaantalPersonen)
        Me.GroupControl3.Controls.Add(Me.txtMinAantalNachten)
        Me.GroupControl3.Controls.Add(Me.LabelControl3)
        Me.GroupControl3.Controls.Add(Me.txtTotEnMet)
        Me.GroupControl3.Controls.Add(Me.LabelControl2)
        Me.GroupControl3.Controls.Add(Me.txtVanaf)
        Me.GroupControl3.Controls.Add(Me.LabelControl1)
        Me.GroupControl3.Location = New System.Drawing.Point(7, 5)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(571, 85)
        Me.GroupControl3.TabIndex = 0
        Me.GroupControl3.Text = "Periode"
        '
        'lblMinaantalPersonen
        '
        Me.lblMinaantalPersonen.Location = New System.Drawing.Point(371, 32)
        Me.lblMinaantalPersonen.Name = "lblMinaantalPersonen"
        Me.lblMinaantalPersonen.Size = New System.Drawing.Size(99, 13)
        Me.lblMinaantalPersonen.TabIndex = 5
        Me.lblMinaantalPersonen.Text = "Min. aantal nachten:"
        '
        'txtMinAantalNachten
        '
        Me.txtMinAantalNachten.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinAantalNachten.Location = New System.Drawing.Point(496, 29)
        Me.txtMinAantalNachten.Name = "txtMinAantalNachten"
        Me.txtMinAantalNachten.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtMinAantalNachten.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtMinAantalNachten.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtMinAantalNachten.Properties.Mask.EditMask = "[0-9]+"
        Me.txtMinAantalNachten.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtMinAantalNachten.Size = New System.Drawing.Size(48, 20)
        Me.txtMinAantalNachten.TabIndex = 6
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(189, 58)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(158, 13)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "(Vertrekdag niet mee selecteren)"
        '
        'txtTotEnMet
        '
        Me.txtTotEnMet.EditValue = Nothing
        Me.txtTotEnMet.Location = New System.Drawing.Point(83, 55)
        Me.txtTotEnMet.Name = "txtTotEnMet"
        Me.txtTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTotEnMet.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.txtTotEnMet.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(10, 58)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(20, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Tot:"
        '
        'txtVanaf
        '
        Me.txtVanaf.EditValue = Nothing
        Me.txtVanaf.Location = New System.Drawing.Point(83, 29)
        Me.txtVanaf.Name = "txtVanaf"
        Me.txtVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtVanaf.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtVanaf.Size = New System.Drawing.Size(100, 20)
        Me.txtVanaf.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(10, 32)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Van:"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl6.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LabelControl6.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.LabelControl6.Location = New System.Drawing.Point(190, 179)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(305, 47)
        Me.LabelControl6.TabIndex = 20
        Me.LabelControl6.Text = "Kort weekend- en lange midweekprijs alleen toepassen indien exact die periode wor" &
    "dt geboekt. (Niet ingebrepen in periode)"
        '
        'chkNietInbegrepen
        '
        Me.chkNietInbegrepen.Location = New System.Drawing.Point(159, 177)
        Me.chkNietInbegrepen.Name = "chkNietInbegrepen"
        Me.chkNietInbegrepen.Properties.AutoHeight = False
        Me.chkNietInbegrepen.Properties.Caption = ""
        Me.chkNietInbegrepen.Size = New System.Drawing.Size(188, 20)
        Me.chkNietInbegrepen.TabIndex = 19
        '
        'frmKortingperiodeDialog
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(590, 430)
        Me.Controls.Add(Me.frmKortingperiodeDialog_Fill_Panel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKortingperiodeDialog"
        Me.Text = "Boekingsperiode beheren"
        CType(Me.frmKortingperiodeDialog_Fill_Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmKortingperiodeDialog_Fill_Panel.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabBoekPerioden.ResumeLayout(False)
        Me.tabBoekPerioden.PerformLayout()
        CType(Me.chkBoekingperioden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPrijzen.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtMidweeklangPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKortweekendZaPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerPeriode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeekend.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAfronden.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDagPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKortWeekendPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMidWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeekPrijs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAankomstdagen.ResumeLayout(False)
        Me.tabAankomstdagen.PerformLayout()
        CType(Me.chkAankomstdagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.txtMinAantalNachten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMet.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanaf.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNietInbegrepen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frmKortingperiodeDialog_Fill_Panel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtPercentage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDagPrijs As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKortWeekendPrijs As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMidWeekPrijs As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtWeekPrijs As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkAfronden As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabPrijzen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabAankomstdagen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkAankomstdagen As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabBoekPerioden As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents chkBoekingperioden As DevExpress.XtraEditors.CheckedListBoxControl
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtWeekend As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPerPeriode As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMidweeklangPrijs As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKortweekendZaPrijs As DevExpress.XtraEditors.CalcEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMinaantalPersonen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMinAantalNachten As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkNietInbegrepen As DevExpress.XtraEditors.CheckEdit
End Class
