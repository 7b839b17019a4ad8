<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchEindafrekening
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If _mandrillController IsNot Nothing Then
            _mandrillController.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatchEindafrekening))
        Me.grpSelectie = New DevExpress.XtraEditors.GroupControl()
        Me.txtTotEnMetOverzicht = New DevExpress.XtraEditors.DateEdit()
        Me.txtVanafOverzicht = New DevExpress.XtraEditors.DateEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkOverzicht = New DevExpress.XtraEditors.CheckEdit()
        Me.txtTotEnMetFactuurdatum = New DevExpress.XtraEditors.DateEdit()
        Me.txtVanafFactuurdatum = New DevExpress.XtraEditors.DateEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkNietNegatief = New DevExpress.XtraEditors.CheckEdit()
        Me.dtVoorschotTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkInclAnnuleringen = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOpVertrekdatum = New DevExpress.XtraEditors.CheckEdit()
        Me.lblVerrekenen = New System.Windows.Forms.Label()
        Me.chkOpenstaandeFacturen = New DevExpress.XtraEditors.CheckEdit()
        Me.chkVoorschotten = New DevExpress.XtraEditors.CheckEdit()
        Me.dtTotEnMet = New DevExpress.XtraEditors.DateEdit()
        Me.dtVanaf = New DevExpress.XtraEditors.DateEdit()
        Me.lblTotEnMet = New System.Windows.Forms.Label()
        Me.lblVanaf = New System.Windows.Forms.Label()
        Me.GridEigenaren = New DevExpress.XtraGrid.GridControl()
        Me.GridViewEigenaren = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.grpEindafrekeningVoorbeeld = New DevExpress.XtraEditors.GroupControl()
        Me.txtFactuurdatum = New DevExpress.XtraEditors.DateEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.grpTotalen = New DevExpress.XtraEditors.GroupControl()
        Me.lblAfTeDragenLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblTeVerrekenenLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblVorigeVoorschottenLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblVoorschotLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblProvisieLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblTotaalomzetLabel = New DevExpress.XtraEditors.LabelControl()
        Me.lblTeVerrekenen = New DevExpress.XtraEditors.LabelControl()
        Me.lblVoorschot = New DevExpress.XtraEditors.LabelControl()
        Me.lblVorigeVoorshotten = New DevExpress.XtraEditors.LabelControl()
        Me.lblProvisie = New DevExpress.XtraEditors.LabelControl()
        Me.lblTotaalOmzet = New DevExpress.XtraEditors.LabelControl()
        Me.lblAfTeDragenOmzet = New DevExpress.XtraEditors.LabelControl()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.GridFacturenVerrekenen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewFacturenVerrekenen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btnProefzending = New DevExpress.XtraEditors.SimpleButton()
        Me.gridFacturen = New DevExpress.XtraGrid.GridControl()
        Me.GridViewFacturen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btnVerzenden = New DevExpress.XtraEditors.SimpleButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.chkAlleenOverzicht = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.grpSelectie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectie.SuspendLayout()
        CType(Me.txtTotEnMetOverzicht.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMetOverzicht.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanafOverzicht.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanafOverzicht.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOverzicht.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMetFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotEnMetFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanafFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVanafFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNietNegatief.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVoorschotTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVoorschotTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInclAnnuleringen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpVertrekdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpenstaandeFacturen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVoorschotten.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtVanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEigenaren, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewEigenaren, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpEindafrekeningVoorbeeld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEindafrekeningVoorbeeld.SuspendLayout()
        CType(Me.txtFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpTotalen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTotalen.SuspendLayout()
        CType(Me.GridFacturenVerrekenen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewFacturenVerrekenen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridFacturen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewFacturen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.chkAlleenOverzicht.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSelectie
        '
        Me.grpSelectie.Controls.Add(Me.txtTotEnMetOverzicht)
        Me.grpSelectie.Controls.Add(Me.txtVanafOverzicht)
        Me.grpSelectie.Controls.Add(Me.Label5)
        Me.grpSelectie.Controls.Add(Me.Label6)
        Me.grpSelectie.Controls.Add(Me.chkOverzicht)
        Me.grpSelectie.Controls.Add(Me.txtTotEnMetFactuurdatum)
        Me.grpSelectie.Controls.Add(Me.txtVanafFactuurdatum)
        Me.grpSelectie.Controls.Add(Me.Label2)
        Me.grpSelectie.Controls.Add(Me.Label3)
        Me.grpSelectie.Controls.Add(Me.chkNietNegatief)
        Me.grpSelectie.Controls.Add(Me.dtVoorschotTotEnMet)
        Me.grpSelectie.Controls.Add(Me.Label1)
        Me.grpSelectie.Controls.Add(Me.chkInclAnnuleringen)
        Me.grpSelectie.Controls.Add(Me.chkOpVertrekdatum)
        Me.grpSelectie.Controls.Add(Me.lblVerrekenen)
        Me.grpSelectie.Controls.Add(Me.chkOpenstaandeFacturen)
        Me.grpSelectie.Controls.Add(Me.chkVoorschotten)
        Me.grpSelectie.Controls.Add(Me.dtTotEnMet)
        Me.grpSelectie.Controls.Add(Me.dtVanaf)
        Me.grpSelectie.Controls.Add(Me.lblTotEnMet)
        Me.grpSelectie.Controls.Add(Me.lblVanaf)
        Me.grpSelectie.Controls.Add(Me.GridEigenaren)
        Me.grpSelectie.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSelectie.Location = New System.Drawing.Point(0, 0)
        Me.grpSelectie.Name = "grpSelectie"
        Me.grpSelectie.Size = New System.Drawing.Size(1118, 270)
        Me.grpSelectie.TabIndex = 0
        Me.grpSelectie.Text = "Selectie"
        '
        'txtTotEnMetOverzicht
        '
        Me.txtTotEnMetOverzicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotEnMetOverzicht.EditValue = Nothing
        Me.txtTotEnMetOverzicht.Enabled = False
        Me.txtTotEnMetOverzicht.Location = New System.Drawing.Point(978, 239)
        Me.txtTotEnMetOverzicht.Name = "txtTotEnMetOverzicht"
        Me.txtTotEnMetOverzicht.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtTotEnMetOverzicht.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtTotEnMetOverzicht.Size = New System.Drawing.Size(100, 20)
        Me.txtTotEnMetOverzicht.TabIndex = 21
        '
        'txtVanafOverzicht
        '
        Me.txtVanafOverzicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVanafOverzicht.EditValue = Nothing
        Me.txtVanafOverzicht.Enabled = False
        Me.txtVanafOverzicht.Location = New System.Drawing.Point(978, 213)
        Me.txtVanafOverzicht.Name = "txtVanafOverzicht"
        Me.txtVanafOverzicht.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtVanafOverzicht.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtVanafOverzicht.Size = New System.Drawing.Size(100, 20)
        Me.txtVanafOverzicht.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(909, 243)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Tot en met:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(909, 217)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Vanaf:"
        '
        'chkOverzicht
        '
        Me.chkOverzicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOverzicht.Location = New System.Drawing.Point(978, 191)
        Me.chkOverzicht.Name = "chkOverzicht"
        Me.chkOverzicht.Properties.Caption = "Overzicht meesturen"
        Me.chkOverzicht.Size = New System.Drawing.Size(138, 20)
        Me.chkOverzicht.TabIndex = 17
        '
        'txtTotEnMetFactuurdatum
        '
        Me.txtTotEnMetFactuurdatum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotEnMetFactuurdatum.EditValue = Nothing
        Me.txtTotEnMetFactuurdatum.Enabled = False
        Me.txtTotEnMetFactuurdatum.Location = New System.Drawing.Point(797, 241)
        Me.txtTotEnMetFactuurdatum.Name = "txtTotEnMetFactuurdatum"
        Me.txtTotEnMetFactuurdatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtTotEnMetFactuurdatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtTotEnMetFactuurdatum.Size = New System.Drawing.Size(100, 20)
        Me.txtTotEnMetFactuurdatum.TabIndex = 16
        '
        'txtVanafFactuurdatum
        '
        Me.txtVanafFactuurdatum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVanafFactuurdatum.EditValue = Nothing
        Me.txtVanafFactuurdatum.Enabled = False
        Me.txtVanafFactuurdatum.Location = New System.Drawing.Point(797, 215)
        Me.txtVanafFactuurdatum.Name = "txtVanafFactuurdatum"
        Me.txtVanafFactuurdatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtVanafFactuurdatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtVanafFactuurdatum.Size = New System.Drawing.Size(100, 20)
        Me.txtVanafFactuurdatum.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(728, 244)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Tot en met:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(728, 218)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Vanaf:"
        '
        'chkNietNegatief
        '
        Me.chkNietNegatief.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkNietNegatief.Location = New System.Drawing.Point(797, 86)
        Me.chkNietNegatief.Name = "chkNietNegatief"
        Me.chkNietNegatief.Properties.Caption = "Geen negatieve eindafrekeningen"
        Me.chkNietNegatief.Size = New System.Drawing.Size(209, 20)
        Me.chkNietNegatief.TabIndex = 12
        '
        'dtVoorschotTotEnMet
        '
        Me.dtVoorschotTotEnMet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtVoorschotTotEnMet.EditValue = Nothing
        Me.dtVoorschotTotEnMet.Enabled = False
        Me.dtVoorschotTotEnMet.Location = New System.Drawing.Point(797, 168)
        Me.dtVoorschotTotEnMet.Name = "dtVoorschotTotEnMet"
        Me.dtVoorschotTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.dtVoorschotTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.dtVoorschotTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.dtVoorschotTotEnMet.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(728, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Tot en met:"
        '
        'chkInclAnnuleringen
        '
        Me.chkInclAnnuleringen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkInclAnnuleringen.Location = New System.Drawing.Point(797, 108)
        Me.chkInclAnnuleringen.Name = "chkInclAnnuleringen"
        Me.chkInclAnnuleringen.Properties.Caption = "Incl. Annuleringen"
        Me.chkInclAnnuleringen.Size = New System.Drawing.Size(115, 20)
        Me.chkInclAnnuleringen.TabIndex = 9
        '
        'chkOpVertrekdatum
        '
        Me.chkOpVertrekdatum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOpVertrekdatum.Location = New System.Drawing.Point(915, 33)
        Me.chkOpVertrekdatum.Name = "chkOpVertrekdatum"
        Me.chkOpVertrekdatum.Properties.Caption = "Op vertrekdatum"
        Me.chkOpVertrekdatum.Size = New System.Drawing.Size(115, 20)
        Me.chkOpVertrekdatum.TabIndex = 8
        '
        'lblVerrekenen
        '
        Me.lblVerrekenen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVerrekenen.AutoSize = True
        Me.lblVerrekenen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVerrekenen.Location = New System.Drawing.Point(794, 131)
        Me.lblVerrekenen.Name = "lblVerrekenen"
        Me.lblVerrekenen.Size = New System.Drawing.Size(73, 13)
        Me.lblVerrekenen.TabIndex = 7
        Me.lblVerrekenen.Text = "Verrekenen"
        '
        'chkOpenstaandeFacturen
        '
        Me.chkOpenstaandeFacturen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOpenstaandeFacturen.Location = New System.Drawing.Point(797, 191)
        Me.chkOpenstaandeFacturen.Name = "chkOpenstaandeFacturen"
        Me.chkOpenstaandeFacturen.Properties.Caption = "Openstaande facturen"
        Me.chkOpenstaandeFacturen.Size = New System.Drawing.Size(138, 20)
        Me.chkOpenstaandeFacturen.TabIndex = 6
        '
        'chkVoorschotten
        '
        Me.chkVoorschotten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkVoorschotten.Location = New System.Drawing.Point(796, 147)
        Me.chkVoorschotten.Name = "chkVoorschotten"
        Me.chkVoorschotten.Properties.Caption = "Voorschotten"
        Me.chkVoorschotten.Size = New System.Drawing.Size(138, 20)
        Me.chkVoorschotten.TabIndex = 5
        '
        'dtTotEnMet
        '
        Me.dtTotEnMet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtTotEnMet.EditValue = Nothing
        Me.dtTotEnMet.Location = New System.Drawing.Point(797, 60)
        Me.dtTotEnMet.Name = "dtTotEnMet"
        Me.dtTotEnMet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.dtTotEnMet.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.dtTotEnMet.Size = New System.Drawing.Size(100, 20)
        Me.dtTotEnMet.TabIndex = 4
        '
        'dtVanaf
        '
        Me.dtVanaf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtVanaf.EditValue = Nothing
        Me.dtVanaf.Location = New System.Drawing.Point(797, 33)
        Me.dtVanaf.Name = "dtVanaf"
        Me.dtVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.dtVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.dtVanaf.Size = New System.Drawing.Size(100, 20)
        Me.dtVanaf.TabIndex = 3
        '
        'lblTotEnMet
        '
        Me.lblTotEnMet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotEnMet.AutoSize = True
        Me.lblTotEnMet.Location = New System.Drawing.Point(728, 63)
        Me.lblTotEnMet.Name = "lblTotEnMet"
        Me.lblTotEnMet.Size = New System.Drawing.Size(63, 13)
        Me.lblTotEnMet.TabIndex = 2
        Me.lblTotEnMet.Text = "Tot en met:"
        '
        'lblVanaf
        '
        Me.lblVanaf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVanaf.AutoSize = True
        Me.lblVanaf.Location = New System.Drawing.Point(728, 36)
        Me.lblVanaf.Name = "lblVanaf"
        Me.lblVanaf.Size = New System.Drawing.Size(39, 13)
        Me.lblVanaf.TabIndex = 1
        Me.lblVanaf.Text = "Vanaf:"
        '
        'GridEigenaren
        '
        Me.GridEigenaren.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEigenaren.Location = New System.Drawing.Point(5, 23)
        Me.GridEigenaren.MainView = Me.GridViewEigenaren
        Me.GridEigenaren.Name = "GridEigenaren"
        Me.GridEigenaren.Size = New System.Drawing.Size(717, 213)
        Me.GridEigenaren.TabIndex = 0
        Me.GridEigenaren.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewEigenaren})
        '
        'GridViewEigenaren
        '
        Me.GridViewEigenaren.GridControl = Me.GridEigenaren
        Me.GridViewEigenaren.Name = "GridViewEigenaren"
        Me.GridViewEigenaren.OptionsBehavior.Editable = False
        Me.GridViewEigenaren.OptionsSelection.MultiSelect = True
        Me.GridViewEigenaren.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridViewEigenaren.OptionsView.ColumnAutoWidth = False
        '
        'grpEindafrekeningVoorbeeld
        '
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.SimpleButton1)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.chkAlleenOverzicht)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.txtFactuurdatum)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.Label4)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.grpTotalen)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.btnAnnuleren)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.GridFacturenVerrekenen)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.btnProefzending)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.gridFacturen)
        Me.grpEindafrekeningVoorbeeld.Controls.Add(Me.btnVerzenden)
        Me.grpEindafrekeningVoorbeeld.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEindafrekeningVoorbeeld.Location = New System.Drawing.Point(0, 0)
        Me.grpEindafrekeningVoorbeeld.Name = "grpEindafrekeningVoorbeeld"
        Me.grpEindafrekeningVoorbeeld.Size = New System.Drawing.Size(1118, 412)
        Me.grpEindafrekeningVoorbeeld.TabIndex = 1
        Me.grpEindafrekeningVoorbeeld.Text = "Eindafrekening voorbeeld"
        '
        'txtFactuurdatum
        '
        Me.txtFactuurdatum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFactuurdatum.EditValue = Nothing
        Me.txtFactuurdatum.Location = New System.Drawing.Point(667, 380)
        Me.txtFactuurdatum.Name = "txtFactuurdatum"
        Me.txtFactuurdatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtFactuurdatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Clear)})
        Me.txtFactuurdatum.Size = New System.Drawing.Size(100, 20)
        Me.txtFactuurdatum.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(583, 382)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Factuurdatum:"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(5, 377)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(197, 23)
        Me.SimpleButton1.TabIndex = 5
        Me.SimpleButton1.Text = "Laatste afrekening nogmaals mailen"
        Me.SimpleButton1.Visible = False
        '
        'grpTotalen
        '
        Me.grpTotalen.Controls.Add(Me.lblAfTeDragenLabel)
        Me.grpTotalen.Controls.Add(Me.lblTeVerrekenenLabel)
        Me.grpTotalen.Controls.Add(Me.lblVorigeVoorschottenLabel)
        Me.grpTotalen.Controls.Add(Me.lblVoorschotLabel)
        Me.grpTotalen.Controls.Add(Me.lblProvisieLabel)
        Me.grpTotalen.Controls.Add(Me.lblTotaalomzetLabel)
        Me.grpTotalen.Controls.Add(Me.lblTeVerrekenen)
        Me.grpTotalen.Controls.Add(Me.lblVoorschot)
        Me.grpTotalen.Controls.Add(Me.lblVorigeVoorshotten)
        Me.grpTotalen.Controls.Add(Me.lblProvisie)
        Me.grpTotalen.Controls.Add(Me.lblTotaalOmzet)
        Me.grpTotalen.Controls.Add(Me.lblAfTeDragenOmzet)
        Me.grpTotalen.Location = New System.Drawing.Point(5, 30)
        Me.grpTotalen.Name = "grpTotalen"
        Me.grpTotalen.Size = New System.Drawing.Size(355, 145)
        Me.grpTotalen.TabIndex = 6
        Me.grpTotalen.Text = "Totalen"
        '
        'lblAfTeDragenLabel
        '
        Me.lblAfTeDragenLabel.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAfTeDragenLabel.Appearance.Options.UseFont = True
        Me.lblAfTeDragenLabel.Appearance.Options.UseTextOptions = True
        Me.lblAfTeDragenLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblAfTeDragenLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblAfTeDragenLabel.Location = New System.Drawing.Point(14, 124)
        Me.lblAfTeDragenLabel.Name = "lblAfTeDragenLabel"
        Me.lblAfTeDragenLabel.Size = New System.Drawing.Size(128, 13)
        Me.lblAfTeDragenLabel.TabIndex = 17
        Me.lblAfTeDragenLabel.Text = "Af te dragen:"
        '
        'lblTeVerrekenenLabel
        '
        Me.lblTeVerrekenenLabel.Appearance.Options.UseTextOptions = True
        Me.lblTeVerrekenenLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblTeVerrekenenLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTeVerrekenenLabel.Location = New System.Drawing.Point(14, 105)
        Me.lblTeVerrekenenLabel.Name = "lblTeVerrekenenLabel"
        Me.lblTeVerrekenenLabel.Size = New System.Drawing.Size(128, 13)
        Me.lblTeVerrekenenLabel.TabIndex = 16
        Me.lblTeVerrekenenLabel.Text = "Te verrekenen:"
        '
        'lblVorigeVoorschottenLabel
        '
        Me.lblVorigeVoorschottenLabel.Appearance.Options.UseTextOptions = True
        Me.lblVorigeVoorschottenLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblVorigeVoorschottenLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblVorigeVoorschottenLabel.Location = New System.Drawing.Point(14, 86)
        Me.lblVorigeVoorschottenLabel.Name = "lblVorigeVoorschottenLabel"
        Me.lblVorigeVoorschottenLabel.Size = New System.Drawing.Size(128, 13)
        Me.lblVorigeVoorschottenLabel.TabIndex = 15
        Me.lblVorigeVoorschottenLabel.Text = "Vorige voorschotten:"
        '
        'lblVoorschotLabel
        '
        Me.lblVoorschotLabel.Appearance.Options.UseTextOptions = True
        Me.lblVoorschotLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblVoorschotLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblVoorschotLabel.Location = New System.Drawing.Point(14, 67)
        Me.lblVoorschotLabel.Name = "lblVoorschotLabel"
        Me.lblVoorschotLabel.Size = New System.Drawing.Size(128, 13)
        Me.lblVoorschotLabel.TabIndex = 14
        Me.lblVoorschotLabel.Text = "Voorschot:"
        '
        'lblProvisieLabel
        '
        Me.lblProvisieLabel.Appearance.Options.UseTextOptions = True
        Me.lblProvisieLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblProvisieLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblProvisieLabel.Location = New System.Drawing.Point(14, 48)
        Me.lblProvisieLabel.Name = "lblProvisieLabel"
        Me.lblProvisieLabel.Size = New System.Drawing.Size(128, 13)
        Me.lblProvisieLabel.TabIndex = 13
        Me.lblProvisieLabel.Text = "Provisie:"
        '
        'lblTotaalomzetLabel
        '
        Me.lblTotaalomzetLabel.Appearance.Options.UseTextOptions = True
        Me.lblTotaalomzetLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblTotaalomzetLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTotaalomzetLabel.Location = New System.Drawing.Point(14, 29)
        Me.lblTotaalomzetLabel.Name = "lblTotaalomzetLabel"
        Me.lblTotaalomzetLabel.Size = New System.Drawing.Size(128, 13)
        Me.lblTotaalomzetLabel.TabIndex = 12
        Me.lblTotaalomzetLabel.Text = "Totaal omzet:"
        '
        'lblTeVerrekenen
        '
        Me.lblTeVerrekenen.Appearance.Options.UseTextOptions = True
        Me.lblTeVerrekenen.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblTeVerrekenen.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTeVerrekenen.Location = New System.Drawing.Point(148, 105)
        Me.lblTeVerrekenen.Name = "lblTeVerrekenen"
        Me.lblTeVerrekenen.Size = New System.Drawing.Size(183, 13)
        Me.lblTeVerrekenen.TabIndex = 11
        Me.lblTeVerrekenen.Text = "Te verrekenen facturen"
        '
        'lblVoorschot
        '
        Me.lblVoorschot.Appearance.Options.UseTextOptions = True
        Me.lblVoorschot.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblVoorschot.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblVoorschot.Location = New System.Drawing.Point(148, 67)
        Me.lblVoorschot.Name = "lblVoorschot"
        Me.lblVoorschot.Size = New System.Drawing.Size(183, 13)
        Me.lblVoorschot.TabIndex = 10
        Me.lblVoorschot.Text = "Voorschot"
        '
        'lblVorigeVoorshotten
        '
        Me.lblVorigeVoorshotten.Appearance.Options.UseTextOptions = True
        Me.lblVorigeVoorshotten.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblVorigeVoorshotten.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblVorigeVoorshotten.Location = New System.Drawing.Point(148, 86)
        Me.lblVorigeVoorshotten.Name = "lblVorigeVoorshotten"
        Me.lblVorigeVoorshotten.Size = New System.Drawing.Size(183, 13)
        Me.lblVorigeVoorshotten.TabIndex = 9
        Me.lblVorigeVoorshotten.Text = "Vorige voorschotten"
        '
        'lblProvisie
        '
        Me.lblProvisie.Appearance.Options.UseTextOptions = True
        Me.lblProvisie.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblProvisie.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblProvisie.Location = New System.Drawing.Point(148, 48)
        Me.lblProvisie.Name = "lblProvisie"
        Me.lblProvisie.Size = New System.Drawing.Size(183, 13)
        Me.lblProvisie.TabIndex = 7
        Me.lblProvisie.Text = "Provisie"
        '
        'lblTotaalOmzet
        '
        Me.lblTotaalOmzet.Appearance.Options.UseTextOptions = True
        Me.lblTotaalOmzet.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblTotaalOmzet.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTotaalOmzet.Location = New System.Drawing.Point(148, 29)
        Me.lblTotaalOmzet.Name = "lblTotaalOmzet"
        Me.lblTotaalOmzet.Size = New System.Drawing.Size(183, 13)
        Me.lblTotaalOmzet.TabIndex = 5
        Me.lblTotaalOmzet.Text = "Totaal omzet"
        '
        'lblAfTeDragenOmzet
        '
        Me.lblAfTeDragenOmzet.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAfTeDragenOmzet.Appearance.Options.UseFont = True
        Me.lblAfTeDragenOmzet.Appearance.Options.UseTextOptions = True
        Me.lblAfTeDragenOmzet.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblAfTeDragenOmzet.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblAfTeDragenOmzet.LineColor = System.Drawing.Color.Black
        Me.lblAfTeDragenOmzet.LineLocation = DevExpress.XtraEditors.LineLocation.Top
        Me.lblAfTeDragenOmzet.LineVisible = True
        Me.lblAfTeDragenOmzet.Location = New System.Drawing.Point(211, 124)
        Me.lblAfTeDragenOmzet.Name = "lblAfTeDragenOmzet"
        Me.lblAfTeDragenOmzet.Size = New System.Drawing.Size(120, 16)
        Me.lblAfTeDragenOmzet.TabIndex = 6
        Me.lblAfTeDragenOmzet.Text = "Af te dragen omzet"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.Location = New System.Drawing.Point(857, 377)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 4
        Me.btnAnnuleren.Text = "Annuleren"
        '
        'GridFacturenVerrekenen
        '
        Me.GridFacturenVerrekenen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridFacturenVerrekenen.Location = New System.Drawing.Point(366, 30)
        Me.GridFacturenVerrekenen.MainView = Me.GridViewFacturenVerrekenen
        Me.GridFacturenVerrekenen.Name = "GridFacturenVerrekenen"
        Me.GridFacturenVerrekenen.Size = New System.Drawing.Size(744, 145)
        Me.GridFacturenVerrekenen.TabIndex = 5
        Me.GridFacturenVerrekenen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewFacturenVerrekenen})
        '
        'GridViewFacturenVerrekenen
        '
        Me.GridViewFacturenVerrekenen.GridControl = Me.GridFacturenVerrekenen
        Me.GridViewFacturenVerrekenen.Name = "GridViewFacturenVerrekenen"
        Me.GridViewFacturenVerrekenen.OptionsDetail.AllowZoomDetail = False
        Me.GridViewFacturenVerrekenen.OptionsView.ColumnAutoWidth = False
        Me.GridViewFacturenVerrekenen.OptionsView.ShowDetailButtons = False
        Me.GridViewFacturenVerrekenen.OptionsView.ShowGroupPanel = False
        Me.GridViewFacturenVerrekenen.OptionsView.ShowViewCaption = True
        Me.GridViewFacturenVerrekenen.ViewCaption = "Te verrekenen facturen"
        '
        'btnProefzending
        '
        Me.btnProefzending.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProefzending.Location = New System.Drawing.Point(954, 377)
        Me.btnProefzending.Name = "btnProefzending"
        Me.btnProefzending.Size = New System.Drawing.Size(75, 23)
        Me.btnProefzending.TabIndex = 3
        Me.btnProefzending.Text = "Proefzending"
        '
        'gridFacturen
        '
        Me.gridFacturen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridFacturen.Location = New System.Drawing.Point(5, 181)
        Me.gridFacturen.MainView = Me.GridViewFacturen
        Me.gridFacturen.Name = "gridFacturen"
        Me.gridFacturen.Size = New System.Drawing.Size(1104, 188)
        Me.gridFacturen.TabIndex = 4
        Me.gridFacturen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewFacturen})
        '
        'GridViewFacturen
        '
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
        'btnVerzenden
        '
        Me.btnVerzenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVerzenden.Location = New System.Drawing.Point(1035, 377)
        Me.btnVerzenden.Name = "btnVerzenden"
        Me.btnVerzenden.Size = New System.Drawing.Size(75, 23)
        Me.btnVerzenden.TabIndex = 2
        Me.btnVerzenden.Text = "Verzenden"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpSelectie)
        Me.SplitContainer1.Panel1MinSize = 270
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpEindafrekeningVoorbeeld)
        Me.SplitContainer1.Size = New System.Drawing.Size(1118, 686)
        Me.SplitContainer1.SplitterDistance = 270
        Me.SplitContainer1.TabIndex = 6
        '
        'chkAlleenOverzicht
        '
        Me.chkAlleenOverzicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAlleenOverzicht.Location = New System.Drawing.Point(5, 379)
        Me.chkAlleenOverzicht.Name = "chkAlleenOverzicht"
        Me.chkAlleenOverzicht.Properties.Caption = "Alleen overzicht sturen"
        Me.chkAlleenOverzicht.Size = New System.Drawing.Size(138, 20)
        Me.chkAlleenOverzicht.TabIndex = 18
        '
        'frmBatchEindafrekening
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1118, 686)
        Me.Controls.Add(Me.SplitContainer1)
        Me.IconOptions.Icon = CType(resources.GetObject("frmBatchEindafrekening.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmBatchEindafrekening"
        Me.Text = "Batch eindafrekeningen"
        CType(Me.grpSelectie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectie.ResumeLayout(False)
        Me.grpSelectie.PerformLayout()
        CType(Me.txtTotEnMetOverzicht.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMetOverzicht.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanafOverzicht.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanafOverzicht.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverzicht.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMetFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotEnMetFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanafFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVanafFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNietNegatief.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVoorschotTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVoorschotTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInclAnnuleringen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpVertrekdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpenstaandeFacturen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVoorschotten.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTotEnMet.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTotEnMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEigenaren, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewEigenaren, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpEindafrekeningVoorbeeld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEindafrekeningVoorbeeld.ResumeLayout(False)
        Me.grpEindafrekeningVoorbeeld.PerformLayout()
        CType(Me.txtFactuurdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFactuurdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpTotalen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTotalen.ResumeLayout(False)
        CType(Me.GridFacturenVerrekenen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewFacturenVerrekenen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridFacturen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewFacturen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.chkAlleenOverzicht.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSelectie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblVerrekenen As System.Windows.Forms.Label
    Friend WithEvents chkOpenstaandeFacturen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkVoorschotten As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents dtTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents dtVanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblTotEnMet As System.Windows.Forms.Label
    Friend WithEvents lblVanaf As System.Windows.Forms.Label
    Friend WithEvents GridEigenaren As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewEigenaren As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents grpEindafrekeningVoorbeeld As DevExpress.XtraEditors.GroupControl
    Friend WithEvents grpTotalen As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblVorigeVoorshotten As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblProvisie As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTotaalOmzet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAfTeDragenOmzet As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridFacturenVerrekenen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewFacturenVerrekenen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents gridFacturen As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewFacturen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnVerzenden As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnProefzending As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblVoorschot As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTeVerrekenen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAfTeDragenLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTeVerrekenenLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblVorigeVoorschottenLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblVoorschotLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblProvisieLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTotaalomzetLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkOpVertrekdatum As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkInclAnnuleringen As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents dtVoorschotTotEnMet As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkNietNegatief As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtTotEnMetFactuurdatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtVanafFactuurdatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFactuurdatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTotEnMetOverzicht As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtVanafOverzicht As DevExpress.XtraEditors.DateEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkOverzicht As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAlleenOverzicht As DevExpress.XtraEditors.CheckEdit
End Class
