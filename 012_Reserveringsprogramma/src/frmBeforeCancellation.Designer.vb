<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeforeCancellation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBeforeCancellation))
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.lblTeBetalenHuur = New DevExpress.XtraEditors.LabelControl()
        Me.txtTeAnnuleren = New DevExpress.XtraEditors.SpinEdit()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.lblCancelReason = New DevExpress.XtraEditors.LabelControl()
        Me.lblAnnulering = New DevExpress.XtraEditors.LabelControl()
        Me.lblBetaald = New DevExpress.XtraEditors.LabelControl()
        Me.lblTotaal = New DevExpress.XtraEditors.LabelControl()
        Me.lblOrgineel = New DevExpress.XtraEditors.LabelControl()
        Me.GridControlAnnuleringRegels = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAnnuleringRegels = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtCancelReason = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.txtTeAnnuleren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GridControlAnnuleringRegels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAnnuleringRegels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCancelReason.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(500, 483)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "&Annuleren"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(419, 483)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "&Ok"
        '
        'lblTeBetalenHuur
        '
        Me.lblTeBetalenHuur.Location = New System.Drawing.Point(12, 29)
        Me.lblTeBetalenHuur.Name = "lblTeBetalenHuur"
        Me.lblTeBetalenHuur.Size = New System.Drawing.Size(185, 13)
        Me.lblTeBetalenHuur.TabIndex = 2
        Me.lblTeBetalenHuur.Text = "Percentage huur te betalen door gast:"
        '
        'txtTeAnnuleren
        '
        Me.txtTeAnnuleren.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTeAnnuleren.Location = New System.Drawing.Point(203, 26)
        Me.txtTeAnnuleren.Name = "txtTeAnnuleren"
        Me.txtTeAnnuleren.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtTeAnnuleren.Properties.Mask.EditMask = "P"
        Me.txtTeAnnuleren.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTeAnnuleren.Properties.MaxValue = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtTeAnnuleren.Size = New System.Drawing.Size(100, 20)
        Me.txtTeAnnuleren.TabIndex = 3
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.lblCancelReason)
        Me.GroupControl1.Controls.Add(Me.lblAnnulering)
        Me.GroupControl1.Controls.Add(Me.lblBetaald)
        Me.GroupControl1.Controls.Add(Me.lblTotaal)
        Me.GroupControl1.Controls.Add(Me.lblOrgineel)
        Me.GroupControl1.Controls.Add(Me.GridControlAnnuleringRegels)
        Me.GroupControl1.Controls.Add(Me.txtTeAnnuleren)
        Me.GroupControl1.Controls.Add(Me.lblTeBetalenHuur)
        Me.GroupControl1.Controls.Add(Me.txtCancelReason)
        Me.GroupControl1.Location = New System.Drawing.Point(12, 12)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(563, 465)
        Me.GroupControl1.TabIndex = 5
        Me.GroupControl1.Text = "Annulering"
        '
        'lblCancelReason
        '
        Me.lblCancelReason.Location = New System.Drawing.Point(157, 55)
        Me.lblCancelReason.Name = "lblCancelReason"
        Me.lblCancelReason.Size = New System.Drawing.Size(40, 13)
        Me.lblCancelReason.TabIndex = 10
        Me.lblCancelReason.Text = "Reason:"
        '
        'lblAnnulering
        '
        Me.lblAnnulering.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAnnulering.Appearance.Options.UseTextOptions = True
        Me.lblAnnulering.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblAnnulering.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblAnnulering.Location = New System.Drawing.Point(363, 412)
        Me.lblAnnulering.Name = "lblAnnulering"
        Me.lblAnnulering.Size = New System.Drawing.Size(185, 13)
        Me.lblAnnulering.TabIndex = 8
        Me.lblAnnulering.Text = "Annulering: €250,00"
        '
        'lblBetaald
        '
        Me.lblBetaald.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBetaald.Appearance.Options.UseTextOptions = True
        Me.lblBetaald.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblBetaald.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblBetaald.Location = New System.Drawing.Point(363, 393)
        Me.lblBetaald.Name = "lblBetaald"
        Me.lblBetaald.Size = New System.Drawing.Size(185, 13)
        Me.lblBetaald.TabIndex = 7
        Me.lblBetaald.Text = "Betaald: €50,00"
        '
        'lblTotaal
        '
        Me.lblTotaal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotaal.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTotaal.Appearance.Options.UseFont = True
        Me.lblTotaal.Appearance.Options.UseTextOptions = True
        Me.lblTotaal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblTotaal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblTotaal.Location = New System.Drawing.Point(271, 437)
        Me.lblTotaal.Name = "lblTotaal"
        Me.lblTotaal.Size = New System.Drawing.Size(277, 13)
        Me.lblTotaal.TabIndex = 6
        Me.lblTotaal.Text = "Te betalen aan gast: €50,00"
        '
        'lblOrgineel
        '
        Me.lblOrgineel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOrgineel.Appearance.Options.UseTextOptions = True
        Me.lblOrgineel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblOrgineel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblOrgineel.Location = New System.Drawing.Point(363, 374)
        Me.lblOrgineel.Name = "lblOrgineel"
        Me.lblOrgineel.Size = New System.Drawing.Size(185, 13)
        Me.lblOrgineel.TabIndex = 5
        Me.lblOrgineel.Text = "Origineel: €250,00"
        '
        'GridControlAnnuleringRegels
        '
        Me.GridControlAnnuleringRegels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControlAnnuleringRegels.Location = New System.Drawing.Point(15, 78)
        Me.GridControlAnnuleringRegels.MainView = Me.GridViewAnnuleringRegels
        Me.GridControlAnnuleringRegels.Name = "GridControlAnnuleringRegels"
        Me.GridControlAnnuleringRegels.Size = New System.Drawing.Size(533, 290)
        Me.GridControlAnnuleringRegels.TabIndex = 4
        Me.GridControlAnnuleringRegels.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAnnuleringRegels})
        '
        'GridViewAnnuleringRegels
        '
        Me.GridViewAnnuleringRegels.GridControl = Me.GridControlAnnuleringRegels
        Me.GridViewAnnuleringRegels.Name = "GridViewAnnuleringRegels"
        Me.GridViewAnnuleringRegels.OptionsCustomization.AllowFilter = False
        Me.GridViewAnnuleringRegels.OptionsCustomization.AllowGroup = False
        Me.GridViewAnnuleringRegels.OptionsView.ShowGroupPanel = False
        '
        'txtCancelReason
        '
        Me.txtCancelReason.Location = New System.Drawing.Point(203, 52)
        Me.txtCancelReason.Name = "txtCancelReason"
        Me.txtCancelReason.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtCancelReason.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtCancelReason.Properties.PopupSizeable = True
        Me.txtCancelReason.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.txtCancelReason.Size = New System.Drawing.Size(204, 20)
        Me.txtCancelReason.TabIndex = 9
        '
        'frmBeforeCancellation
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(587, 518)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("frmBeforeCancellation.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "frmBeforeCancellation"
        Me.Text = "Annulering maken"
        CType(Me.txtTeAnnuleren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.GridControlAnnuleringRegels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAnnuleringRegels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCancelReason.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblTeBetalenHuur As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTeAnnuleren As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridControlAnnuleringRegels As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAnnuleringRegels As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblAnnulering As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBetaald As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTotaal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblOrgineel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCancelReason As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCancelReason As DevExpress.XtraEditors.ComboBoxEdit
End Class
