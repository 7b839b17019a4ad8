<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSepa
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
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
        Me.lblUitvoerdatum = New DevExpress.XtraEditors.LabelControl()
        Me.dtUitvoerdatum = New DevExpress.XtraEditors.DateEdit()
        Me.lblNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.txtIban = New DevExpress.XtraEditors.TextEdit()
        Me.lblIban = New DevExpress.XtraEditors.LabelControl()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.gridReserveringen = New DevExpress.XtraGrid.GridControl()
        Me.gridViewReserveringen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBic = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.dtFactuurTm = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.dtFactuurvanaf = New DevExpress.XtraEditors.DateEdit()
        Me.datumSoort = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbBetalingRegistreren = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.dtUitvoerdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtUitvoerdatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIban.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtBic.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtFactuurTm.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtFactuurTm.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtFactuurvanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtFactuurvanaf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.datumSoort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBetalingRegistreren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUitvoerdatum
        '
        Me.lblUitvoerdatum.Location = New System.Drawing.Point(26, 29)
        Me.lblUitvoerdatum.Name = "lblUitvoerdatum"
        Me.lblUitvoerdatum.Size = New System.Drawing.Size(69, 13)
        Me.lblUitvoerdatum.TabIndex = 0
        Me.lblUitvoerdatum.Text = "Uitvoerdatum:"
        '
        'dtUitvoerdatum
        '
        Me.dtUitvoerdatum.EditValue = Nothing
        Me.dtUitvoerdatum.Location = New System.Drawing.Point(116, 26)
        Me.dtUitvoerdatum.Name = "dtUitvoerdatum"
        Me.dtUitvoerdatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtUitvoerdatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtUitvoerdatum.Size = New System.Drawing.Size(100, 20)
        Me.dtUitvoerdatum.TabIndex = 1
        '
        'lblNaam
        '
        Me.lblNaam.Location = New System.Drawing.Point(26, 55)
        Me.lblNaam.Name = "lblNaam"
        Me.lblNaam.Size = New System.Drawing.Size(31, 13)
        Me.lblNaam.TabIndex = 2
        Me.lblNaam.Text = "Naam:"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(116, 52)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Size = New System.Drawing.Size(169, 20)
        Me.txtNaam.TabIndex = 3
        '
        'txtIban
        '
        Me.txtIban.Location = New System.Drawing.Point(116, 78)
        Me.txtIban.Name = "txtIban"
        Me.txtIban.Size = New System.Drawing.Size(169, 20)
        Me.txtIban.TabIndex = 5
        '
        'lblIban
        '
        Me.lblIban.Location = New System.Drawing.Point(26, 81)
        Me.lblIban.Name = "lblIban"
        Me.lblIban.Size = New System.Drawing.Size(28, 13)
        Me.lblIban.TabIndex = 4
        Me.lblIban.Text = "IBAN:"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(698, 447)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 8
        Me.SimpleButton1.Text = "Annuleren"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton2.Location = New System.Drawing.Point(612, 447)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton2.TabIndex = 9
        Me.SimpleButton2.Text = "Export"
        '
        'gridReserveringen
        '
        Me.gridReserveringen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridReserveringen.EmbeddedNavigator.Buttons.Append.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridReserveringen.EmbeddedNavigator.Buttons.Remove.Visible = False
        Me.gridReserveringen.Location = New System.Drawing.Point(12, 141)
        Me.gridReserveringen.MainView = Me.gridViewReserveringen
        Me.gridReserveringen.Name = "gridReserveringen"
        Me.gridReserveringen.ShowOnlyPredefinedDetails = True
        Me.gridReserveringen.Size = New System.Drawing.Size(761, 270)
        Me.gridReserveringen.TabIndex = 10
        Me.gridReserveringen.UseEmbeddedNavigator = True
        Me.gridReserveringen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewReserveringen})
        '
        'gridViewReserveringen
        '
        Me.gridViewReserveringen.DetailHeight = 239
        Me.gridViewReserveringen.FixedLineWidth = 1
        Me.gridViewReserveringen.GridControl = Me.gridReserveringen
        Me.gridViewReserveringen.Name = "gridViewReserveringen"
        Me.gridViewReserveringen.OptionsBehavior.AllowIncrementalSearch = True
        Me.gridViewReserveringen.OptionsBehavior.AutoExpandAllGroups = True
        Me.gridViewReserveringen.OptionsBehavior.Editable = False
        Me.gridViewReserveringen.OptionsBehavior.ReadOnly = True
        Me.gridViewReserveringen.OptionsDetail.AllowZoomDetail = False
        Me.gridViewReserveringen.OptionsDetail.EnableMasterViewMode = False
        Me.gridViewReserveringen.OptionsDetail.ShowDetailTabs = False
        Me.gridViewReserveringen.OptionsDetail.SmartDetailExpand = False
        Me.gridViewReserveringen.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.gridViewReserveringen.OptionsFilter.UseNewCustomFilterDialog = True
        Me.gridViewReserveringen.OptionsFind.AlwaysVisible = True
        Me.gridViewReserveringen.OptionsFind.ShowCloseButton = False
        Me.gridViewReserveringen.OptionsLayout.LayoutVersion = "20180912001"
        Me.gridViewReserveringen.OptionsMenu.ShowAddNewSummaryItem = DevExpress.Utils.DefaultBoolean.[True]
        Me.gridViewReserveringen.OptionsMenu.ShowConditionalFormattingItem = True
        Me.gridViewReserveringen.OptionsMenu.ShowGroupSummaryEditorItem = True
        Me.gridViewReserveringen.OptionsSelection.MultiSelect = True
        Me.gridViewReserveringen.OptionsView.ColumnAutoWidth = False
        Me.gridViewReserveringen.OptionsView.ShowDetailButtons = False
        Me.gridViewReserveringen.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.ShowAlways
        Me.gridViewReserveringen.OptionsView.ShowGroupedColumns = True
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.txtBic)
        Me.GroupControl1.Controls.Add(Me.lblUitvoerdatum)
        Me.GroupControl1.Controls.Add(Me.dtUitvoerdatum)
        Me.GroupControl1.Controls.Add(Me.lblNaam)
        Me.GroupControl1.Controls.Add(Me.txtNaam)
        Me.GroupControl1.Controls.Add(Me.lblIban)
        Me.GroupControl1.Controls.Add(Me.txtIban)
        Me.GroupControl1.Location = New System.Drawing.Point(12, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(310, 132)
        Me.GroupControl1.TabIndex = 11
        Me.GroupControl1.Text = "Betaal info"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(26, 106)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Bic:"
        '
        'txtBic
        '
        Me.txtBic.Location = New System.Drawing.Point(116, 103)
        Me.txtBic.Name = "txtBic"
        Me.txtBic.Size = New System.Drawing.Size(100, 20)
        Me.txtBic.TabIndex = 7
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Location = New System.Drawing.Point(12, 447)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(435, 13)
        Me.LabelControl1.TabIndex = 12
        Me.LabelControl1.Text = "Alleen negatief openstaande facturen met een ingevulde IBAN bij de klant worden g" &
    "eladen"
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.txtOmschrijving)
        Me.GroupControl2.Controls.Add(Me.dtFactuurTm)
        Me.GroupControl2.Controls.Add(Me.LabelControl2)
        Me.GroupControl2.Controls.Add(Me.dtFactuurvanaf)
        Me.GroupControl2.Controls.Add(Me.datumSoort)
        Me.GroupControl2.Location = New System.Drawing.Point(328, 3)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(445, 132)
        Me.GroupControl2.TabIndex = 13
        Me.GroupControl2.Text = "Selectie"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(26, 110)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl4.TabIndex = 6
        Me.LabelControl4.Text = "Omschrijving:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(26, 81)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Datum t/m:"
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(144, 107)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Size = New System.Drawing.Size(169, 20)
        Me.txtOmschrijving.TabIndex = 7
        '
        'dtFactuurTm
        '
        Me.dtFactuurTm.EditValue = Nothing
        Me.dtFactuurTm.Location = New System.Drawing.Point(144, 78)
        Me.dtFactuurTm.Name = "dtFactuurTm"
        Me.dtFactuurTm.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtFactuurTm.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtFactuurTm.Size = New System.Drawing.Size(122, 20)
        Me.dtFactuurTm.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(26, 55)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl2.TabIndex = 0
        Me.LabelControl2.Text = "Datum vanaf:"
        '
        'dtFactuurvanaf
        '
        Me.dtFactuurvanaf.EditValue = Nothing
        Me.dtFactuurvanaf.Location = New System.Drawing.Point(144, 52)
        Me.dtFactuurvanaf.Name = "dtFactuurvanaf"
        Me.dtFactuurvanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtFactuurvanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtFactuurvanaf.Size = New System.Drawing.Size(122, 20)
        Me.dtFactuurvanaf.TabIndex = 1
        '
        'datumSoort
        '
        Me.datumSoort.EditValue = "Factuurdatum"
        Me.datumSoort.Location = New System.Drawing.Point(144, 26)
        Me.datumSoort.Name = "datumSoort"
        Me.datumSoort.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.datumSoort.Properties.Items.AddRange(New Object() {"Factuurdatum", "Aankomstdatum", "Vertrekdatum"})
        Me.datumSoort.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.datumSoort.Size = New System.Drawing.Size(122, 20)
        Me.datumSoort.TabIndex = 8
        '
        'cmbBetalingRegistreren
        '
        Me.cmbBetalingRegistreren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBetalingRegistreren.EditValue = ""
        Me.cmbBetalingRegistreren.Location = New System.Drawing.Point(576, 417)
        Me.cmbBetalingRegistreren.Name = "cmbBetalingRegistreren"
        Me.cmbBetalingRegistreren.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBetalingRegistreren.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBetalingRegistreren.Size = New System.Drawing.Size(197, 20)
        Me.cmbBetalingRegistreren.TabIndex = 14
        '
        'LabelControl6
        '
        Me.LabelControl6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl6.Location = New System.Drawing.Point(464, 420)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(110, 13)
        Me.LabelControl6.TabIndex = 15
        Me.LabelControl6.Text = "Betalingen registreren:"
        '
        'frmSepa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 477)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.cmbBetalingRegistreren)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.gridReserveringen)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.GroupControl1)
        Me.IconOptions.SvgImage = My.Resources.svgImages.moneybag_euro
        Me.Name = "frmSepa"
        Me.Text = "SEPA batch"
        CType(Me.dtUitvoerdatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtUitvoerdatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIban.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtBic.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtFactuurTm.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtFactuurTm.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtFactuurvanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtFactuurvanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.datumSoort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBetalingRegistreren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUitvoerdatum As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtUitvoerdatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtIban As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblIban As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gridReserveringen As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewReserveringen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtFactuurTm As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtFactuurvanaf As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBic As DevExpress.XtraEditors.TextEdit
    Friend WithEvents datumSoort As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbBetalingRegistreren As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
End Class
