Imports System.IO
Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailMessage
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            RemoveHandler DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider.GetErrorIcon, AddressOf DxErrorProvider1_GetErrorIcon

            Me._image?.Dispose()
            Me._paperclipImage?.Dispose()
            Me._image1?.Dispose()

            Me._mandrillController?.Dispose()

            If Me.Controls IsNot Nothing Then
                For Each c As Object In Me.Controls
                    Dim h As HyperLinkEdit = TryCast(c, HyperLinkEdit)
                    If h IsNot Nothing Then
                        RemoveHandler h.ButtonClick, AddressOf OpenExtraBijlage
                        RemoveHandler h.OpenLink, AddressOf OpenExtraBijlage
                    End If
                Next

                For Each link As HyperLinkEdit In Me.varExtraBijlagen
                    RemoveHandler link.ButtonClick, AddressOf OpenExtraBijlage
                    RemoveHandler link.OpenLink, AddressOf OpenExtraBijlage
                    CType(link.Tag, MemoryStream).Dispose()
                    link.Tag = Nothing
                    link.Dispose()
                Next

                Me.varExtraBijlagen.Clear()

                Dim j As IList = Me.mnuBrieven.ItemLinks
                For i = j.Count - 1 To 0 Step -1
                    Dim mnu As DevExpress.XtraBars.BarButtonItemLink = j(i)
                    RemoveHandler mnu.Item.ItemClick, AddressOf AddClick
                    RemoveHandler mnu.Item.ItemClick, AddressOf BijlageToevoegen
                    mnu.Dispose()
                Next
            End If
            Me._control = Nothing
            Me.varBijlage = Nothing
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
        Me.components = New System.ComponentModel.Container()
        Me.btnVersturen = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblBijlage = New DevExpress.XtraEditors.LabelControl()
        Me.txtOnderwerp = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBijlage = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.txtBericht = New DevExpress.XtraRichEdit.RichEditControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.chkBcc = New DevExpress.XtraEditors.CheckEdit()
        Me.txtAan = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.btnBrieven = New DevExpress.XtraEditors.DropDownButton()
        Me.mnuBrieven = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCC = New DevExpress.XtraEditors.TextEdit()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBijlage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBcc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuBrieven, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnVersturen
        '
        Me.btnVersturen.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnVersturen.ImageOptions.SvgImageSize = New System.Drawing.Size(32, 32)
        Me.btnVersturen.Location = New System.Drawing.Point(14, 12)
        Me.btnVersturen.Name = "btnVersturen"
        Me.btnVersturen.Size = New System.Drawing.Size(64, 70)
        Me.btnVersturen.TabIndex = 0
        Me.btnVersturen.Text = "&Versturen"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(136, 17)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "&Aan:"
        '
        'lblBijlage
        '
        Me.lblBijlage.Location = New System.Drawing.Point(114, 95)
        Me.lblBijlage.Name = "lblBijlage"
        Me.lblBijlage.Size = New System.Drawing.Size(49, 13)
        Me.lblBijlage.TabIndex = 3
        Me.lblBijlage.Text = "&Bijlage(n):"
        '
        'txtOnderwerp
        '
        Me.txtOnderwerp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOnderwerp.Location = New System.Drawing.Point(165, 66)
        Me.txtOnderwerp.Name = "txtOnderwerp"
        Me.txtOnderwerp.Size = New System.Drawing.Size(599, 20)
        Me.txtOnderwerp.TabIndex = 6
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(102, 69)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(58, 13)
        Me.LabelControl4.TabIndex = 8
        Me.LabelControl4.Text = "&Onderwerp:"
        '
        'txtBijlage
        '
        Me.txtBijlage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBijlage.EditValue = "Reservering"
        Me.txtBijlage.Location = New System.Drawing.Point(165, 92)
        Me.txtBijlage.Name = "txtBijlage"
        Me.txtBijlage.Properties.ButtonsStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.txtBijlage.Properties.ReadOnly = True
        Me.txtBijlage.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.txtBijlage.Size = New System.Drawing.Size(455, 20)
        Me.txtBijlage.TabIndex = 7
        Me.txtBijlage.TabStop = False
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'txtBericht
        '
        Me.txtBericht.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.txtBericht.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBericht.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.txtBericht.Location = New System.Drawing.Point(12, 118)
        Me.txtBericht.MenuManager = Me.BarManager1
        Me.txtBericht.Name = "txtBericht"
        Me.txtBericht.Options.Export.Html.FontUnit = DevExpress.XtraRichEdit.Export.Html.HtmlFontUnit.Pixel
        Me.txtBericht.Options.MailMerge.ViewMergedData = True
        Me.txtBericht.Size = New System.Drawing.Size(752, 285)
        Me.txtBericht.TabIndex = 9
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(776, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 417)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(776, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 417)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(776, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 417)
        '
        'chkBcc
        '
        Me.chkBcc.Location = New System.Drawing.Point(12, 92)
        Me.chkBcc.Name = "chkBcc"
        Me.chkBcc.Properties.Caption = "Bcc naar uzelf"
        Me.chkBcc.Size = New System.Drawing.Size(96, 20)
        Me.chkBcc.TabIndex = 10
        '
        'txtAan
        '
        Me.txtAan.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAan.Location = New System.Drawing.Point(165, 14)
        Me.txtAan.Name = "txtAan"
        Me.txtAan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAan.Size = New System.Drawing.Size(599, 20)
        Me.txtAan.TabIndex = 4
        '
        'btnBrieven
        '
        Me.btnBrieven.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrieven.DropDownArrowStyle = DevExpress.XtraEditors.DropDownArrowStyle.Show
        Me.btnBrieven.DropDownControl = Me.mnuBrieven
        Me.btnBrieven.Location = New System.Drawing.Point(626, 92)
        Me.btnBrieven.MenuManager = Me.BarManager1
        Me.btnBrieven.Name = "btnBrieven"
        Me.btnBrieven.Size = New System.Drawing.Size(138, 23)
        Me.btnBrieven.TabIndex = 11
        Me.btnBrieven.Text = "Bijlage toevoegen"
        '
        'mnuBrieven
        '
        Me.mnuBrieven.Manager = Me.BarManager1
        Me.mnuBrieven.Name = "mnuBrieven"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(143, 43)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl2.TabIndex = 17
        Me.LabelControl2.Text = "&Cc:"
        '
        'txtCC
        '
        Me.txtCC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCC.Location = New System.Drawing.Point(165, 40)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(599, 20)
        Me.txtCC.TabIndex = 16
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(12, 118)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(752, 285)
        Me.WebBrowser1.TabIndex = 22
        Me.WebBrowser1.Visible = False
        '
        'frmMailMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 417)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.txtCC)
        Me.Controls.Add(Me.btnBrieven)
        Me.Controls.Add(Me.chkBcc)
        Me.Controls.Add(Me.txtBericht)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.txtOnderwerp)
        Me.Controls.Add(Me.lblBijlage)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.btnVersturen)
        Me.Controls.Add(Me.txtBijlage)
        Me.Controls.Add(Me.txtAan)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmMailMessage"
        Me.Text = "Mail versturen"
        CType(Me.txtOnderwerp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBijlage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBcc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuBrieven, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnVersturen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBijlage As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtOnderwerp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtBijlage As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents DxErrorProvider1 As DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider
    Friend WithEvents txtBericht As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents chkBcc As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtAan As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents btnBrieven As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents mnuBrieven As DevExpress.XtraBars.PopupMenu
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCC As DevExpress.XtraEditors.TextEdit
    Friend WithEvents WebBrowser1 As Windows.Forms.WebBrowser
End Class
