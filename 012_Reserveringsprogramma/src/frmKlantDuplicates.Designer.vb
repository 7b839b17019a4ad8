<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKlantDuplicates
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKlantDuplicates))
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.lblEmailReservering = New DevExpress.XtraEditors.LabelControl()
        Me.lblRekeningnummerReservering = New DevExpress.XtraEditors.LabelControl()
        Me.lblMobielReservering = New DevExpress.XtraEditors.LabelControl()
        Me.lblTelefoonReservering = New DevExpress.XtraEditors.LabelControl()
        Me.lblPlaatsReservering = New DevExpress.XtraEditors.LabelControl()
        Me.lblPostcodeReservering = New DevExpress.XtraEditors.LabelControl()
        Me.lblAdresReservering = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.lblNaamReservering = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.lblEmailSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.lblRekeningnummerSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.lblMobielSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.lblTelefoonSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.lblPlaatsSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.lblPostcodeSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.lblAdresSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblNaamSysteem = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlKlanten = New DevExpress.XtraGrid.GridControl()
        Me.GridViewKlanten = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.btnKlantUitReservering = New DevExpress.XtraEditors.SimpleButton()
        Me.btnKlantUitGarrofen = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.GridControlKlanten, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewKlanten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(326, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Mogelijk is de klant van deze reservering al aanwezig in het systeem"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.lblEmailReservering)
        Me.GroupControl1.Controls.Add(Me.lblRekeningnummerReservering)
        Me.GroupControl1.Controls.Add(Me.lblMobielReservering)
        Me.GroupControl1.Controls.Add(Me.lblTelefoonReservering)
        Me.GroupControl1.Controls.Add(Me.lblPlaatsReservering)
        Me.GroupControl1.Controls.Add(Me.lblPostcodeReservering)
        Me.GroupControl1.Controls.Add(Me.lblAdresReservering)
        Me.GroupControl1.Controls.Add(Me.LabelControl17)
        Me.GroupControl1.Controls.Add(Me.LabelControl18)
        Me.GroupControl1.Controls.Add(Me.LabelControl19)
        Me.GroupControl1.Controls.Add(Me.LabelControl20)
        Me.GroupControl1.Controls.Add(Me.LabelControl21)
        Me.GroupControl1.Controls.Add(Me.LabelControl22)
        Me.GroupControl1.Controls.Add(Me.LabelControl23)
        Me.GroupControl1.Controls.Add(Me.lblNaamReservering)
        Me.GroupControl1.Controls.Add(Me.LabelControl25)
        Me.GroupControl1.Location = New System.Drawing.Point(328, 221)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(310, 198)
        Me.GroupControl1.TabIndex = 1
        Me.GroupControl1.Text = "Klant reservering"
        '
        'lblEmailReservering
        '
        Me.lblEmailReservering.Location = New System.Drawing.Point(114, 171)
        Me.lblEmailReservering.Name = "lblEmailReservering"
        Me.lblEmailReservering.Size = New System.Drawing.Size(32, 13)
        Me.lblEmailReservering.TabIndex = 33
        Me.lblEmailReservering.Text = "[Email]"
        '
        'lblRekeningnummerReservering
        '
        Me.lblRekeningnummerReservering.Location = New System.Drawing.Point(114, 152)
        Me.lblRekeningnummerReservering.Name = "lblRekeningnummerReservering"
        Me.lblRekeningnummerReservering.Size = New System.Drawing.Size(90, 13)
        Me.lblRekeningnummerReservering.TabIndex = 32
        Me.lblRekeningnummerReservering.Text = "[Rekeningnummer]"
        '
        'lblMobielReservering
        '
        Me.lblMobielReservering.Location = New System.Drawing.Point(114, 133)
        Me.lblMobielReservering.Name = "lblMobielReservering"
        Me.lblMobielReservering.Size = New System.Drawing.Size(38, 13)
        Me.lblMobielReservering.TabIndex = 31
        Me.lblMobielReservering.Text = "[Mobiel]"
        '
        'lblTelefoonReservering
        '
        Me.lblTelefoonReservering.Location = New System.Drawing.Point(114, 114)
        Me.lblTelefoonReservering.Name = "lblTelefoonReservering"
        Me.lblTelefoonReservering.Size = New System.Drawing.Size(50, 13)
        Me.lblTelefoonReservering.TabIndex = 30
        Me.lblTelefoonReservering.Text = "[Telefoon]"
        '
        'lblPlaatsReservering
        '
        Me.lblPlaatsReservering.Location = New System.Drawing.Point(114, 95)
        Me.lblPlaatsReservering.Name = "lblPlaatsReservering"
        Me.lblPlaatsReservering.Size = New System.Drawing.Size(37, 13)
        Me.lblPlaatsReservering.TabIndex = 29
        Me.lblPlaatsReservering.Text = "[Plaats]"
        '
        'lblPostcodeReservering
        '
        Me.lblPostcodeReservering.Location = New System.Drawing.Point(114, 76)
        Me.lblPostcodeReservering.Name = "lblPostcodeReservering"
        Me.lblPostcodeReservering.Size = New System.Drawing.Size(52, 13)
        Me.lblPostcodeReservering.TabIndex = 28
        Me.lblPostcodeReservering.Text = "[Postcode]"
        '
        'lblAdresReservering
        '
        Me.lblAdresReservering.Location = New System.Drawing.Point(114, 57)
        Me.lblAdresReservering.Name = "lblAdresReservering"
        Me.lblAdresReservering.Size = New System.Drawing.Size(36, 13)
        Me.lblAdresReservering.TabIndex = 27
        Me.lblAdresReservering.Text = "[Adres]"
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(22, 171)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl17.TabIndex = 26
        Me.LabelControl17.Text = "E-mail:"
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(22, 152)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(86, 13)
        Me.LabelControl18.TabIndex = 25
        Me.LabelControl18.Text = "Rekeningnummer:"
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(22, 133)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl19.TabIndex = 24
        Me.LabelControl19.Text = "Mobiel:"
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(22, 114)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl20.TabIndex = 23
        Me.LabelControl20.Text = "Telefoon:"
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(22, 95)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(33, 13)
        Me.LabelControl21.TabIndex = 22
        Me.LabelControl21.Text = "Plaats:"
        '
        'LabelControl22
        '
        Me.LabelControl22.Location = New System.Drawing.Point(22, 76)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl22.TabIndex = 21
        Me.LabelControl22.Text = "Postcode:"
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(22, 57)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl23.TabIndex = 20
        Me.LabelControl23.Text = "Adres:"
        '
        'lblNaamReservering
        '
        Me.lblNaamReservering.Location = New System.Drawing.Point(114, 38)
        Me.lblNaamReservering.Name = "lblNaamReservering"
        Me.lblNaamReservering.Size = New System.Drawing.Size(35, 13)
        Me.lblNaamReservering.TabIndex = 19
        Me.lblNaamReservering.Text = "[Naam]"
        '
        'LabelControl25
        '
        Me.LabelControl25.Location = New System.Drawing.Point(22, 38)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl25.TabIndex = 18
        Me.LabelControl25.Text = "Contactpersoon:"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.lblEmailSysteem)
        Me.GroupControl2.Controls.Add(Me.lblRekeningnummerSysteem)
        Me.GroupControl2.Controls.Add(Me.lblMobielSysteem)
        Me.GroupControl2.Controls.Add(Me.lblTelefoonSysteem)
        Me.GroupControl2.Controls.Add(Me.lblPlaatsSysteem)
        Me.GroupControl2.Controls.Add(Me.lblPostcodeSysteem)
        Me.GroupControl2.Controls.Add(Me.lblAdresSysteem)
        Me.GroupControl2.Controls.Add(Me.LabelControl10)
        Me.GroupControl2.Controls.Add(Me.LabelControl9)
        Me.GroupControl2.Controls.Add(Me.LabelControl8)
        Me.GroupControl2.Controls.Add(Me.LabelControl7)
        Me.GroupControl2.Controls.Add(Me.LabelControl6)
        Me.GroupControl2.Controls.Add(Me.LabelControl5)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Controls.Add(Me.lblNaamSysteem)
        Me.GroupControl2.Controls.Add(Me.LabelControl4)
        Me.GroupControl2.Location = New System.Drawing.Point(12, 221)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(310, 198)
        Me.GroupControl2.TabIndex = 2
        Me.GroupControl2.Text = "Bestaande klant uit Garrofen"
        '
        'lblEmailSysteem
        '
        Me.lblEmailSysteem.Location = New System.Drawing.Point(112, 171)
        Me.lblEmailSysteem.Name = "lblEmailSysteem"
        Me.lblEmailSysteem.Size = New System.Drawing.Size(32, 13)
        Me.lblEmailSysteem.TabIndex = 17
        Me.lblEmailSysteem.Text = "[Email]"
        '
        'lblRekeningnummerSysteem
        '
        Me.lblRekeningnummerSysteem.Location = New System.Drawing.Point(112, 152)
        Me.lblRekeningnummerSysteem.Name = "lblRekeningnummerSysteem"
        Me.lblRekeningnummerSysteem.Size = New System.Drawing.Size(90, 13)
        Me.lblRekeningnummerSysteem.TabIndex = 16
        Me.lblRekeningnummerSysteem.Text = "[Rekeningnummer]"
        '
        'lblMobielSysteem
        '
        Me.lblMobielSysteem.Location = New System.Drawing.Point(112, 133)
        Me.lblMobielSysteem.Name = "lblMobielSysteem"
        Me.lblMobielSysteem.Size = New System.Drawing.Size(38, 13)
        Me.lblMobielSysteem.TabIndex = 15
        Me.lblMobielSysteem.Text = "[Mobiel]"
        '
        'lblTelefoonSysteem
        '
        Me.lblTelefoonSysteem.Location = New System.Drawing.Point(112, 114)
        Me.lblTelefoonSysteem.Name = "lblTelefoonSysteem"
        Me.lblTelefoonSysteem.Size = New System.Drawing.Size(50, 13)
        Me.lblTelefoonSysteem.TabIndex = 14
        Me.lblTelefoonSysteem.Text = "[Telefoon]"
        '
        'lblPlaatsSysteem
        '
        Me.lblPlaatsSysteem.Location = New System.Drawing.Point(112, 95)
        Me.lblPlaatsSysteem.Name = "lblPlaatsSysteem"
        Me.lblPlaatsSysteem.Size = New System.Drawing.Size(37, 13)
        Me.lblPlaatsSysteem.TabIndex = 13
        Me.lblPlaatsSysteem.Text = "[Plaats]"
        '
        'lblPostcodeSysteem
        '
        Me.lblPostcodeSysteem.Location = New System.Drawing.Point(112, 76)
        Me.lblPostcodeSysteem.Name = "lblPostcodeSysteem"
        Me.lblPostcodeSysteem.Size = New System.Drawing.Size(52, 13)
        Me.lblPostcodeSysteem.TabIndex = 12
        Me.lblPostcodeSysteem.Text = "[Postcode]"
        '
        'lblAdresSysteem
        '
        Me.lblAdresSysteem.Location = New System.Drawing.Point(112, 57)
        Me.lblAdresSysteem.Name = "lblAdresSysteem"
        Me.lblAdresSysteem.Size = New System.Drawing.Size(36, 13)
        Me.lblAdresSysteem.TabIndex = 11
        Me.lblAdresSysteem.Text = "[Adres]"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(20, 171)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl10.TabIndex = 10
        Me.LabelControl10.Text = "E-mail:"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(20, 152)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(86, 13)
        Me.LabelControl9.TabIndex = 9
        Me.LabelControl9.Text = "Rekeningnummer:"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(20, 133)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl8.TabIndex = 8
        Me.LabelControl8.Text = "Mobiel:"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(20, 114)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl7.TabIndex = 7
        Me.LabelControl7.Text = "Telefoon:"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(20, 95)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(33, 13)
        Me.LabelControl6.TabIndex = 6
        Me.LabelControl6.Text = "Plaats:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(20, 76)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl5.TabIndex = 5
        Me.LabelControl5.Text = "Postcode:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(20, 57)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Adres:"
        '
        'lblNaamSysteem
        '
        Me.lblNaamSysteem.Location = New System.Drawing.Point(112, 38)
        Me.lblNaamSysteem.Name = "lblNaamSysteem"
        Me.lblNaamSysteem.Size = New System.Drawing.Size(35, 13)
        Me.lblNaamSysteem.TabIndex = 3
        Me.lblNaamSysteem.Text = "[Naam]"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(20, 38)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl4.TabIndex = 2
        Me.LabelControl4.Text = "Contactpersoon:"
        '
        'GridControlKlanten
        '
        Me.GridControlKlanten.Location = New System.Drawing.Point(12, 31)
        Me.GridControlKlanten.MainView = Me.GridViewKlanten
        Me.GridControlKlanten.Name = "GridControlKlanten"
        Me.GridControlKlanten.ShowOnlyPredefinedDetails = True
        Me.GridControlKlanten.Size = New System.Drawing.Size(626, 182)
        Me.GridControlKlanten.TabIndex = 3
        Me.GridControlKlanten.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewKlanten})
        '
        'GridViewKlanten
        '
        Me.GridViewKlanten.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFullFocus
        Me.GridViewKlanten.GridControl = Me.GridControlKlanten
        Me.GridViewKlanten.Name = "GridViewKlanten"
        Me.GridViewKlanten.OptionsBehavior.Editable = False
        Me.GridViewKlanten.OptionsCustomization.AllowFilter = False
        Me.GridViewKlanten.OptionsCustomization.AllowGroup = False
        Me.GridViewKlanten.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewKlanten.OptionsMenu.EnableColumnMenu = False
        Me.GridViewKlanten.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridViewKlanten.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.GridViewKlanten.OptionsView.ColumnAutoWidth = False
        Me.GridViewKlanten.OptionsView.ShowDetailButtons = False
        Me.GridViewKlanten.OptionsView.ShowGroupPanel = False
        '
        'btnKlantUitReservering
        '
        Me.btnKlantUitReservering.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKlantUitReservering.Location = New System.Drawing.Point(426, 425)
        Me.btnKlantUitReservering.Name = "btnKlantUitReservering"
        Me.btnKlantUitReservering.Size = New System.Drawing.Size(212, 23)
        Me.btnKlantUitReservering.TabIndex = 4
        Me.btnKlantUitReservering.Text = "Kies nieuwe klant uit online reservering"
        '
        'btnKlantUitGarrofen
        '
        Me.btnKlantUitGarrofen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnKlantUitGarrofen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnKlantUitGarrofen.Location = New System.Drawing.Point(12, 425)
        Me.btnKlantUitGarrofen.Name = "btnKlantUitGarrofen"
        Me.btnKlantUitGarrofen.Size = New System.Drawing.Size(177, 23)
        Me.btnKlantUitGarrofen.TabIndex = 5
        Me.btnKlantUitGarrofen.Text = "Kies bestaande klant uit Garrofen"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(234, 425)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(150, 23)
        Me.SimpleButton1.TabIndex = 6
        Me.SimpleButton1.Text = "<- Wijzigingen overnemen"
        '
        'frmKlantDuplicates
        '
        Me.AcceptButton = Me.btnKlantUitGarrofen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnKlantUitGarrofen
        Me.ClientSize = New System.Drawing.Size(650, 460)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.btnKlantUitGarrofen)
        Me.Controls.Add(Me.btnKlantUitReservering)
        Me.Controls.Add(Me.GridControlKlanten)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.LabelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKlantDuplicates"
        Me.Text = "Mogelijk dubbele klant"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.GridControlKlanten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewKlanten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblEmailReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRekeningnummerReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMobielReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTelefoonReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPlaatsReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPostcodeReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAdresReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl21 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl23 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNaamReservering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl25 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblEmailSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRekeningnummerSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMobielSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTelefoonSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPlaatsSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPostcodeSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAdresSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNaamSysteem As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControlKlanten As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewKlanten As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnKlantUitReservering As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnKlantUitGarrofen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
End Class
