<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrLanden
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            varController.RemoveObserver(Me)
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
        Me.txtOmschrijving = New DevExpress.XtraEditors.TextEdit()
        Me.OmschrijvingPanel = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.tabOmschrijvingen = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.lvLanden = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.txtLandcode = New DevExpress.XtraEditors.TextEdit()
        Me.lblLandcode = New DevExpress.XtraEditors.LabelControl()
        Me.txtLandcodeTweeLetterig = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtLocale = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVrijveld = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtVeltetro = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.cmtTaal = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OmschrijvingPanel.SuspendLayout()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOmschrijvingen.SuspendLayout()
        CType(Me.lvLanden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLandcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLandcodeTweeLetterig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVeltetro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmtTaal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Location = New System.Drawing.Point(105, 5)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 255
        Me.txtOmschrijving.Size = New System.Drawing.Size(192, 20)
        Me.txtOmschrijving.TabIndex = 7
        '
        'OmschrijvingPanel
        '
        Me.OmschrijvingPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingPanel.Controls.Add(Me.LabelControl13)
        Me.OmschrijvingPanel.Location = New System.Drawing.Point(371, 314)
        Me.OmschrijvingPanel.Name = "OmschrijvingPanel"
        Me.OmschrijvingPanel.Size = New System.Drawing.Size(300, 32)
        Me.OmschrijvingPanel.TabIndex = 8
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(3, 5)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl13.TabIndex = 6
        Me.LabelControl13.Text = "Omschrijving:"
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(234, 3)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage5
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(437, 111)
        Me.tabOmschrijvingen.TabIndex = 7
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage5})
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(435, 86)
        Me.XtraTabPage5.Text = "Nederland"
        '
        'lvLanden
        '
        Me.lvLanden.Dock = System.Windows.Forms.DockStyle.Left
        Me.lvLanden.Location = New System.Drawing.Point(0, 0)
        Me.lvLanden.Name = "lvLanden"
        Me.lvLanden.Size = New System.Drawing.Size(228, 472)
        Me.lvLanden.TabIndex = 9
        '
        'txtLandcode
        '
        Me.txtLandcode.Location = New System.Drawing.Point(338, 146)
        Me.txtLandcode.Name = "txtLandcode"
        Me.txtLandcode.Properties.MaxLength = 255
        Me.txtLandcode.Size = New System.Drawing.Size(192, 20)
        Me.txtLandcode.TabIndex = 9
        '
        'lblLandcode
        '
        Me.lblLandcode.Location = New System.Drawing.Point(236, 146)
        Me.lblLandcode.Name = "lblLandcode"
        Me.lblLandcode.Size = New System.Drawing.Size(50, 13)
        Me.lblLandcode.TabIndex = 8
        Me.lblLandcode.Text = "Landcode:"
        '
        'txtLandcodeTweeLetterig
        '
        Me.txtLandcodeTweeLetterig.Location = New System.Drawing.Point(338, 172)
        Me.txtLandcodeTweeLetterig.Name = "txtLandcodeTweeLetterig"
        Me.txtLandcodeTweeLetterig.Properties.MaxLength = 5
        Me.txtLandcodeTweeLetterig.Size = New System.Drawing.Size(192, 20)
        Me.txtLandcodeTweeLetterig.TabIndex = 11
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(236, 172)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(93, 13)
        Me.LabelControl1.TabIndex = 10
        Me.LabelControl1.Text = "Landcode 2 letters:"
        '
        'txtLocale
        '
        Me.txtLocale.Location = New System.Drawing.Point(338, 198)
        Me.txtLocale.Name = "txtLocale"
        Me.txtLocale.Properties.MaxLength = 5
        Me.txtLocale.Size = New System.Drawing.Size(192, 20)
        Me.txtLocale.TabIndex = 13
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(236, 198)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl2.TabIndex = 12
        Me.LabelControl2.Text = "Locale"
        '
        'txtVrijveld
        '
        Me.txtVrijveld.Location = New System.Drawing.Point(338, 224)
        Me.txtVrijveld.Name = "txtVrijveld"
        Me.txtVrijveld.Properties.MaxLength = 255
        Me.txtVrijveld.Size = New System.Drawing.Size(192, 20)
        Me.txtVrijveld.TabIndex = 15
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(236, 224)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(35, 13)
        Me.LabelControl3.TabIndex = 14
        Me.LabelControl3.Text = "Vrijveld"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(338, 120)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.MaxLength = 255
        Me.txtNaam.Size = New System.Drawing.Size(192, 20)
        Me.txtNaam.TabIndex = 17
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(236, 120)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl4.TabIndex = 16
        Me.LabelControl4.Text = "Naam"
        '
        'txtVeltetro
        '
        Me.txtVeltetro.Location = New System.Drawing.Point(338, 250)
        Me.txtVeltetro.Name = "txtVeltetro"
        Me.txtVeltetro.Properties.MaxLength = 5
        Me.txtVeltetro.Size = New System.Drawing.Size(192, 20)
        Me.txtVeltetro.TabIndex = 19
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(236, 250)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(64, 13)
        Me.LabelControl5.TabIndex = 18
        Me.LabelControl5.Text = "Veltetro code:"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(236, 276)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl6.TabIndex = 20
        Me.LabelControl6.Text = "Taal:"
        '
        'cmtTaal
        '
        Me.cmtTaal.Location = New System.Drawing.Point(338, 276)
        Me.cmtTaal.Name = "cmtTaal"
        Me.cmtTaal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmtTaal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmtTaal.Properties.MaxLength = 5
        Me.cmtTaal.Size = New System.Drawing.Size(192, 20)
        Me.cmtTaal.TabIndex = 21
        '
        'usrLanden
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.txtVeltetro)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.txtNaam)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.txtVrijveld)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.txtLocale)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.txtLandcodeTweeLetterig)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtLandcode)
        Me.Controls.Add(Me.lblLandcode)
        Me.Controls.Add(Me.lvLanden)
        Me.Controls.Add(Me.OmschrijvingPanel)
        Me.Controls.Add(Me.tabOmschrijvingen)
        Me.Controls.Add(Me.cmtTaal)
        Me.Name = "usrLanden"
        Me.Size = New System.Drawing.Size(693, 472)
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingPanel.ResumeLayout(False)
        Me.OmschrijvingPanel.PerformLayout()
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        CType(Me.lvLanden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLandcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLandcodeTweeLetterig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocale.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVeltetro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmtTaal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.TextEdit
    Friend WithEvents OmschrijvingPanel As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabOmschrijvingen As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lvLanden As DevExpress.XtraEditors.ImageListBoxControl
    Friend WithEvents txtLandcode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblLandcode As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtLandcodeTweeLetterig As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtLocale As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVrijveld As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtVeltetro As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmtTaal As DevExpress.XtraEditors.ComboBoxEdit
End Class
