<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PrijzenControleren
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrijzenControleren))
        Me.btnSluiten = New DevExpress.XtraEditors.SimpleButton()
        Me.StatusList = New DevExpress.XtraEditors.ImageListBoxControl()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.MarqueeProgressBarControl1 = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        CType(Me.StatusList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSluiten
        '
        Me.btnSluiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSluiten.Location = New System.Drawing.Point(472, 396)
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.Size = New System.Drawing.Size(75, 23)
        Me.btnSluiten.TabIndex = 9
        Me.btnSluiten.Text = "&Sluiten"
        '
        'StatusList
        '
        Me.StatusList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.StatusList.ImageList = Me.ImageCollection1
        Me.StatusList.Location = New System.Drawing.Point(12, 12)
        Me.StatusList.Name = "StatusList"
        Me.StatusList.ShowToolTipForTrimmedText = DevExpress.Utils.DefaultBoolean.[True]
        Me.StatusList.Size = New System.Drawing.Size(538, 378)
        Me.StatusList.TabIndex = 8
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "check.png")
        Me.ImageCollection1.Images.SetKeyName(1, "delete.png")
        Me.ImageCollection1.Images.SetKeyName(2, "warning.png")
        '
        'MarqueeProgressBarControl1
        '
        Me.MarqueeProgressBarControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MarqueeProgressBarControl1.EditValue = "Bezig met controleren.."
        Me.MarqueeProgressBarControl1.Location = New System.Drawing.Point(12, 401)
        Me.MarqueeProgressBarControl1.Name = "MarqueeProgressBarControl1"
        Me.MarqueeProgressBarControl1.Properties.ShowTitle = True
        Me.MarqueeProgressBarControl1.Size = New System.Drawing.Size(454, 18)
        Me.MarqueeProgressBarControl1.TabIndex = 10
        '
        'PrijzenControleren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 431)
        Me.Controls.Add(Me.MarqueeProgressBarControl1)
        Me.Controls.Add(Me.btnSluiten)
        Me.Controls.Add(Me.StatusList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PrijzenControleren"
        Me.Text = "Prijzen controleren"
        CType(Me.StatusList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSluiten As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents StatusList As DevExpress.XtraEditors.ImageListBoxControl
    Friend WithEvents MarqueeProgressBarControl1 As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
End Class
