<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MailingPreview
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            varBriefDesigner.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MailingPreview))
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.gridViewReserveringen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtEmail = New DevExpress.XtraEditors.TextEdit()
        Me.txtOnderwerp = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.btnVersturen = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAllesVersturen = New DevExpress.XtraEditors.SimpleButton()
        Me.txtBericht = New DevExpress.XtraRichEdit.RichEditControl()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(12, 12)
        Me.GridControl1.MainView = Me.gridViewReserveringen
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ShowOnlyPredefinedDetails = True
        Me.GridControl1.Size = New System.Drawing.Size(771, 286)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewReserveringen})
        '
        'gridViewReserveringen
        '
        Me.gridViewReserveringen.GridControl = Me.GridControl1
        Me.gridViewReserveringen.Name = "gridViewReserveringen"
        Me.gridViewReserveringen.OptionsBehavior.ReadOnly = True
        Me.gridViewReserveringen.OptionsView.ColumnAutoWidth = False
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Location = New System.Drawing.Point(12, 312)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "E-mail:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Location = New System.Drawing.Point(12, 338)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Onderwerp:"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.EditValue = ""
        Me.txtEmail.Location = New System.Drawing.Point(94, 310)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.txtEmail.Size = New System.Drawing.Size(502, 18)
        Me.txtEmail.TabIndex = 9
        '
        'txtOnderwerp
        '
        Me.txtOnderwerp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOnderwerp.EditValue = ""
        Me.txtOnderwerp.Location = New System.Drawing.Point(94, 336)
        Me.txtOnderwerp.Name = "txtOnderwerp"
        Me.txtOnderwerp.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.txtOnderwerp.Size = New System.Drawing.Size(689, 18)
        Me.txtOnderwerp.TabIndex = 10
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(12, 365)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl3.TabIndex = 12
        Me.LabelControl3.Text = "Bericht:"
        '
        'btnVersturen
        '
        Me.btnVersturen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVersturen.Location = New System.Drawing.Point(708, 547)
        Me.btnVersturen.Name = "btnVersturen"
        Me.btnVersturen.Size = New System.Drawing.Size(75, 23)
        Me.btnVersturen.TabIndex = 13
        Me.btnVersturen.Text = "Versturen"
        '
        'btnAllesVersturen
        '
        Me.btnAllesVersturen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllesVersturen.Location = New System.Drawing.Point(617, 547)
        Me.btnAllesVersturen.Name = "btnAllesVersturen"
        Me.btnAllesVersturen.Size = New System.Drawing.Size(85, 23)
        Me.btnAllesVersturen.TabIndex = 14
        Me.btnAllesVersturen.Text = "Alles versturen"
        '
        'txtBericht
        '
        Me.txtBericht.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtBericht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBericht.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtBericht.Location = New System.Drawing.Point(94, 364)
        Me.txtBericht.Name = "txtBericht"
        Me.txtBericht.Size = New System.Drawing.Size(689, 177)
        Me.txtBericht.TabIndex = 15
        '
        'MailingPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(795, 582)
        Me.Controls.Add(Me.txtBericht)
        Me.Controls.Add(Me.btnAllesVersturen)
        Me.Controls.Add(Me.btnVersturen)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.txtOnderwerp)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.GridControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MailingPreview"
        Me.Text = "Mailing versturen"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewReserveringen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewReserveringen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtEmail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtOnderwerp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnVersturen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAllesVersturen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtBericht As DevExpress.XtraRichEdit.RichEditControl
End Class
