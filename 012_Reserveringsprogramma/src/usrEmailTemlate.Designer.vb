<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrEmailTemlate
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
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.itemReservering = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemBevestiging = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemFactuur = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemAnnulering = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemAanvullendeOrder = New DevExpress.XtraNavBar.NavBarItem()
        Me.itemAanvullendeFactuur = New DevExpress.XtraNavBar.NavBarItem()
        Me.tabLanden = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtOnderwerp = New DevExpress.XtraEditors.TextEdit()
        Me.txtBericht = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabLanden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLanden.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBericht.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        'NavBarControl1
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.ContentButtonHint = Nothing
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavBarControl1.LinkSelectionMode = DevExpress.XtraNavBar.LinkSelectionModeType.OneInControl
        Me.NavBarControl1.ExplorerBarShowGroupButtons = False
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.itemReservering, Me.itemFactuur, Me.itemAnnulering, Me.itemBevestiging, Me.itemAanvullendeOrder, Me.itemAanvullendeFactuur})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 174
        Me.NavBarControl1.Size = New System.Drawing.Size(174, 325)
        Me.NavBarControl1.StoreDefaultPaintStyleName = True
        Me.NavBarControl1.TabIndex = 0
        Me.NavBarControl1.Text = "NavBarControl1"
        'NavBarGroup1
        Me.NavBarGroup1.Caption = "Templates"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.SmallIconsText
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.itemReservering), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemBevestiging), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemFactuur), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemAnnulering), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemAanvullendeOrder), New DevExpress.XtraNavBar.NavBarItemLink(Me.itemAanvullendeFactuur)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        Me.NavBarGroup1.SelectedLinkIndex = 0
        'itemReservering
        Me.itemReservering.Caption = "Template reservering"
        Me.itemReservering.LargeImage = My.Resources.Resources.gantt_chart1
        Me.itemReservering.Name = "itemReservering"
        Me.itemReservering.SmallImage = My.Resources.Resources.gantt_chart
        'itemBevestiging
        Me.itemBevestiging.Caption = "Template bevestiging"
        Me.itemBevestiging.LargeImage = My.Resources.Resources.document_ok
        Me.itemBevestiging.Name = "itemBevestiging"
        Me.itemBevestiging.SmallImage = My.Resources.Resources.document_ok1
        'itemFactuur
        Me.itemFactuur.Caption = "Template factuur"
        Me.itemFactuur.LargeImage = My.Resources.Resources.contract1
        Me.itemFactuur.Name = "itemFactuur"
        Me.itemFactuur.SmallImage = My.Resources.Resources.contract
        'itemAnnulering
        Me.itemAnnulering.Caption = "Template annulering"
        Me.itemAnnulering.LargeImage = My.Resources.Resources.document_stop1
        Me.itemAnnulering.Name = "itemAnnulering"
        Me.itemAnnulering.SmallImage = My.Resources.Resources.document_stop
        'itemAanvullendeOrder
        Me.itemAanvullendeOrder.Caption = "Template order"
        Me.itemAanvullendeOrder.Name = "itemAanvullendeOrder"
        Me.itemAanvullendeOrder.SmallImage = My.Resources.Resources.document_add
        'itemAanvullendeFactuur
        Me.itemAanvullendeFactuur.Caption = "Template (credit)factuur"
        Me.itemAanvullendeFactuur.Name = "itemAanvullendeFactuur"
        Me.itemAanvullendeFactuur.SmallImage = My.Resources.Resources.document_add
        'tabLanden
        Me.tabLanden.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.tabLanden.Location = New System.Drawing.Point(9, 6)
        Me.tabLanden.Name = "tabLanden"
        Me.tabLanden.SelectedTabPage = Me.XtraTabPage1
        Me.tabLanden.Size = New System.Drawing.Size(122, 71)
        Me.tabLanden.TabIndex = 0
        Me.tabLanden.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        'XtraTabPage1
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(116, 43)
        Me.XtraTabPage1.Text = "Nederland"
        'PanelControl1
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.LabelControl3)
        Me.PanelControl1.Controls.Add(Me.txtOnderwerp)
        Me.PanelControl1.Controls.Add(Me.txtBericht)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Location = New System.Drawing.Point(11, 83)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(423, 200)
        Me.PanelControl1.TabIndex = 1
        'LabelControl3
        Me.LabelControl3.Location = New System.Drawing.Point(91, 158)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl3.TabIndex = 4
        'txtOnderwerp
        Me.txtOnderwerp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOnderwerp.Location = New System.Drawing.Point(91, 10)
        Me.txtOnderwerp.Name = "txtOnderwerp"
        Me.txtOnderwerp.Size = New System.Drawing.Size(329, 20)
        Me.txtOnderwerp.TabIndex = 1
        'txtBericht
        Me.txtBericht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBericht.Location = New System.Drawing.Point(91, 36)
        Me.txtBericht.Name = "txtBericht"
        Me.txtBericht.Size = New System.Drawing.Size(329, 161)
        Me.txtBericht.TabIndex = 3
        'LabelControl2
        Me.LabelControl2.Location = New System.Drawing.Point(15, 39)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Bericht:"
        'LabelControl1
        Me.LabelControl1.Location = New System.Drawing.Point(15, 13)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Onderwerp:"
        'SplitContainerControl1
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.NavBarControl1)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.tabLanden)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PanelControl1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(661, 325)
        Me.SplitContainerControl1.SplitterPosition = 174
        Me.SplitContainerControl1.TabIndex = 3
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        'usrEmailTemlate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Name = "usrEmailTemlate"
        Me.Size = New System.Drawing.Size(661, 325)
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabLanden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLanden.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBericht.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents itemReservering As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents itemFactuur As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents itemAnnulering As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents tabLanden As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents txtOnderwerp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtBericht As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents itemBevestiging As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents itemAanvullendeOrder As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents itemAanvullendeFactuur As DevExpress.XtraNavBar.NavBarItem
End Class
