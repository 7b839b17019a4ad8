<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBijlageToevoegen
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            components = Nothing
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
        txtNaam = New DevExpress.XtraEditors.TextEdit()
        txtDatum = New DevExpress.XtraEditors.DateEdit()
        lblNaam = New DevExpress.XtraEditors.LabelControl()
        lblDatum = New DevExpress.XtraEditors.LabelControl()
        btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        btnToevoegen = New DevExpress.XtraEditors.SimpleButton()
        lblFilename = New DevExpress.XtraEditors.LabelControl()
        CType(txtNaam.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtDatum.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(txtDatum.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' txtNaam
        ' 
        txtNaam.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtNaam.Location = New Point(107, 35)
        txtNaam.Name = "txtNaam"
        txtNaam.Size = New Size(352, 20)
        txtNaam.TabIndex = 0
        ' 
        ' txtDatum
        ' 
        txtDatum.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        txtDatum.EditValue = Nothing
        txtDatum.Location = New Point(107, 61)
        txtDatum.Name = "txtDatum"
        txtDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtDatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        txtDatum.Size = New Size(352, 20)
        txtDatum.TabIndex = 1
        ' 
        ' lblNaam
        ' 
        lblNaam.Location = New Point(26, 38)
        lblNaam.Name = "lblNaam"
        lblNaam.Size = New Size(31, 13)
        lblNaam.TabIndex = 2
        ' 
        ' lblDatum
        ' 
        lblDatum.Location = New Point(26, 64)
        lblDatum.Name = "lblDatum"
        lblDatum.Size = New Size(35, 13)
        lblDatum.TabIndex = 3
        ' 
        ' btnAnnuleren
        ' 
        btnAnnuleren.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnAnnuleren.DialogResult = DialogResult.Cancel
        btnAnnuleren.Location = New Point(384, 95)
        btnAnnuleren.Name = "btnAnnuleren"
        btnAnnuleren.Size = New Size(75, 23)
        btnAnnuleren.TabIndex = 4
        ' 
        ' btnToevoegen
        ' 
        btnToevoegen.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        btnToevoegen.Location = New Point(303, 95)
        btnToevoegen.Name = "btnToevoegen"
        btnToevoegen.Size = New Size(75, 23)
        btnToevoegen.TabIndex = 5
        ' 
        ' lblFilename
        ' 
        lblFilename.Location = New Point(26, 12)
        lblFilename.Name = "lblFilename"
        lblFilename.Size = New Size(24, 13)
        lblFilename.TabIndex = 6
        lblFilename.Text = "[File]"
        ' 
        ' frmBijlageToevoegen
        ' 
        AcceptButton = btnToevoegen
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = btnAnnuleren
        ClientSize = New Size(471, 130)
        Controls.Add(lblFilename)
        Controls.Add(btnToevoegen)
        Controls.Add(btnAnnuleren)
        Controls.Add(lblDatum)
        Controls.Add(lblNaam)
        Controls.Add(txtDatum)
        Controls.Add(txtNaam)
        Name = "frmBijlageToevoegen"
        ShowIcon = False
        Text = "Bijlage toevoegen"
        CType(txtNaam.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtDatum.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(txtDatum.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents txtNaam As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtDatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblNaam As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDatum As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAnnuleren As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnToevoegen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblFilename As DevExpress.XtraEditors.LabelControl
End Class
