<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReviewQuestion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReviewQuestion))
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupAccommodatie = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.SpinEdit1 = New DevExpress.XtraEditors.SpinEdit()
        Me.PanelOmschrijving = New System.Windows.Forms.Panel()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVraag = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBeschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.txtawnsersvalues = New DevExpress.XtraEditors.TokenEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.ToggleSwitch3 = New DevExpress.XtraEditors.ToggleSwitch()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.ToggleSwitch2 = New DevExpress.XtraEditors.ToggleSwitch()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.ToggleSwitch1 = New DevExpress.XtraEditors.ToggleSwitch()
        Me.LabelNaam = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupAccommodatie.SuspendLayout()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOmschrijving.SuspendLayout()
        CType(Me.txtVraag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBeschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtawnsersvalues.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToggleSwitch3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToggleSwitch2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToggleSwitch1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(7, 84)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage1
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(529, 132)
        Me.tabOmschrijvingen.TabIndex = 1
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(527, 107)
        Me.XtraTabPage1.Text = "Nederland"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(12, 34)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(57, 13)
        Me.LabelControl6.TabIndex = 12
        Me.LabelControl6.Text = "Beschrijving"
        '
        'GroupAccommodatie
        '
        Me.GroupAccommodatie.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl10)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl9)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl8)
        Me.GroupAccommodatie.Controls.Add(Me.SpinEdit1)
        Me.GroupAccommodatie.Controls.Add(Me.PanelOmschrijving)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl5)
        Me.GroupAccommodatie.Controls.Add(Me.ComboBoxEdit2)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl4)
        Me.GroupAccommodatie.Controls.Add(Me.ToggleSwitch3)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl3)
        Me.GroupAccommodatie.Controls.Add(Me.ToggleSwitch2)
        Me.GroupAccommodatie.Controls.Add(Me.LabelControl2)
        Me.GroupAccommodatie.Controls.Add(Me.ToggleSwitch1)
        Me.GroupAccommodatie.Controls.Add(Me.LabelNaam)
        Me.GroupAccommodatie.Controls.Add(Me.txtNaam)
        Me.GroupAccommodatie.Controls.Add(Me.tabOmschrijvingen)
        Me.GroupAccommodatie.Location = New System.Drawing.Point(12, 12)
        Me.GroupAccommodatie.Name = "GroupAccommodatie"
        Me.GroupAccommodatie.Size = New System.Drawing.Size(539, 355)
        Me.GroupAccommodatie.TabIndex = 2
        Me.GroupAccommodatie.Text = "Vraag"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(9, 283)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(226, 13)
        Me.LabelControl10.TabIndex = 16
        Me.LabelControl10.Text = "Antwoord van deze vraag tonen op de website"
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(9, 261)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(105, 13)
        Me.LabelControl9.TabIndex = 15
        Me.LabelControl9.Text = "Weergave website"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(290, 283)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(84, 13)
        Me.LabelControl8.TabIndex = 14
        Me.LabelControl8.Text = "Volgordenummer:"
        '
        'SpinEdit1
        '
        Me.SpinEdit1.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinEdit1.Location = New System.Drawing.Point(431, 280)
        Me.SpinEdit1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.SpinEdit1.Name = "SpinEdit1"
        Me.SpinEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinEdit1.Size = New System.Drawing.Size(76, 20)
        Me.SpinEdit1.TabIndex = 13
        '
        'PanelOmschrijving
        '
        Me.PanelOmschrijving.Controls.Add(Me.LabelControl7)
        Me.PanelOmschrijving.Controls.Add(Me.LabelControl6)
        Me.PanelOmschrijving.Controls.Add(Me.txtVraag)
        Me.PanelOmschrijving.Controls.Add(Me.LabelControl1)
        Me.PanelOmschrijving.Controls.Add(Me.txtBeschrijving)
        Me.PanelOmschrijving.Controls.Add(Me.txtawnsersvalues)
        Me.PanelOmschrijving.Location = New System.Drawing.Point(274, 169)
        Me.PanelOmschrijving.Name = "PanelOmschrijving"
        Me.PanelOmschrijving.Size = New System.Drawing.Size(418, 94)
        Me.PanelOmschrijving.TabIndex = 12
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(12, 60)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl7.TabIndex = 14
        Me.LabelControl7.Text = "Antwoorden"
        '
        'txtVraag
        '
        Me.txtVraag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVraag.Location = New System.Drawing.Point(141, 7)
        Me.txtVraag.Name = "txtVraag"
        Me.txtVraag.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtVraag.Size = New System.Drawing.Size(263, 20)
        Me.txtVraag.TabIndex = 3
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 8)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Vraag:"
        '
        'txtBeschrijving
        '
        Me.txtBeschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBeschrijving.Location = New System.Drawing.Point(141, 33)
        Me.txtBeschrijving.Name = "txtBeschrijving"
        Me.txtBeschrijving.Size = New System.Drawing.Size(263, 20)
        Me.txtBeschrijving.TabIndex = 13
        '
        'txtawnsersvalues
        '
        Me.txtawnsersvalues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtawnsersvalues.Location = New System.Drawing.Point(141, 59)
        Me.txtawnsersvalues.Name = "txtawnsersvalues"
        Me.txtawnsersvalues.Properties.AutoHeightMode = DevExpress.XtraEditors.TokenEditAutoHeightMode.RestrictedExpand
        Me.txtawnsersvalues.Properties.DropDownShowMode = DevExpress.XtraEditors.TokenEditDropDownShowMode.Outlook
        Me.txtawnsersvalues.Properties.EditMode = DevExpress.XtraEditors.TokenEditMode.Manual
        Me.txtawnsersvalues.Properties.MaxExpandLines = 1
        Me.txtawnsersvalues.Properties.Separators.AddRange(New String() {","})
        Me.txtawnsersvalues.Properties.ShowRemoveTokenButtons = True
        Me.txtawnsersvalues.Size = New System.Drawing.Size(254, 20)
        Me.txtawnsersvalues.TabIndex = 16
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(15, 59)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl5.TabIndex = 10
        Me.LabelControl5.Text = "Vraagtype:"
        '
        'ComboBoxEdit2
        '
        Me.ComboBoxEdit2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEdit2.Location = New System.Drawing.Point(151, 58)
        Me.ComboBoxEdit2.Name = "ComboBoxEdit2"
        Me.ComboBoxEdit2.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.ComboBoxEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit2.Properties.Items.AddRange(New Object() {"Tekstveld", "Vrije tekst", "Keuzelijst", "Titel"})
        Me.ComboBoxEdit2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit2.Size = New System.Drawing.Size(383, 20)
        Me.ComboBoxEdit2.TabIndex = 11
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(9, 308)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(168, 13)
        Me.LabelControl4.TabIndex = 9
        Me.LabelControl4.Text = "Tonen per beoordeling van de gast"
        '
        'ToggleSwitch3
        '
        Me.ToggleSwitch3.Location = New System.Drawing.Point(193, 306)
        Me.ToggleSwitch3.Name = "ToggleSwitch3"
        Me.ToggleSwitch3.Properties.OffText = "Nee"
        Me.ToggleSwitch3.Properties.OnText = "Ja"
        Me.ToggleSwitch3.Size = New System.Drawing.Size(95, 18)
        Me.ToggleSwitch3.TabIndex = 8
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(9, 331)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(124, 13)
        Me.LabelControl3.TabIndex = 7
        Me.LabelControl3.Text = "Tonen in de samenvatting"
        '
        'ToggleSwitch2
        '
        Me.ToggleSwitch2.Location = New System.Drawing.Point(193, 329)
        Me.ToggleSwitch2.Name = "ToggleSwitch2"
        Me.ToggleSwitch2.Properties.OffText = "Nee"
        Me.ToggleSwitch2.Properties.OnText = "Ja"
        Me.ToggleSwitch2.Size = New System.Drawing.Size(95, 18)
        Me.ToggleSwitch2.TabIndex = 6
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(9, 229)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl2.TabIndex = 5
        Me.LabelControl2.Text = "Verplicht:"
        '
        'ToggleSwitch1
        '
        Me.ToggleSwitch1.Location = New System.Drawing.Point(193, 230)
        Me.ToggleSwitch1.Name = "ToggleSwitch1"
        Me.ToggleSwitch1.Properties.OffText = "Nee"
        Me.ToggleSwitch1.Properties.OnText = "Ja"
        Me.ToggleSwitch1.Size = New System.Drawing.Size(87, 18)
        Me.ToggleSwitch1.TabIndex = 4
        '
        'LabelNaam
        '
        Me.LabelNaam.Location = New System.Drawing.Point(15, 33)
        Me.LabelNaam.Name = "LabelNaam"
        Me.LabelNaam.Size = New System.Drawing.Size(28, 13)
        Me.LabelNaam.TabIndex = 0
        Me.LabelNaam.Text = "Type:"
        '
        'txtNaam
        '
        Me.txtNaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNaam.Location = New System.Drawing.Point(151, 32)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtNaam.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtNaam.Properties.Items.AddRange(New Object() {"Beoordeling", "Enquete (intern)"})
        Me.txtNaam.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtNaam.Size = New System.Drawing.Size(383, 20)
        Me.txtNaam.TabIndex = 1
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(473, 374)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 3
        Me.SimpleButton1.Text = "&Annuleren"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton2.Location = New System.Drawing.Point(392, 374)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton2.TabIndex = 4
        Me.SimpleButton2.Text = "&Ok"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton3.Location = New System.Drawing.Point(311, 374)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton3.TabIndex = 5
        Me.SimpleButton3.Text = "&Ok + Nieuw"
        '
        'frmReviewQuestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 413)
        Me.Controls.Add(Me.SimpleButton3)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.GroupAccommodatie)
        Me.IconOptions.Icon = CType(resources.GetObject("frmReviewQuestion.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmReviewQuestion"
        Me.Text = "Review vraag"
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupAccommodatie.ResumeLayout(False)
        Me.GroupAccommodatie.PerformLayout()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOmschrijving.ResumeLayout(False)
        Me.PanelOmschrijving.PerformLayout()
        CType(Me.txtVraag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBeschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtawnsersvalues.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToggleSwitch3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToggleSwitch2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToggleSwitch1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOmschrijvingen As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GroupAccommodatie As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ToggleSwitch3 As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ToggleSwitch2 As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ToggleSwitch1 As DevExpress.XtraEditors.ToggleSwitch
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtVraag As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxEdit2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents PanelOmschrijving As Panel
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBeschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtawnsersvalues As DevExpress.XtraEditors.TokenEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SpinEdit1 As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
End Class
