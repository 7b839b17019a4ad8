<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSnelStartSync
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSnelStartSync))
        Me.StatusList = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.ImageCollection1 = New DevExpress.Utils.DPIAwareImageCollection(Me.components)
        Me.btnSluiten = New DevExpress.XtraEditors.SimpleButton()
        Me.ProgressDetail = New DevExpress.XtraEditors.ProgressBarControl()
        Me.MarqueeProgressBarControl1 = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        Me.HyperlinkLabelControl1 = New DevExpress.XtraEditors.HyperlinkLabelControl()
        CType(Me.StatusList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressDetail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusList
        '
        Me.StatusList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusList.ImageList = Me.ImageCollection1
        Me.StatusList.Location = New System.Drawing.Point(12, 12)
        Me.StatusList.Name = "StatusList"
        Me.StatusList.ShowToolTipForTrimmedText = DevExpress.Utils.DefaultBoolean.[True]
        Me.StatusList.Size = New System.Drawing.Size(584, 261)
        Me.StatusList.TabIndex = 6
        '
        'ImageCollection1
        '
        Me.ImageCollection1.Images.AddRange(New DevExpress.Utils.DefaultImage() {New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("check.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("check.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("check.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("delete.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("delete.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("delete.png"), 192)}), New DevExpress.Utils.DefaultImage(New DevExpress.Utils.LocalImageLocator("sign_warning.png"), New DevExpress.Utils.DPIAwareImage() {New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("sign_warning.png"), 144), New DevExpress.Utils.DPIAwareImage(New DevExpress.Utils.LocalImageLocator("sign_warning.png"), 192)})})
        Me.ImageCollection1.Stream = CType(resources.GetObject("ImageCollection1.Stream"), DevExpress.Utils.DPIAwareImageCollectionStreamer)
        '
        'btnSluiten
        '
        Me.btnSluiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSluiten.Location = New System.Drawing.Point(521, 303)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 7
        Me.btnSluiten.Text = "&Sluiten"
        '
        'ProgressDetail
        '
        Me.ProgressDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressDetail.Location = New System.Drawing.Point(12, 279)
        Me.ProgressDetail.Name = "ProgressDetail"
        Me.ProgressDetail.Size = New System.Drawing.Size(584, 18)
        Me.ProgressDetail.TabIndex = 8
        '
        'MarqueeProgressBarControl1
        '
        Me.MarqueeProgressBarControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MarqueeProgressBarControl1.EditValue = "Bezig met synchroniseren.."
        Me.MarqueeProgressBarControl1.Location = New System.Drawing.Point(12, 279)
        Me.MarqueeProgressBarControl1.Name = "MarqueeProgressBarControl1"
        Me.MarqueeProgressBarControl1.Properties.ShowTitle = True
        Me.MarqueeProgressBarControl1.Size = New System.Drawing.Size(584, 18)
        Me.MarqueeProgressBarControl1.TabIndex = 9
        '
        'HyperlinkLabelControl1
        '
        Me.HyperlinkLabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.HyperlinkLabelControl1.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.HyperlinkLabelControl1.ImageOptions.Alignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.HyperlinkLabelControl1.ImageOptions.SvgImage = CType(resources.GetObject("HyperlinkLabelControl1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.HyperlinkLabelControl1.ImageOptions.SvgImageSize = New System.Drawing.Size(24, 24)
        Me.HyperlinkLabelControl1.Location = New System.Drawing.Point(12, 306)
        Me.HyperlinkLabelControl1.Name = "HyperlinkLabelControl1"
        Me.HyperlinkLabelControl1.Size = New System.Drawing.Size(503, 27)
        Me.HyperlinkLabelControl1.TabIndex = 10
        Me.HyperlinkLabelControl1.Text = "Los de foutmelding(en) op en synchroniseer opnieuw.  Klik op deze link voor meer " &
    "informatie."
        Me.HyperlinkLabelControl1.Visible = False
        '
        'frmSnelStartSync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(608, 338)
        Me.Controls.Add(Me.HyperlinkLabelControl1)
        Me.Controls.Add(Me.MarqueeProgressBarControl1)
        Me.Controls.Add(Me.ProgressDetail)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.StatusList)
        Me.IconOptions.Icon = CType(resources.GetObject("frmSnelStartSync.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmSnelStartSync"
        Me.Text = "Gegevens exporteren naar boekhouding"
        CType(Me.StatusList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressDetail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusList As DevExpress.XtraEditors.ImageListBoxControl
    Friend WithEvents btnSluiten As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ProgressDetail As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents MarqueeProgressBarControl1 As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents ImageCollection1 As DevExpress.Utils.DPIAwareImageCollection
    Friend WithEvents HyperlinkLabelControl1 As DevExpress.XtraEditors.HyperlinkLabelControl
End Class
