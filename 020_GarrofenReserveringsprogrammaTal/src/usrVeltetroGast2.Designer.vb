<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrVeltetroGast2
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblGast = New DevExpress.XtraEditors.LabelControl()
        Me.cmbGastType = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbTax = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblNachname = New DevExpress.XtraEditors.LabelControl()
        Me.txtNachname = New DevExpress.XtraEditors.TextEdit()
        Me.txtVorname = New DevExpress.XtraEditors.TextEdit()
        Me.lblVorname = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAnrede = New DevExpress.XtraEditors.TextEdit()
        Me.lblNation = New DevExpress.XtraEditors.LabelControl()
        Me.cmbNation = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblPLZOrt = New DevExpress.XtraEditors.LabelControl()
        Me.txtPLZOrt = New DevExpress.XtraEditors.TextEdit()
        Me.lblGebDatumAlter = New DevExpress.XtraEditors.LabelControl()
        Me.txtGebDatum = New DevExpress.XtraEditors.DateEdit()
        Me.txtAlter = New DevExpress.XtraEditors.TextEdit()
        Me.txtOrt = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtStrasse = New DevExpress.XtraEditors.TextEdit()
        CType(Me.cmbGastType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNachname.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVorname.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnrede.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNation.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPLZOrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGebDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGebDatum.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAlter.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrt.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStrasse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblGast
        '
        Me.lblGast.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGast.Appearance.Options.UseFont = True
        Me.lblGast.Location = New System.Drawing.Point(4, 4)
        Me.lblGast.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblGast.Name = "lblGast"
        Me.lblGast.Size = New System.Drawing.Size(50, 21)
        Me.lblGast.TabIndex = 0
        Me.lblGast.Text = "Gast1"
        '
        'cmbGastType
        '
        Me.cmbGastType.EditValue = "Hauptgemeldeter Gast"
        Me.cmbGastType.Location = New System.Drawing.Point(4, 32)
        Me.cmbGastType.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbGastType.Name = "cmbGastType"
        Me.cmbGastType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGastType.Properties.Items.AddRange(New Object() {"HG", "MP", "KI"})
        Me.cmbGastType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbGastType.Size = New System.Drawing.Size(213, 28)
        Me.cmbGastType.TabIndex = 1
        '
        'cmbTax
        '
        Me.cmbTax.EditValue = "Erw./pflichtig"
        Me.cmbTax.Location = New System.Drawing.Point(4, 70)
        Me.cmbTax.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbTax.Name = "cmbTax"
        Me.cmbTax.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTax.Properties.Items.AddRange(New Object() {"Erw./pflichtig", "Kind/frei"})
        Me.cmbTax.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbTax.Size = New System.Drawing.Size(213, 28)
        Me.cmbTax.TabIndex = 2
        '
        'lblNachname
        '
        Me.lblNachname.Location = New System.Drawing.Point(290, 75)
        Me.lblNachname.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblNachname.Name = "lblNachname"
        Me.lblNachname.Size = New System.Drawing.Size(80, 19)
        Me.lblNachname.TabIndex = 3
        Me.lblNachname.Text = "Nachname:"
        '
        'txtNachname
        '
        Me.txtNachname.Location = New System.Drawing.Point(423, 70)
        Me.txtNachname.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNachname.Name = "txtNachname"
        Me.txtNachname.Size = New System.Drawing.Size(249, 28)
        Me.txtNachname.TabIndex = 4
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(771, 70)
        Me.txtVorname.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(204, 28)
        Me.txtVorname.TabIndex = 6
        '
        'lblVorname
        '
        Me.lblVorname.Location = New System.Drawing.Point(681, 75)
        Me.lblVorname.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(70, 19)
        Me.lblVorname.TabIndex = 5
        Me.lblVorname.Text = "Vorname:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(290, 37)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(57, 19)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "Anrede:"
        '
        'txtAnrede
        '
        Me.txtAnrede.Location = New System.Drawing.Point(423, 32)
        Me.txtAnrede.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAnrede.Name = "txtAnrede"
        Me.txtAnrede.Size = New System.Drawing.Size(90, 28)
        Me.txtAnrede.TabIndex = 8
        '
        'lblNation
        '
        Me.lblNation.Location = New System.Drawing.Point(290, 115)
        Me.lblNation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblNation.Name = "lblNation"
        Me.lblNation.Size = New System.Drawing.Size(52, 19)
        Me.lblNation.TabIndex = 9
        Me.lblNation.Text = "Nation:"
        '
        'cmbNation
        '
        Me.cmbNation.EditValue = ""
        Me.cmbNation.Location = New System.Drawing.Point(423, 111)
        Me.cmbNation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbNation.Name = "cmbNation"
        Me.cmbNation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNation.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cmbNation.Size = New System.Drawing.Size(249, 28)
        Me.cmbNation.TabIndex = 10
        '
        'lblPLZOrt
        '
        Me.lblPLZOrt.Location = New System.Drawing.Point(681, 115)
        Me.lblPLZOrt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblPLZOrt.Name = "lblPLZOrt"
        Me.lblPLZOrt.Size = New System.Drawing.Size(32, 19)
        Me.lblPLZOrt.TabIndex = 11
        Me.lblPLZOrt.Text = "PLZ:"
        '
        'txtPLZOrt
        '
        Me.txtPLZOrt.Location = New System.Drawing.Point(771, 111)
        Me.txtPLZOrt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPLZOrt.Name = "txtPLZOrt"
        Me.txtPLZOrt.Size = New System.Drawing.Size(104, 28)
        Me.txtPLZOrt.TabIndex = 12
        '
        'lblGebDatumAlter
        '
        Me.lblGebDatumAlter.Location = New System.Drawing.Point(290, 191)
        Me.lblGebDatumAlter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lblGebDatumAlter.Name = "lblGebDatumAlter"
        Me.lblGebDatumAlter.Size = New System.Drawing.Size(126, 19)
        Me.lblGebDatumAlter.TabIndex = 13
        Me.lblGebDatumAlter.Text = "Geb.Datum/Alter:"
        '
        'txtGebDatum
        '
        Me.txtGebDatum.EditValue = Nothing
        Me.txtGebDatum.Location = New System.Drawing.Point(423, 187)
        Me.txtGebDatum.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtGebDatum.Name = "txtGebDatum"
        Me.txtGebDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGebDatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGebDatum.Size = New System.Drawing.Size(150, 28)
        Me.txtGebDatum.TabIndex = 14
        '
        'txtAlter
        '
        Me.txtAlter.Location = New System.Drawing.Point(582, 187)
        Me.txtAlter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAlter.Name = "txtAlter"
        Me.txtAlter.Size = New System.Drawing.Size(90, 28)
        Me.txtAlter.TabIndex = 15
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(771, 149)
        Me.txtOrt.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(204, 28)
        Me.txtOrt.TabIndex = 17
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(681, 153)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(29, 19)
        Me.LabelControl2.TabIndex = 16
        Me.LabelControl2.Text = "Ort:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(290, 153)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(56, 19)
        Me.LabelControl3.TabIndex = 18
        Me.LabelControl3.Text = "Strasse:"
        '
        'txtStrasse
        '
        Me.txtStrasse.Location = New System.Drawing.Point(423, 149)
        Me.txtStrasse.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(249, 28)
        Me.txtStrasse.TabIndex = 19
        '
        'usrVeltetroGast2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtStrasse)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.txtOrt)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.txtAlter)
        Me.Controls.Add(Me.txtGebDatum)
        Me.Controls.Add(Me.lblGebDatumAlter)
        Me.Controls.Add(Me.txtPLZOrt)
        Me.Controls.Add(Me.lblPLZOrt)
        Me.Controls.Add(Me.cmbNation)
        Me.Controls.Add(Me.lblNation)
        Me.Controls.Add(Me.txtAnrede)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtVorname)
        Me.Controls.Add(Me.lblVorname)
        Me.Controls.Add(Me.txtNachname)
        Me.Controls.Add(Me.lblNachname)
        Me.Controls.Add(Me.cmbTax)
        Me.Controls.Add(Me.cmbGastType)
        Me.Controls.Add(Me.lblGast)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "usrVeltetroGast2"
        Me.Size = New System.Drawing.Size(1010, 254)
        CType(Me.cmbGastType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNachname.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVorname.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnrede.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNation.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPLZOrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGebDatum.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGebDatum.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAlter.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrt.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStrasse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblGast As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbGastType As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbTax As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblNachname As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNachname As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtVorname As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblVorname As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAnrede As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNation As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbNation As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblPLZOrt As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPLZOrt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblGebDatumAlter As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtGebDatum As DevExpress.XtraEditors.DateEdit
    Friend WithEvents txtAlter As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtOrt As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtStrasse As DevExpress.XtraEditors.TextEdit
End Class
