<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrAccommodatieText
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabAlgemeen = New DevExpress.XtraTab.XtraTabPage()
        Me.txtPrijsinformatie = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtUsp = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtOmschrijving = New DevExpress.XtraEditors.MemoEdit()
        Me.lblOmschrijvingLang = New DevExpress.XtraEditors.LabelControl()
        Me.txtOmschrijvingKort = New DevExpress.XtraEditors.MemoEdit()
        Me.lblOmschrijvingKort = New DevExpress.XtraEditors.LabelControl()
        Me.tabText1 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtOmschrijving1 = New DevExpress.XtraEditors.MemoEdit()
        Me.lblOmschrijving1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitel1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTitel1 = New DevExpress.XtraEditors.TextEdit()
        Me.tabText2 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtOmschrijving2 = New DevExpress.XtraEditors.MemoEdit()
        Me.lblOmschrijving2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitel2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTitel2 = New DevExpress.XtraEditors.TextEdit()
        Me.tabText3 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtOmschrijving3 = New DevExpress.XtraEditors.MemoEdit()
        Me.lblOmschrijving3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitel3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTitel3 = New DevExpress.XtraEditors.TextEdit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabAlgemeen.SuspendLayout()
        CType(Me.txtPrijsinformatie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOmschrijvingKort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabText1.SuspendLayout()
        CType(Me.txtOmschrijving1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitel1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabText2.SuspendLayout()
        CType(Me.txtOmschrijving2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitel2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabText3.SuspendLayout()
        CType(Me.txtOmschrijving3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitel3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Top
        Me.XtraTabControl1.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabAlgemeen
        Me.XtraTabControl1.Size = New System.Drawing.Size(941, 628)
        Me.XtraTabControl1.TabIndex = 0
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabAlgemeen, Me.tabText1, Me.tabText2, Me.tabText3})
        '
        'tabAlgemeen
        '
        Me.tabAlgemeen.AutoScroll = True
        Me.tabAlgemeen.AutoScrollMinSize = New System.Drawing.Size(0, 350)
        Me.tabAlgemeen.Controls.Add(Me.txtPrijsinformatie)
        Me.tabAlgemeen.Controls.Add(Me.LabelControl2)
        Me.tabAlgemeen.Controls.Add(Me.txtUsp)
        Me.tabAlgemeen.Controls.Add(Me.LabelControl1)
        Me.tabAlgemeen.Controls.Add(Me.txtOmschrijving)
        Me.tabAlgemeen.Controls.Add(Me.lblOmschrijvingLang)
        Me.tabAlgemeen.Controls.Add(Me.txtOmschrijvingKort)
        Me.tabAlgemeen.Controls.Add(Me.lblOmschrijvingKort)
        Me.tabAlgemeen.Name = "tabAlgemeen"
        Me.tabAlgemeen.Size = New System.Drawing.Size(857, 626)
        Me.tabAlgemeen.Text = "Algemeen"
        '
        'txtPrijsinformatie
        '
        Me.txtPrijsinformatie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPrijsinformatie.Location = New System.Drawing.Point(135, 170)
        Me.txtPrijsinformatie.Name = "txtPrijsinformatie"
        Me.txtPrijsinformatie.Size = New System.Drawing.Size(701, 70)
        Me.txtPrijsinformatie.TabIndex = 8
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(27, 172)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(68, 13)
        Me.LabelControl2.TabIndex = 7
        Me.LabelControl2.Text = "Prijsinformatie"
        '
        'txtUsp
        '
        Me.txtUsp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsp.Location = New System.Drawing.Point(135, 94)
        Me.txtUsp.Name = "txtUsp"
        Me.txtUsp.Size = New System.Drawing.Size(701, 70)
        Me.txtUsp.TabIndex = 6
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(27, 96)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(19, 13)
        Me.LabelControl1.TabIndex = 5
        Me.LabelControl1.Text = "USP"
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijving.Location = New System.Drawing.Point(135, 250)
        Me.txtOmschrijving.MinimumSize = New System.Drawing.Size(0, 150)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Size = New System.Drawing.Size(701, 354)
        Me.txtOmschrijving.TabIndex = 4
        '
        'lblOmschrijvingLang
        '
        Me.lblOmschrijvingLang.Location = New System.Drawing.Point(27, 251)
        Me.lblOmschrijvingLang.Name = "lblOmschrijvingLang"
        Me.lblOmschrijvingLang.Size = New System.Drawing.Size(61, 13)
        Me.lblOmschrijvingLang.TabIndex = 3
        Me.lblOmschrijvingLang.Text = "Omschrijving"
        '
        'txtOmschrijvingKort
        '
        Me.txtOmschrijvingKort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijvingKort.Location = New System.Drawing.Point(135, 18)
        Me.txtOmschrijvingKort.Name = "txtOmschrijvingKort"
        Me.txtOmschrijvingKort.Size = New System.Drawing.Size(701, 70)
        Me.txtOmschrijvingKort.TabIndex = 2
        '
        'lblOmschrijvingKort
        '
        Me.lblOmschrijvingKort.Location = New System.Drawing.Point(27, 20)
        Me.lblOmschrijvingKort.Name = "lblOmschrijvingKort"
        Me.lblOmschrijvingKort.Size = New System.Drawing.Size(88, 13)
        Me.lblOmschrijvingKort.TabIndex = 1
        Me.lblOmschrijvingKort.Text = "Korte omschrijving"
        '
        'tabText1
        '
        Me.tabText1.Controls.Add(Me.txtOmschrijving1)
        Me.tabText1.Controls.Add(Me.lblOmschrijving1)
        Me.tabText1.Controls.Add(Me.lblTitel1)
        Me.tabText1.Controls.Add(Me.txtTitel1)
        Me.tabText1.Name = "tabText1"
        Me.tabText1.Size = New System.Drawing.Size(857, 626)
        Me.tabText1.Text = "Omschrijving1"
        '
        'txtOmschrijving1
        '
        Me.txtOmschrijving1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijving1.Location = New System.Drawing.Point(131, 50)
        Me.txtOmschrijving1.Name = "txtOmschrijving1"
        Me.txtOmschrijving1.Size = New System.Drawing.Size(701, 554)
        Me.txtOmschrijving1.TabIndex = 8
        '
        'lblOmschrijving1
        '
        Me.lblOmschrijving1.Location = New System.Drawing.Point(23, 52)
        Me.lblOmschrijving1.Name = "lblOmschrijving1"
        Me.lblOmschrijving1.Size = New System.Drawing.Size(61, 13)
        Me.lblOmschrijving1.TabIndex = 7
        Me.lblOmschrijving1.Text = "Omschrijving"
        '
        'lblTitel1
        '
        Me.lblTitel1.Location = New System.Drawing.Point(23, 20)
        Me.lblTitel1.Name = "lblTitel1"
        Me.lblTitel1.Size = New System.Drawing.Size(26, 13)
        Me.lblTitel1.TabIndex = 5
        Me.lblTitel1.Text = "Titel1"
        '
        'txtTitel1
        '
        Me.txtTitel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitel1.Location = New System.Drawing.Point(131, 18)
        Me.txtTitel1.Name = "txtTitel1"
        Me.txtTitel1.Size = New System.Drawing.Size(701, 20)
        Me.txtTitel1.TabIndex = 6
        '
        'tabText2
        '
        Me.tabText2.Controls.Add(Me.txtOmschrijving2)
        Me.tabText2.Controls.Add(Me.lblOmschrijving2)
        Me.tabText2.Controls.Add(Me.lblTitel2)
        Me.tabText2.Controls.Add(Me.txtTitel2)
        Me.tabText2.Name = "tabText2"
        Me.tabText2.Size = New System.Drawing.Size(857, 626)
        Me.tabText2.Text = "Omschrijving2"
        '
        'txtOmschrijving2
        '
        Me.txtOmschrijving2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijving2.Location = New System.Drawing.Point(131, 50)
        Me.txtOmschrijving2.Name = "txtOmschrijving2"
        Me.txtOmschrijving2.Size = New System.Drawing.Size(701, 554)
        Me.txtOmschrijving2.TabIndex = 12
        '
        'lblOmschrijving2
        '
        Me.lblOmschrijving2.Location = New System.Drawing.Point(23, 52)
        Me.lblOmschrijving2.Name = "lblOmschrijving2"
        Me.lblOmschrijving2.Size = New System.Drawing.Size(61, 13)
        Me.lblOmschrijving2.TabIndex = 11
        Me.lblOmschrijving2.Text = "Omschrijving"
        '
        'lblTitel2
        '
        Me.lblTitel2.Location = New System.Drawing.Point(23, 20)
        Me.lblTitel2.Name = "lblTitel2"
        Me.lblTitel2.Size = New System.Drawing.Size(26, 13)
        Me.lblTitel2.TabIndex = 9
        Me.lblTitel2.Text = "Titel2"
        '
        'txtTitel2
        '
        Me.txtTitel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitel2.Location = New System.Drawing.Point(131, 18)
        Me.txtTitel2.Name = "txtTitel2"
        Me.txtTitel2.Size = New System.Drawing.Size(701, 20)
        Me.txtTitel2.TabIndex = 10
        '
        'tabText3
        '
        Me.tabText3.Controls.Add(Me.txtOmschrijving3)
        Me.tabText3.Controls.Add(Me.lblOmschrijving3)
        Me.tabText3.Controls.Add(Me.lblTitel3)
        Me.tabText3.Controls.Add(Me.txtTitel3)
        Me.tabText3.Name = "tabText3"
        Me.tabText3.Size = New System.Drawing.Size(857, 626)
        Me.tabText3.Text = "Omschrijving3"
        '
        'txtOmschrijving3
        '
        Me.txtOmschrijving3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijving3.Location = New System.Drawing.Point(131, 50)
        Me.txtOmschrijving3.Name = "txtOmschrijving3"
        Me.txtOmschrijving3.Size = New System.Drawing.Size(701, 554)
        Me.txtOmschrijving3.TabIndex = 12
        '
        'lblOmschrijving3
        '
        Me.lblOmschrijving3.Location = New System.Drawing.Point(23, 52)
        Me.lblOmschrijving3.Name = "lblOmschrijving3"
        Me.lblOmschrijving3.Size = New System.Drawing.Size(61, 13)
        Me.lblOmschrijving3.TabIndex = 11
        Me.lblOmschrijving3.Text = "Omschrijving"
        '
        'lblTitel3
        '
        Me.lblTitel3.Location = New System.Drawing.Point(23, 20)
        Me.lblTitel3.Name = "lblTitel3"
        Me.lblTitel3.Size = New System.Drawing.Size(26, 13)
        Me.lblTitel3.TabIndex = 9
        Me.lblTitel3.Text = "Titel3"
        '
        'txtTitel3
        '
        Me.txtTitel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitel3.Location = New System.Drawing.Point(131, 18)
        Me.txtTitel3.Name = "txtTitel3"
        Me.txtTitel3.Size = New System.Drawing.Size(701, 20)
        Me.txtTitel3.TabIndex = 10
        '
        'usrAccommodatieText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Name = "usrAccommodatieText"
        Me.Size = New System.Drawing.Size(941, 628)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabAlgemeen.ResumeLayout(False)
        Me.tabAlgemeen.PerformLayout()
        CType(Me.txtPrijsinformatie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOmschrijvingKort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabText1.ResumeLayout(False)
        Me.tabText1.PerformLayout()
        CType(Me.txtOmschrijving1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitel1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabText2.ResumeLayout(False)
        Me.tabText2.PerformLayout()
        CType(Me.txtOmschrijving2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitel2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabText3.ResumeLayout(False)
        Me.tabText3.PerformLayout()
        CType(Me.txtOmschrijving3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitel3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabAlgemeen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtOmschrijving As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblOmschrijvingLang As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOmschrijvingKort As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblOmschrijvingKort As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabText1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabText2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabText3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtOmschrijving1 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblOmschrijving1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitel1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTitel1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtOmschrijving2 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblOmschrijving2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitel2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTitel2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtOmschrijving3 As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblOmschrijving3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitel3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTitel3 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtUsp As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPrijsinformatie As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl

End Class
