<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KlantenSamenvoegen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KlantenSamenvoegen))
        Me.gpSamenvoegenWanneer = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.chkHoofdletterGevoelig = New DevExpress.XtraEditors.CheckEdit()
        Me.chkRekeningnummer = New DevExpress.XtraEditors.CheckEdit()
        Me.chkRekeninghouder = New DevExpress.XtraEditors.CheckEdit()
        Me.chkEmail = New DevExpress.XtraEditors.CheckEdit()
        Me.chkFax = New DevExpress.XtraEditors.CheckEdit()
        Me.chkTelefoon2 = New DevExpress.XtraEditors.CheckEdit()
        Me.chkTelefoon = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBtwnummer = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLand = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPlaats = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPostcode = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAdres = New DevExpress.XtraEditors.CheckEdit()
        Me.chkNaam = New DevExpress.XtraEditors.CheckEdit()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSamenvoegen = New DevExpress.XtraEditors.SimpleButton()
        Me.gridRelaties = New DevExpress.XtraGrid.GridControl()
        Me.gridViewRelaties = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.gpSamenvoegenWanneer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpSamenvoegenWanneer.SuspendLayout()
        CType(Me.chkHoofdletterGevoelig.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRekeningnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRekeninghouder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTelefoon2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTelefoon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBtwnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPlaats.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPostcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAdres.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridRelaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridViewRelaties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpSamenvoegenWanneer
        '
        Me.gpSamenvoegenWanneer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.SimpleButton2)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.SimpleButton1)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkHoofdletterGevoelig)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkRekeningnummer)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkRekeninghouder)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkEmail)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkFax)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkTelefoon2)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkTelefoon)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkBtwnummer)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkLand)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkPlaats)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkPostcode)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkAdres)
        Me.gpSamenvoegenWanneer.Controls.Add(Me.chkNaam)
        Me.gpSamenvoegenWanneer.Location = New System.Drawing.Point(12, 12)
        Me.gpSamenvoegenWanneer.Name = "gpSamenvoegenWanneer"
        Me.gpSamenvoegenWanneer.Size = New System.Drawing.Size(745, 154)
        Me.gpSamenvoegenWanneer.TabIndex = 0
        Me.gpSamenvoegenWanneer.Text = "Samenvoeg regels"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton2.Location = New System.Drawing.Point(551, 116)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(88, 23)
        Me.SimpleButton2.TabIndex = 14
        Me.SimpleButton2.Text = "Vorige groep"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(645, 116)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(88, 23)
        Me.SimpleButton1.TabIndex = 13
        Me.SimpleButton1.Text = "Volgende groep"
        '
        'chkHoofdletterGevoelig
        '
        Me.chkHoofdletterGevoelig.Location = New System.Drawing.Point(17, 36)
        Me.chkHoofdletterGevoelig.Name = "chkHoofdletterGevoelig"
        Me.chkHoofdletterGevoelig.Properties.Caption = "Hoofdlettergevoelig"
        Me.chkHoofdletterGevoelig.Size = New System.Drawing.Size(128, 19)
        Me.chkHoofdletterGevoelig.TabIndex = 12
        '
        'chkRekeningnummer
        '
        Me.chkRekeningnummer.Location = New System.Drawing.Point(421, 111)
        Me.chkRekeningnummer.Name = "chkRekeningnummer"
        Me.chkRekeningnummer.Properties.Caption = "Rekeningnummer"
        Me.chkRekeningnummer.Size = New System.Drawing.Size(102, 19)
        Me.chkRekeningnummer.TabIndex = 11
        '
        'chkRekeninghouder
        '
        Me.chkRekeninghouder.Location = New System.Drawing.Point(421, 86)
        Me.chkRekeninghouder.Name = "chkRekeninghouder"
        Me.chkRekeninghouder.Properties.Caption = "Rekeninghouder"
        Me.chkRekeninghouder.Size = New System.Drawing.Size(102, 19)
        Me.chkRekeninghouder.TabIndex = 10
        '
        'chkEmail
        '
        Me.chkEmail.EditValue = True
        Me.chkEmail.Location = New System.Drawing.Point(421, 61)
        Me.chkEmail.Name = "chkEmail"
        Me.chkEmail.Properties.Caption = "E-mail"
        Me.chkEmail.Size = New System.Drawing.Size(102, 19)
        Me.chkEmail.TabIndex = 9
        '
        'chkFax
        '
        Me.chkFax.Location = New System.Drawing.Point(421, 36)
        Me.chkFax.Name = "chkFax"
        Me.chkFax.Properties.Caption = "Fax"
        Me.chkFax.Size = New System.Drawing.Size(102, 19)
        Me.chkFax.TabIndex = 8
        '
        'chkTelefoon2
        '
        Me.chkTelefoon2.Location = New System.Drawing.Point(313, 111)
        Me.chkTelefoon2.Name = "chkTelefoon2"
        Me.chkTelefoon2.Properties.Caption = "Telefoon 2"
        Me.chkTelefoon2.Size = New System.Drawing.Size(102, 19)
        Me.chkTelefoon2.TabIndex = 7
        '
        'chkTelefoon
        '
        Me.chkTelefoon.Location = New System.Drawing.Point(313, 86)
        Me.chkTelefoon.Name = "chkTelefoon"
        Me.chkTelefoon.Properties.Caption = "Telefoon"
        Me.chkTelefoon.Size = New System.Drawing.Size(102, 19)
        Me.chkTelefoon.TabIndex = 6
        '
        'chkBtwnummer
        '
        Me.chkBtwnummer.Location = New System.Drawing.Point(313, 61)
        Me.chkBtwnummer.Name = "chkBtwnummer"
        Me.chkBtwnummer.Properties.Caption = "Btw nummer"
        Me.chkBtwnummer.Size = New System.Drawing.Size(102, 19)
        Me.chkBtwnummer.TabIndex = 5
        '
        'chkLand
        '
        Me.chkLand.EditValue = True
        Me.chkLand.Location = New System.Drawing.Point(313, 36)
        Me.chkLand.Name = "chkLand"
        Me.chkLand.Properties.Caption = "Land"
        Me.chkLand.Size = New System.Drawing.Size(102, 19)
        Me.chkLand.TabIndex = 4
        '
        'chkPlaats
        '
        Me.chkPlaats.EditValue = True
        Me.chkPlaats.Location = New System.Drawing.Point(205, 111)
        Me.chkPlaats.Name = "chkPlaats"
        Me.chkPlaats.Properties.Caption = "Plaats"
        Me.chkPlaats.Size = New System.Drawing.Size(102, 19)
        Me.chkPlaats.TabIndex = 3
        '
        'chkPostcode
        '
        Me.chkPostcode.EditValue = True
        Me.chkPostcode.Location = New System.Drawing.Point(205, 86)
        Me.chkPostcode.Name = "chkPostcode"
        Me.chkPostcode.Properties.Caption = "Postcode"
        Me.chkPostcode.Size = New System.Drawing.Size(102, 19)
        Me.chkPostcode.TabIndex = 2
        '
        'chkAdres
        '
        Me.chkAdres.EditValue = True
        Me.chkAdres.Location = New System.Drawing.Point(205, 61)
        Me.chkAdres.Name = "chkAdres"
        Me.chkAdres.Properties.Caption = "Adres"
        Me.chkAdres.Size = New System.Drawing.Size(102, 19)
        Me.chkAdres.TabIndex = 1
        '
        'chkNaam
        '
        Me.chkNaam.EditValue = True
        Me.chkNaam.Location = New System.Drawing.Point(205, 36)
        Me.chkNaam.Name = "chkNaam"
        Me.chkNaam.Properties.Caption = "Naam"
        Me.chkNaam.Size = New System.Drawing.Size(102, 19)
        Me.chkNaam.TabIndex = 0
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(682, 570)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 1
        Me.btnAnnuleren.Text = "&Annuleren"
        '
        'btnSamenvoegen
        '
        Me.btnSamenvoegen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSamenvoegen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSamenvoegen.Location = New System.Drawing.Point(601, 570)
        Me.btnSamenvoegen.Name = "btnSamenvoegen"
        Me.btnSamenvoegen.Size = New System.Drawing.Size(75, 23)
        Me.btnSamenvoegen.TabIndex = 2
        Me.btnSamenvoegen.Text = "&Samenvoegen"
        '
        'gridRelaties
        '
        Me.gridRelaties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridRelaties.Location = New System.Drawing.Point(12, 172)
        Me.gridRelaties.MainView = Me.gridViewRelaties
        Me.gridRelaties.Name = "gridRelaties"
        Me.gridRelaties.Size = New System.Drawing.Size(745, 392)
        Me.gridRelaties.TabIndex = 3
        Me.gridRelaties.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gridViewRelaties})
        '
        'gridViewRelaties
        '
        Me.gridViewRelaties.GridControl = Me.gridRelaties
        Me.gridViewRelaties.Name = "gridViewRelaties"
        Me.gridViewRelaties.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gridViewRelaties.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gridViewRelaties.OptionsBehavior.Editable = False
        Me.gridViewRelaties.OptionsBehavior.ReadOnly = True
        Me.gridViewRelaties.OptionsCustomization.AllowColumnMoving = False
        Me.gridViewRelaties.OptionsCustomization.AllowFilter = False
        Me.gridViewRelaties.OptionsCustomization.AllowQuickHideColumns = False
        Me.gridViewRelaties.OptionsCustomization.AllowSort = False
        Me.gridViewRelaties.OptionsDetail.AllowZoomDetail = False
        Me.gridViewRelaties.OptionsDetail.EnableMasterViewMode = False
        Me.gridViewRelaties.OptionsView.ColumnAutoWidth = False
        Me.gridViewRelaties.OptionsView.ShowGroupPanel = False
        '
        'KlantenSamenvoegen
        '
        Me.AcceptButton = Me.btnSamenvoegen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(769, 605)
        Me.Controls.Add(Me.gridRelaties)
        Me.Controls.Add(Me.btnSamenvoegen)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.gpSamenvoegenWanneer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "KlantenSamenvoegen"
        Me.Text = "Klanten samenvoegen"
        CType(Me.gpSamenvoegenWanneer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpSamenvoegenWanneer.ResumeLayout(False)
        CType(Me.chkHoofdletterGevoelig.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRekeningnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRekeninghouder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTelefoon2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTelefoon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBtwnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPlaats.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPostcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAdres.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridRelaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridViewRelaties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gpSamenvoegenWanneer As DevExpress.XtraEditors.GroupControl
    Friend WithEvents chkNaam As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHoofdletterGevoelig As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkRekeningnummer As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkRekeninghouder As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkEmail As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkFax As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkTelefoon2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkTelefoon As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkBtwnummer As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLand As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPlaats As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkPostcode As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAdres As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSamenvoegen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents gridRelaties As DevExpress.XtraGrid.GridControl
    Friend WithEvents gridViewRelaties As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
End Class
