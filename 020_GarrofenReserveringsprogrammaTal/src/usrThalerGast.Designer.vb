<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class usrThalerGast
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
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
        Me.lblGast.Location = New System.Drawing.Point(3, 3)
        Me.lblGast.Name = "lblGast"
        Me.lblGast.Size = New System.Drawing.Size(33, 13)
        Me.lblGast.TabIndex = 0
        Me.lblGast.Text = "Gast1"
        '
        'cmbGastType
        '
        Me.cmbGastType.EditValue = "Hauptgemeldeter Gast"
        Me.cmbGastType.Location = New System.Drawing.Point(3, 22)
        Me.cmbGastType.Name = "cmbGastType"
        Me.cmbGastType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbGastType.Properties.Items.AddRange(New Object() {"HG", "MP", "KI"})
        Me.cmbGastType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbGastType.Size = New System.Drawing.Size(142, 20)
        Me.cmbGastType.TabIndex = 1
        '
        'cmbTax
        '
        Me.cmbTax.EditValue = "Erw./pflichtig"
        Me.cmbTax.Location = New System.Drawing.Point(3, 48)
        Me.cmbTax.Name = "cmbTax"
        Me.cmbTax.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTax.Properties.Items.AddRange(New Object() {"Erw./pflichtig", "Kind/frei", "Kinder von 7 bis 15"})
        Me.cmbTax.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbTax.Size = New System.Drawing.Size(142, 20)
        Me.cmbTax.TabIndex = 2
        '
        'lblNachname
        '
        Me.lblNachname.Location = New System.Drawing.Point(193, 51)
        Me.lblNachname.Name = "lblNachname"
        Me.lblNachname.Size = New System.Drawing.Size(54, 13)
        Me.lblNachname.TabIndex = 3
        Me.lblNachname.Text = "Nachname:"
        '
        'txtNachname
        '
        Me.txtNachname.Location = New System.Drawing.Point(282, 48)
        Me.txtNachname.Name = "txtNachname"
        Me.txtNachname.Size = New System.Drawing.Size(166, 20)
        Me.txtNachname.TabIndex = 4
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(514, 48)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(136, 20)
        Me.txtVorname.TabIndex = 6
        '
        'lblVorname
        '
        Me.lblVorname.Location = New System.Drawing.Point(454, 51)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(46, 13)
        Me.lblVorname.TabIndex = 5
        Me.lblVorname.Text = "Vorname:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(193, 25)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl1.TabIndex = 7
        Me.LabelControl1.Text = "Anrede:"
        '
        'txtAnrede
        '
        Me.txtAnrede.Location = New System.Drawing.Point(282, 22)
        Me.txtAnrede.Name = "txtAnrede"
        Me.txtAnrede.Size = New System.Drawing.Size(60, 20)
        Me.txtAnrede.TabIndex = 8
        '
        'lblNation
        '
        Me.lblNation.Location = New System.Drawing.Point(193, 79)
        Me.lblNation.Name = "lblNation"
        Me.lblNation.Size = New System.Drawing.Size(35, 13)
        Me.lblNation.TabIndex = 9
        Me.lblNation.Text = "Nation:"
        '
        'cmbNation
        '
        Me.cmbNation.EditValue = ""
        Me.cmbNation.Location = New System.Drawing.Point(282, 76)
        Me.cmbNation.Name = "cmbNation"
        Me.cmbNation.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNation.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbNation.Size = New System.Drawing.Size(166, 20)
        Me.cmbNation.TabIndex = 10
        '
        'lblPLZOrt
        '
        Me.lblPLZOrt.Location = New System.Drawing.Point(454, 79)
        Me.lblPLZOrt.Name = "lblPLZOrt"
        Me.lblPLZOrt.Size = New System.Drawing.Size(21, 13)
        Me.lblPLZOrt.TabIndex = 11
        Me.lblPLZOrt.Text = "PLZ:"
        '
        'txtPLZOrt
        '
        Me.txtPLZOrt.Location = New System.Drawing.Point(514, 76)
        Me.txtPLZOrt.Name = "txtPLZOrt"
        Me.txtPLZOrt.Size = New System.Drawing.Size(69, 20)
        Me.txtPLZOrt.TabIndex = 12
        '
        'lblGebDatumAlter
        '
        Me.lblGebDatumAlter.Location = New System.Drawing.Point(193, 131)
        Me.lblGebDatumAlter.Name = "lblGebDatumAlter"
        Me.lblGebDatumAlter.Size = New System.Drawing.Size(85, 13)
        Me.lblGebDatumAlter.TabIndex = 13
        Me.lblGebDatumAlter.Text = "Geb.Datum/Alter:"
        '
        'txtGebDatum
        '
        Me.txtGebDatum.EditValue = Nothing
        Me.txtGebDatum.Location = New System.Drawing.Point(282, 128)
        Me.txtGebDatum.Name = "txtGebDatum"
        Me.txtGebDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGebDatum.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGebDatum.Size = New System.Drawing.Size(100, 20)
        Me.txtGebDatum.TabIndex = 14
        '
        'txtAlter
        '
        Me.txtAlter.Location = New System.Drawing.Point(388, 128)
        Me.txtAlter.Name = "txtAlter"
        Me.txtAlter.Size = New System.Drawing.Size(60, 20)
        Me.txtAlter.TabIndex = 15
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(514, 102)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(136, 20)
        Me.txtOrt.TabIndex = 17
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(454, 105)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(20, 13)
        Me.LabelControl2.TabIndex = 16
        Me.LabelControl2.Text = "Ort:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(193, 105)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl3.TabIndex = 18
        Me.LabelControl3.Text = "Strasse:"
        '
        'txtStrasse
        '
        Me.txtStrasse.Location = New System.Drawing.Point(282, 102)
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(166, 20)
        Me.txtStrasse.TabIndex = 19
        '
        'usrThalerGast
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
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
        Me.Name = "usrThalerGast"
        Me.Size = New System.Drawing.Size(673, 174)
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
