<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseForm
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseForm))
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.SmallImages = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOpslaan = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNieuw = New DevExpress.XtraBars.BarButtonItem()
        Me.bntAnnuleren = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVerwijderen = New DevExpress.XtraBars.BarButtonItem()
        Me.btnSluiten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnOpslaanSluiten = New DevExpress.XtraBars.BarButtonItem()
        Me.btnKopieeren = New DevExpress.XtraBars.BarButtonItem()
        Me.btnEerste = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVorige = New DevExpress.XtraBars.BarButtonItem()
        Me.btnVolgende = New DevExpress.XtraBars.BarButtonItem()
        Me.btnLaatste = New DevExpress.XtraBars.BarButtonItem()
        Me.LargeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.pageHome = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.groupOnderhoud = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.groupNavigatie = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationButtonText = Nothing
        Me.RibbonControl1.ExpandCollapseItem.Id = 0
        Me.RibbonControl1.Images = Me.SmallImages
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl1.ExpandCollapseItem, Me.btnOpslaan, Me.btnNieuw, Me.bntAnnuleren, Me.btnVerwijderen, Me.btnSluiten, Me.btnOpslaanSluiten, Me.btnKopieeren, Me.btnEerste, Me.btnVorige, Me.btnVolgende, Me.btnLaatste, Me.RibbonControl1.SearchEditItem})
        Me.RibbonControl1.LargeImages = Me.LargeImages
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.MaxItemId = 12
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.pageHome})
        Me.RibbonControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1})
        Me.RibbonControl1.ShowApplicationButton = DevExpress.Utils.DefaultBoolean.[False]
        Me.RibbonControl1.ShowToolbarCustomizeItem = False
        Me.RibbonControl1.Size = New System.Drawing.Size(739, 143)
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        Me.RibbonControl1.Toolbar.ShowCustomizeItem = False
        Me.RibbonControl1.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'SmallImages
        '
        Me.SmallImages.ImageStream = CType(resources.GetObject("SmallImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SmallImages.TransparentColor = System.Drawing.Color.Transparent
        Me.SmallImages.Images.SetKeyName(0, "document_new.png")
        Me.SmallImages.Images.SetKeyName(1, "disk_blue.png")
        Me.SmallImages.Images.SetKeyName(2, "delete2.png")
        Me.SmallImages.Images.SetKeyName(3, "undo.png")
        Me.SmallImages.Images.SetKeyName(4, "exit.png")
        '
        'btnOpslaan
        '
        Me.btnOpslaan.Caption = "&Opslaan"
        Me.btnOpslaan.Id = 0
        Me.btnOpslaan.ImageOptions.Image = My.Resources.Resources.disk_blue
        Me.btnOpslaan.ImageOptions.ImageIndex = 1
        Me.btnOpslaan.ImageOptions.LargeImage = My.Resources.Resources.disk_blue1
        Me.btnOpslaan.ImageOptions.LargeImageIndex = 1
        Me.btnOpslaan.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        Me.btnOpslaan.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control)
        Me.btnOpslaan.Name = "btnOpslaan"
        Me.btnOpslaan.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnNieuw
        '
        Me.btnNieuw.Caption = "&Nieuw"
        Me.btnNieuw.Id = 1
        Me.btnNieuw.ImageOptions.Image = My.Resources.Resources.document_new
        Me.btnNieuw.ImageOptions.ImageIndex = 0
        Me.btnNieuw.ImageOptions.LargeImage = My.Resources.Resources.document_new1
        Me.btnNieuw.ImageOptions.LargeImageIndex = 0
        Me.btnNieuw.ImageOptions.SvgImage = My.Resources.svgImages.document_new
        Me.btnNieuw.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.N Or System.Windows.Forms.Keys.Control)
        Me.btnNieuw.Name = "btnNieuw"
        Me.btnNieuw.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        Me.btnNieuw.ShortcutKeyDisplayString = "Nieuw item (Ctrl + N)"
        '
        'bntAnnuleren
        '
        Me.bntAnnuleren.Caption = "&Annuleren"
        Me.bntAnnuleren.Id = 2
        Me.bntAnnuleren.ImageOptions.Image = My.Resources.Resources.undo
        Me.bntAnnuleren.ImageOptions.ImageIndex = 3
        Me.bntAnnuleren.ImageOptions.LargeImage = My.Resources.Resources.undo1
        Me.bntAnnuleren.ImageOptions.LargeImageIndex = 3
        Me.bntAnnuleren.ImageOptions.SvgImage = My.Resources.svgImages.undo
        Me.bntAnnuleren.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.bntAnnuleren.Name = "bntAnnuleren"
        Me.bntAnnuleren.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnVerwijderen
        '
        Me.btnVerwijderen.Caption = "&Verwijderen"
        Me.btnVerwijderen.Id = 3
        Me.btnVerwijderen.ImageOptions.Image = My.Resources.Resources.delete2
        Me.btnVerwijderen.ImageOptions.ImageIndex = 2
        Me.btnVerwijderen.ImageOptions.LargeImage = My.Resources.Resources.delete21
        Me.btnVerwijderen.ImageOptions.LargeImageIndex = 2
        Me.btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        Me.btnVerwijderen.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.D Or System.Windows.Forms.Keys.Control)
        Me.btnVerwijderen.Name = "btnVerwijderen"
        Me.btnVerwijderen.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnSluiten
        '
        Me.btnSluiten.Caption = "Sluiten"
        Me.btnSluiten.Id = 4
        Me.btnSluiten.ImageOptions.Image = My.Resources.Resources.exit1
        Me.btnSluiten.ImageOptions.ImageIndex = 4
        Me.btnSluiten.ImageOptions.LargeImage = My.Resources.Resources.exit1
        Me.btnSluiten.ImageOptions.LargeImageIndex = 4
        Me.btnSluiten.ImageOptions.SvgImage = My.Resources.svgImages.door_exit
        Me.btnSluiten.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys))
        Me.btnSluiten.Name = "btnSluiten"
        Me.btnSluiten.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnOpslaanSluiten
        '
        Me.btnOpslaanSluiten.Caption = "Opslaan en Sluiten"
        Me.btnOpslaanSluiten.Id = 5
        Me.btnOpslaanSluiten.ImageOptions.Image = My.Resources.Resources.disk_blue_ok
        Me.btnOpslaanSluiten.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk_svg_ok
        Me.btnOpslaanSluiten.Name = "btnOpslaanSluiten"
        Me.btnOpslaanSluiten.RibbonStyle = CType((DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText Or DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText), DevExpress.XtraBars.Ribbon.RibbonItemStyles)
        '
        'btnKopieeren
        '
        Me.btnKopieeren.Caption = "Kopiëren"
        Me.btnKopieeren.Id = 6
        Me.btnKopieeren.ImageOptions.Image = My.Resources.Resources.copy
        Me.btnKopieeren.ImageOptions.LargeImage = My.Resources.Resources.copy1
        Me.btnKopieeren.ImageOptions.SvgImage = My.Resources.svgImages.copy
        Me.btnKopieeren.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.K Or System.Windows.Forms.Keys.Control)
        Me.btnKopieeren.Name = "btnKopieeren"
        Me.btnKopieeren.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnEerste
        '
        Me.btnEerste.Caption = "Eerste"
        Me.btnEerste.Id = 7
        Me.btnEerste.ImageOptions.Image = My.Resources.Resources.navigate_left2
        Me.btnEerste.ImageOptions.LargeImage = My.Resources.Resources.navigate_left22
        Me.btnEerste.ImageOptions.SvgImage = My.Resources.svgImages.navigate_left2
        Me.btnEerste.Name = "btnEerste"
        Me.btnEerste.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnVorige
        '
        Me.btnVorige.Caption = "Vorige"
        Me.btnVorige.Id = 8
        Me.btnVorige.ImageOptions.Image = My.Resources.Resources.navigate_left
        Me.btnVorige.ImageOptions.LargeImage = My.Resources.Resources.navigate_left1
        Me.btnVorige.ImageOptions.SvgImage = My.Resources.svgImages.navigate_left
        Me.btnVorige.Name = "btnVorige"
        Me.btnVorige.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnVolgende
        '
        Me.btnVolgende.Caption = "Volgende"
        Me.btnVolgende.Id = 9
        Me.btnVolgende.ImageOptions.Image = My.Resources.Resources.navigate_right
        Me.btnVolgende.ImageOptions.LargeImage = My.Resources.Resources.navigate_right1
        Me.btnVolgende.ImageOptions.SvgImage = My.Resources.svgImages.navigate_right
        Me.btnVolgende.Name = "btnVolgende"
        Me.btnVolgende.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'btnLaatste
        '
        Me.btnLaatste.Caption = "Laatste"
        Me.btnLaatste.Id = 10
        Me.btnLaatste.ImageOptions.Image = My.Resources.Resources.navigate_right2
        Me.btnLaatste.ImageOptions.LargeImage = My.Resources.Resources.navigate_right21
        Me.btnLaatste.ImageOptions.SvgImage = My.Resources.svgImages.navigate_right2
        Me.btnLaatste.Name = "btnLaatste"
        Me.btnLaatste.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'LargeImages
        '
        Me.LargeImages.ImageStream = CType(resources.GetObject("LargeImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LargeImages.TransparentColor = System.Drawing.Color.Transparent
        Me.LargeImages.Images.SetKeyName(0, "document_new1.png")
        Me.LargeImages.Images.SetKeyName(1, "disk_blue.png")
        Me.LargeImages.Images.SetKeyName(2, "delete2.png")
        Me.LargeImages.Images.SetKeyName(3, "undo.png")
        Me.LargeImages.Images.SetKeyName(4, "exit1.png")
        '
        'pageHome
        '
        Me.pageHome.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.groupOnderhoud, Me.groupNavigatie})
        Me.pageHome.Name = "pageHome"
        Me.pageHome.Text = "Home"
        '
        'groupOnderhoud
        '
        Me.groupOnderhoud.ItemLinks.Add(Me.btnNieuw)
        Me.groupOnderhoud.ItemLinks.Add(Me.btnOpslaan)
        Me.groupOnderhoud.ItemLinks.Add(Me.btnKopieeren)
        Me.groupOnderhoud.ItemLinks.Add(Me.btnOpslaanSluiten)
        Me.groupOnderhoud.ItemLinks.Add(Me.bntAnnuleren)
        Me.groupOnderhoud.ItemLinks.Add(Me.btnVerwijderen)
        Me.groupOnderhoud.ItemLinks.Add(Me.btnSluiten, True)
        Me.groupOnderhoud.Name = "groupOnderhoud"
        Me.groupOnderhoud.ShowCaptionButton = False
        Me.groupOnderhoud.Text = "Onderhoud"
        '
        'groupNavigatie
        '
        Me.groupNavigatie.ItemLinks.Add(Me.btnEerste)
        Me.groupNavigatie.ItemLinks.Add(Me.btnVorige)
        Me.groupNavigatie.ItemLinks.Add(Me.btnVolgende)
        Me.groupNavigatie.ItemLinks.Add(Me.btnLaatste)
        Me.groupNavigatie.Name = "groupNavigatie"
        Me.groupNavigatie.ShowCaptionButton = False
        Me.groupNavigatie.Text = "Navigatie"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 395)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(739, 31)
        '
        'BaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 426)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "BaseForm"
        Me.Ribbon = Me.RibbonControl1
        Me.StatusBar = Me.RibbonStatusBar1
        Me.Text = "BaseForm"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pageHome As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents groupOnderhoud As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents SmallImages As System.Windows.Forms.ImageList
    Friend WithEvents LargeImages As System.Windows.Forms.ImageList
    Friend WithEvents bntAnnuleren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnSluiten As DevExpress.XtraBars.BarButtonItem
    Protected Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Protected Friend WithEvents btnOpslaan As DevExpress.XtraBars.BarButtonItem
    Protected Friend WithEvents btnNieuw As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents btnOpslaanSluiten As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnKopieeren As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnEerste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVorige As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVolgende As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLaatste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents groupNavigatie As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
End Class
