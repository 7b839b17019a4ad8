Partial Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Me.txtBetriebskennzeichen.Location = New System.Drawing.Point(155, 55)
        Me.txtBetriebskennzeichen.Name = "txtBetriebskennzeichen"
        Me.txtBetriebskennzeichen.Size = New System.Drawing.Size(203, 20)
        Me.txtBetriebskennzeichen.TabIndex = 8
        Me.lblGemeindeNummer.Location = New System.Drawing.Point(15, 31)
        Me.lblGemeindeNummer.Name = "lblGemeindeNummer"
        Me.lblGemeindeNummer.Size = New System.Drawing.Size(94, 13)
        Me.lblGemeindeNummer.TabIndex = 7
        Me.lblGemeindeNummer.Text = "Gemeinde-Nummer:"
        Me.lblKennwort.Location = New System.Drawing.Point(15, 134)
        Me.lblKennwort.Name = "lblKennwort"
        Me.lblKennwort.Size = New System.Drawing.Size(50, 13)
        Me.lblKennwort.TabIndex = 5
        Me.lblKennwort.Text = "Kennwort:"
        Me.txtKennwort.Location = New System.Drawing.Point(155, 131)
        Me.txtKennwort.Name = "txtKennwort"
        Me.txtKennwort.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtKennwort.Size = New System.Drawing.Size(203, 20)
        Me.txtKennwort.TabIndex = 4
        Me.lblBenutzername.Location = New System.Drawing.Point(15, 108)
        Me.lblBenutzername.Name = "lblBenutzername"
        Me.lblBenutzername.Size = New System.Drawing.Size(73, 13)
        Me.lblBenutzername.TabIndex = 3
        Me.lblBenutzername.Text = "Benutzername:"
        Me.txtBenutzername.Location = New System.Drawing.Point(155, 105)
        Me.txtBenutzername.Name = "txtBenutzername"
        Me.txtBenutzername.Size = New System.Drawing.Size(203, 20)
        Me.txtBenutzername.TabIndex = 2
        Me.lblMCNummer.Location = New System.Drawing.Point(15, 82)
        Me.lblMCNummer.Name = "lblMCNummer"
        Me.lblMCNummer.Size = New System.Drawing.Size(70, 13)
        Me.lblMCNummer.TabIndex = 1
        Me.lblMCNummer.Text = "CompanyCode"
        Me.txtMCNummer.Location = New System.Drawing.Point(155, 79)
        Me.txtMCNummer.Name = "txtMCNummer"
        Me.txtMCNummer.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMCNummer.Size = New System.Drawing.Size(203, 20)
        Me.txtMCNummer.TabIndex = 0
        Me.txtGemeindeNummer.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGemeindeNummer.Location = New System.Drawing.Point(155, 29)
        Me.txtGemeindeNummer.Name = "txtGemeindeNummer"
        Me.txtGemeindeNummer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtGemeindeNummer.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtGemeindeNummer.Properties.Mask.EditMask = "n0"
        Me.txtGemeindeNummer.Size = New System.Drawing.Size(97, 20)
        Me.txtGemeindeNummer.TabIndex = 6
        Me.tabCatControl.Controls.Add(Me.GroupControl10)
        Me.tabCatControl.Name = "tabCatControl"
        Me.tabCatControl.Size = New System.Drawing.Size(1114, 647)
        Me.tabCatControl.Text = "Cat control"
        Me.GroupControl10.Controls.Add(Me.SimpleButton1)
        Me.GroupControl10.Controls.Add(Me.LabelControl106)
        Me.GroupControl10.Controls.Add(Me.cmbCatCardType)
        Me.GroupControl10.Controls.Add(Me.LabelControl105)
        Me.GroupControl10.Controls.Add(Me.ComboBoxEdit6)
        Me.GroupControl10.Controls.Add(Me.chkCatOnlineSync)
        Me.GroupControl10.Controls.Add(Me.txtCatUrl)
        Me.GroupControl10.Controls.Add(Me.LabelControl74)
        Me.GroupControl10.Controls.Add(Me.txtCatRelationApiKey)
        Me.GroupControl10.Controls.Add(Me.LabelControl75)
        Me.GroupControl10.Location = New System.Drawing.Point(44, 51)
        Me.GroupControl10.Name = "GroupControl10"
        Me.GroupControl10.Size = New System.Drawing.Size(541, 299)
        Me.GroupControl10.TabIndex = 3
        Me.GroupControl10.Text = "Instellingen"
        Me.SimpleButton1.Location = New System.Drawing.Point(129, 121)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 57
        Me.SimpleButton1.Text = "Load cards"
        Me.LabelControl106.Location = New System.Drawing.Point(24, 153)
        Me.LabelControl106.Name = "LabelControl106"
        Me.LabelControl106.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl106.TabIndex = 56
        Me.LabelControl106.Text = "Default card"
        Me.cmbCatCardType.EditValue = ""
        Me.cmbCatCardType.Location = New System.Drawing.Point(129, 149)
        Me.cmbCatCardType.Name = "cmbCatCardType"
        Me.cmbCatCardType.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbCatCardType.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbCatCardType.Size = New System.Drawing.Size(170, 20)
        Me.cmbCatCardType.TabIndex = 55
        Me.LabelControl105.Location = New System.Drawing.Point(26, 98)
        Me.LabelControl105.Name = "LabelControl105"
        Me.LabelControl105.Size = New System.Drawing.Size(14, 13)
        Me.LabelControl105.TabIndex = 54
        Me.LabelControl105.Text = "Pin"
        Me.ComboBoxEdit6.EditValue = "Unieke code"
        Me.ComboBoxEdit6.Location = New System.Drawing.Point(129, 95)
        Me.ComboBoxEdit6.Name = "ComboBoxEdit6"
        Me.ComboBoxEdit6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit6.Properties.Items.AddRange(New Object() {"Unieke code", "Reserveringnummer", "Factuurnummer"})
        Me.ComboBoxEdit6.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit6.Size = New System.Drawing.Size(170, 20)
        Me.ComboBoxEdit6.TabIndex = 53
        Me.chkCatOnlineSync.Location = New System.Drawing.Point(129, 175)
        Me.chkCatOnlineSync.Name = "chkCatOnlineSync"
        Me.chkCatOnlineSync.Properties.Caption = "Online Sync"
        Me.chkCatOnlineSync.Size = New System.Drawing.Size(171, 20)
        Me.chkCatOnlineSync.TabIndex = 17
        Me.txtCatUrl.Location = New System.Drawing.Point(128, 68)
        Me.txtCatUrl.Name = "txtCatUrl"
        Me.txtCatUrl.Size = New System.Drawing.Size(338, 20)
        Me.txtCatUrl.TabIndex = 16
        Me.LabelControl74.Location = New System.Drawing.Point(26, 71)
        Me.LabelControl74.Name = "LabelControl74"
        Me.LabelControl74.Size = New System.Drawing.Size(13, 13)
        Me.LabelControl74.TabIndex = 15
        Me.LabelControl74.Text = "Url"
        Me.txtCatRelationApiKey.Location = New System.Drawing.Point(127, 42)
        Me.txtCatRelationApiKey.Name = "txtCatRelationApiKey"
        Me.txtCatRelationApiKey.Size = New System.Drawing.Size(140, 20)
        Me.txtCatRelationApiKey.TabIndex = 14
        Me.LabelControl75.Location = New System.Drawing.Point(25, 45)
        Me.LabelControl75.Name = "LabelControl75"
        Me.LabelControl75.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl75.TabIndex = 13
        Me.LabelControl75.Text = "Relatiecode"
        Me.tabFacility2.Controls.Add(Me.GroupControl11)
        Me.tabFacility2.Name = "tabFacility2"
        Me.tabFacility2.Size = New System.Drawing.Size(1114, 647)
        Me.tabFacility2.Text = "Facility2"
        Me.GroupControl11.Controls.Add(Me.txtFacility2Password)
        Me.GroupControl11.Controls.Add(Me.LabelControl76)
        Me.GroupControl11.Controls.Add(Me.txtFacility2Username)
        Me.GroupControl11.Controls.Add(Me.LabelControl77)
        Me.GroupControl11.Location = New System.Drawing.Point(102, 55)
        Me.GroupControl11.Name = "GroupControl11"
        Me.GroupControl11.Size = New System.Drawing.Size(541, 299)
        Me.GroupControl11.TabIndex = 2
        Me.GroupControl11.Text = "Instellingen"
        Me.txtFacility2Password.Location = New System.Drawing.Point(128, 68)
        Me.txtFacility2Password.Name = "txtFacility2Password"
        Me.txtFacility2Password.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtFacility2Password.Size = New System.Drawing.Size(338, 20)
        Me.txtFacility2Password.TabIndex = 16
        Me.LabelControl76.Location = New System.Drawing.Point(26, 71)
        Me.LabelControl76.Name = "LabelControl76"
        Me.LabelControl76.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl76.TabIndex = 15
        Me.LabelControl76.Text = "Wachtwoord:"
        Me.txtFacility2Username.Location = New System.Drawing.Point(127, 42)
        Me.txtFacility2Username.Name = "txtFacility2Username"
        Me.txtFacility2Username.Size = New System.Drawing.Size(338, 20)
        Me.txtFacility2Username.TabIndex = 14
        Me.LabelControl77.Location = New System.Drawing.Point(25, 45)
        Me.LabelControl77.Name = "LabelControl77"
        Me.LabelControl77.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl77.TabIndex = 13
        Me.LabelControl77.Text = "Gebruikersnaam:"
        Me.XtraTabPage3.Controls.Add(Me.chkKleurenOverschrijven)
        Me.XtraTabPage3.Controls.Add(Me.GroupControl12)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1114, 647)
        Me.XtraTabPage3.Text = "Weergave"
        Me.chkKleurenOverschrijven.Location = New System.Drawing.Point(25, 439)
        Me.chkKleurenOverschrijven.Name = "chkKleurenOverschrijven"
        Me.chkKleurenOverschrijven.Properties.Caption = "Kleuren overschrijven"
        Me.chkKleurenOverschrijven.Size = New System.Drawing.Size(156, 20)
        Me.chkKleurenOverschrijven.TabIndex = 63
        Me.GroupControl12.Controls.Add(Me.ColorPickEigenaar)
        Me.GroupControl12.Controls.Add(Me.LabelControl100)
        Me.GroupControl12.Controls.Add(Me.SimpleButton2)
        Me.GroupControl12.Controls.Add(Me.LabelControl91)
        Me.GroupControl12.Controls.Add(Me.KeyplanNotAvailableColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl92)
        Me.GroupControl12.Controls.Add(Me.KeyplanAvailableColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl93)
        Me.GroupControl12.Controls.Add(Me.BlokkeringColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl90)
        Me.GroupControl12.Controls.Add(Me.IngecheckedOpenstaandColor)
        Me.GroupControl12.Controls.Add(Me.IngecheckedDeelsBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.IngecheckedBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl89)
        Me.GroupControl12.Controls.Add(Me.DeelFactuurOpenstaandColor)
        Me.GroupControl12.Controls.Add(Me.DeelFactuurDeelsBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.DeelfactuurBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl88)
        Me.GroupControl12.Controls.Add(Me.FactuurOpenstaandColor)
        Me.GroupControl12.Controls.Add(Me.FactuurDeelsBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.FactuurBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl87)
        Me.GroupControl12.Controls.Add(Me.BevestigingOpenstaandColor)
        Me.GroupControl12.Controls.Add(Me.BevestigingDeelsBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.BevestigingBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl86)
        Me.GroupControl12.Controls.Add(Me.LabelControl85)
        Me.GroupControl12.Controls.Add(Me.ReserveringOpenstaandColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl84)
        Me.GroupControl12.Controls.Add(Me.ReserveringDeelsBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl83)
        Me.GroupControl12.Controls.Add(Me.ReserveringBetaaldColor)
        Me.GroupControl12.Controls.Add(Me.LabelControl82)
        Me.GroupControl12.Enabled = False
        Me.GroupControl12.Location = New System.Drawing.Point(22, 15)
        Me.GroupControl12.Name = "GroupControl12"
        Me.GroupControl12.Size = New System.Drawing.Size(1031, 407)
        Me.GroupControl12.TabIndex = 62
        Me.GroupControl12.Text = "Kleuren planbord"
        Me.ColorPickEigenaar.EditValue = System.Drawing.Color.Empty
        Me.ColorPickEigenaar.Location = New System.Drawing.Point(365, 247)
        Me.ColorPickEigenaar.Name = "ColorPickEigenaar"
        Me.ColorPickEigenaar.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ColorPickEigenaar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ColorPickEigenaar.Size = New System.Drawing.Size(100, 20)
        Me.ColorPickEigenaar.TabIndex = 94
        Me.LabelControl100.Location = New System.Drawing.Point(275, 250)
        Me.LabelControl100.Name = "LabelControl100"
        Me.LabelControl100.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl100.TabIndex = 93
        Me.LabelControl100.Text = "Eigenaar:"
        Me.SimpleButton2.Location = New System.Drawing.Point(116, 349)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(153, 23)
        Me.SimpleButton2.TabIndex = 92
        Me.SimpleButton2.Text = "Overnemen uit Colors.xml"
        Me.LabelControl91.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl91.Appearance.Options.UseFont = True
        Me.LabelControl91.Location = New System.Drawing.Point(241, 284)
        Me.LabelControl91.Name = "LabelControl91"
        Me.LabelControl91.Size = New System.Drawing.Size(73, 13)
        Me.LabelControl91.TabIndex = 91
        Me.LabelControl91.Text = "Not available"
        Me.KeyplanNotAvailableColor.EditValue = System.Drawing.Color.Empty
        Me.KeyplanNotAvailableColor.Location = New System.Drawing.Point(241, 310)
        Me.KeyplanNotAvailableColor.Name = "KeyplanNotAvailableColor"
        Me.KeyplanNotAvailableColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.KeyplanNotAvailableColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.KeyplanNotAvailableColor.Size = New System.Drawing.Size(100, 20)
        Me.KeyplanNotAvailableColor.TabIndex = 90
        Me.LabelControl92.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl92.Appearance.Options.UseFont = True
        Me.LabelControl92.Location = New System.Drawing.Point(116, 284)
        Me.LabelControl92.Name = "LabelControl92"
        Me.LabelControl92.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl92.TabIndex = 89
        Me.LabelControl92.Text = "Available"
        Me.KeyplanAvailableColor.EditValue = System.Drawing.Color.Empty
        Me.KeyplanAvailableColor.Location = New System.Drawing.Point(116, 310)
        Me.KeyplanAvailableColor.Name = "KeyplanAvailableColor"
        Me.KeyplanAvailableColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.KeyplanAvailableColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.KeyplanAvailableColor.Size = New System.Drawing.Size(100, 20)
        Me.KeyplanAvailableColor.TabIndex = 88
        Me.LabelControl93.Location = New System.Drawing.Point(26, 313)
        Me.LabelControl93.Name = "LabelControl93"
        Me.LabelControl93.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl93.TabIndex = 87
        Me.LabelControl93.Text = "Keyplan"
        Me.BlokkeringColor.EditValue = System.Drawing.Color.Empty
        Me.BlokkeringColor.Location = New System.Drawing.Point(116, 247)
        Me.BlokkeringColor.Name = "BlokkeringColor"
        Me.BlokkeringColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.BlokkeringColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BlokkeringColor.Size = New System.Drawing.Size(100, 20)
        Me.BlokkeringColor.TabIndex = 86
        Me.LabelControl90.Location = New System.Drawing.Point(26, 250)
        Me.LabelControl90.Name = "LabelControl90"
        Me.LabelControl90.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl90.TabIndex = 85
        Me.LabelControl90.Text = "Blokkering"
        Me.IngecheckedOpenstaandColor.EditValue = System.Drawing.Color.Empty
        Me.IngecheckedOpenstaandColor.Location = New System.Drawing.Point(365, 196)
        Me.IngecheckedOpenstaandColor.Name = "IngecheckedOpenstaandColor"
        Me.IngecheckedOpenstaandColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.IngecheckedOpenstaandColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.IngecheckedOpenstaandColor.Size = New System.Drawing.Size(100, 20)
        Me.IngecheckedOpenstaandColor.TabIndex = 84
        Me.IngecheckedDeelsBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.IngecheckedDeelsBetaaldColor.Location = New System.Drawing.Point(241, 196)
        Me.IngecheckedDeelsBetaaldColor.Name = "IngecheckedDeelsBetaaldColor"
        Me.IngecheckedDeelsBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.IngecheckedDeelsBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.IngecheckedDeelsBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.IngecheckedDeelsBetaaldColor.TabIndex = 83
        Me.IngecheckedBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.IngecheckedBetaaldColor.Location = New System.Drawing.Point(116, 196)
        Me.IngecheckedBetaaldColor.Name = "IngecheckedBetaaldColor"
        Me.IngecheckedBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.IngecheckedBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.IngecheckedBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.IngecheckedBetaaldColor.TabIndex = 82
        Me.LabelControl89.Location = New System.Drawing.Point(26, 199)
        Me.LabelControl89.Name = "LabelControl89"
        Me.LabelControl89.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl89.TabIndex = 81
        Me.LabelControl89.Text = "Ingechecked"
        Me.DeelFactuurOpenstaandColor.EditValue = System.Drawing.Color.Empty
        Me.DeelFactuurOpenstaandColor.Location = New System.Drawing.Point(365, 170)
        Me.DeelFactuurOpenstaandColor.Name = "DeelFactuurOpenstaandColor"
        Me.DeelFactuurOpenstaandColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.DeelFactuurOpenstaandColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DeelFactuurOpenstaandColor.Size = New System.Drawing.Size(100, 20)
        Me.DeelFactuurOpenstaandColor.TabIndex = 80
        Me.DeelFactuurDeelsBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.DeelFactuurDeelsBetaaldColor.Location = New System.Drawing.Point(241, 170)
        Me.DeelFactuurDeelsBetaaldColor.Name = "DeelFactuurDeelsBetaaldColor"
        Me.DeelFactuurDeelsBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.DeelFactuurDeelsBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DeelFactuurDeelsBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.DeelFactuurDeelsBetaaldColor.TabIndex = 79
        Me.DeelfactuurBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.DeelfactuurBetaaldColor.Location = New System.Drawing.Point(116, 170)
        Me.DeelfactuurBetaaldColor.Name = "DeelfactuurBetaaldColor"
        Me.DeelfactuurBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.DeelfactuurBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DeelfactuurBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.DeelfactuurBetaaldColor.TabIndex = 78
        Me.LabelControl88.Location = New System.Drawing.Point(26, 173)
        Me.LabelControl88.Name = "LabelControl88"
        Me.LabelControl88.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl88.TabIndex = 77
        Me.LabelControl88.Text = "Deelfactuur"
        Me.FactuurOpenstaandColor.EditValue = System.Drawing.Color.Empty
        Me.FactuurOpenstaandColor.Location = New System.Drawing.Point(365, 144)
        Me.FactuurOpenstaandColor.Name = "FactuurOpenstaandColor"
        Me.FactuurOpenstaandColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.FactuurOpenstaandColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FactuurOpenstaandColor.Size = New System.Drawing.Size(100, 20)
        Me.FactuurOpenstaandColor.TabIndex = 76
        Me.FactuurDeelsBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.FactuurDeelsBetaaldColor.Location = New System.Drawing.Point(241, 144)
        Me.FactuurDeelsBetaaldColor.Name = "FactuurDeelsBetaaldColor"
        Me.FactuurDeelsBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.FactuurDeelsBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FactuurDeelsBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.FactuurDeelsBetaaldColor.TabIndex = 75
        Me.FactuurBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.FactuurBetaaldColor.Location = New System.Drawing.Point(116, 144)
        Me.FactuurBetaaldColor.Name = "FactuurBetaaldColor"
        Me.FactuurBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.FactuurBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.FactuurBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.FactuurBetaaldColor.TabIndex = 74
        Me.LabelControl87.Location = New System.Drawing.Point(26, 147)
        Me.LabelControl87.Name = "LabelControl87"
        Me.LabelControl87.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl87.TabIndex = 73
        Me.LabelControl87.Text = "Factuur"
        Me.BevestigingOpenstaandColor.EditValue = System.Drawing.Color.Empty
        Me.BevestigingOpenstaandColor.Location = New System.Drawing.Point(365, 118)
        Me.BevestigingOpenstaandColor.Name = "BevestigingOpenstaandColor"
        Me.BevestigingOpenstaandColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.BevestigingOpenstaandColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BevestigingOpenstaandColor.Size = New System.Drawing.Size(100, 20)
        Me.BevestigingOpenstaandColor.TabIndex = 72
        Me.BevestigingDeelsBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.BevestigingDeelsBetaaldColor.Location = New System.Drawing.Point(241, 118)
        Me.BevestigingDeelsBetaaldColor.Name = "BevestigingDeelsBetaaldColor"
        Me.BevestigingDeelsBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.BevestigingDeelsBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BevestigingDeelsBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.BevestigingDeelsBetaaldColor.TabIndex = 71
        Me.BevestigingBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.BevestigingBetaaldColor.Location = New System.Drawing.Point(116, 118)
        Me.BevestigingBetaaldColor.Name = "BevestigingBetaaldColor"
        Me.BevestigingBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.BevestigingBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.BevestigingBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.BevestigingBetaaldColor.TabIndex = 70
        Me.LabelControl86.Location = New System.Drawing.Point(26, 121)
        Me.LabelControl86.Name = "LabelControl86"
        Me.LabelControl86.Size = New System.Drawing.Size(55, 13)
        Me.LabelControl86.TabIndex = 69
        Me.LabelControl86.Text = "Bevestiging"
        Me.LabelControl85.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl85.Appearance.Options.UseFont = True
        Me.LabelControl85.Location = New System.Drawing.Point(365, 66)
        Me.LabelControl85.Name = "LabelControl85"
        Me.LabelControl85.Size = New System.Drawing.Size(68, 13)
        Me.LabelControl85.TabIndex = 68
        Me.LabelControl85.Text = "Openstaand"
        Me.ReserveringOpenstaandColor.EditValue = System.Drawing.Color.Empty
        Me.ReserveringOpenstaandColor.Location = New System.Drawing.Point(365, 92)
        Me.ReserveringOpenstaandColor.Name = "ReserveringOpenstaandColor"
        Me.ReserveringOpenstaandColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ReserveringOpenstaandColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReserveringOpenstaandColor.Size = New System.Drawing.Size(100, 20)
        Me.ReserveringOpenstaandColor.TabIndex = 67
        Me.LabelControl84.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl84.Appearance.Options.UseFont = True
        Me.LabelControl84.Location = New System.Drawing.Point(241, 66)
        Me.LabelControl84.Name = "LabelControl84"
        Me.LabelControl84.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl84.TabIndex = 66
        Me.LabelControl84.Text = "Deels betaald"
        Me.ReserveringDeelsBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.ReserveringDeelsBetaaldColor.Location = New System.Drawing.Point(241, 92)
        Me.ReserveringDeelsBetaaldColor.Name = "ReserveringDeelsBetaaldColor"
        Me.ReserveringDeelsBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ReserveringDeelsBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReserveringDeelsBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.ReserveringDeelsBetaaldColor.TabIndex = 65
        Me.LabelControl83.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl83.Appearance.Options.UseFont = True
        Me.LabelControl83.Location = New System.Drawing.Point(116, 66)
        Me.LabelControl83.Name = "LabelControl83"
        Me.LabelControl83.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl83.TabIndex = 64
        Me.LabelControl83.Text = "Betaald"
        Me.ReserveringBetaaldColor.EditValue = System.Drawing.Color.Empty
        Me.ReserveringBetaaldColor.Location = New System.Drawing.Point(116, 92)
        Me.ReserveringBetaaldColor.Name = "ReserveringBetaaldColor"
        Me.ReserveringBetaaldColor.Properties.AutomaticColor = System.Drawing.Color.Black
        Me.ReserveringBetaaldColor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ReserveringBetaaldColor.Size = New System.Drawing.Size(100, 20)
        Me.ReserveringBetaaldColor.TabIndex = 62
        Me.LabelControl82.Location = New System.Drawing.Point(26, 95)
        Me.LabelControl82.Name = "LabelControl82"
        Me.LabelControl82.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl82.TabIndex = 61
        Me.LabelControl82.Text = "Optie"
        Me.tabStEnD.Controls.Add(Me.GroupControl13)
        Me.tabStEnD.Name = "tabStEnD"
        Me.tabStEnD.Size = New System.Drawing.Size(1114, 647)
        Me.tabStEnD.Text = "ST&&D"
        Me.GroupControl13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupControl13.Controls.Add(Me.txtStenDUrl)
        Me.GroupControl13.Controls.Add(Me.LabelControl112)
        Me.GroupControl13.Controls.Add(Me.SimpleButton4)
        Me.GroupControl13.Controls.Add(Me.SimpleButton3)
        Me.GroupControl13.Controls.Add(Me.MemoEdit1)
        Me.GroupControl13.Controls.Add(Me.LabelControl111)
        Me.GroupControl13.Controls.Add(Me.cmbIdentifierTypes)
        Me.GroupControl13.Controls.Add(Me.LabelControl110)
        Me.GroupControl13.Controls.Add(Me.cmbTemplates)
        Me.GroupControl13.Controls.Add(Me.LabelControl109)
        Me.GroupControl13.Controls.Add(Me.txtStEnDPassword)
        Me.GroupControl13.Controls.Add(Me.LabelControl107)
        Me.GroupControl13.Controls.Add(Me.txtStEnDUsername)
        Me.GroupControl13.Controls.Add(Me.LabelControl108)
        Me.GroupControl13.Location = New System.Drawing.Point(15, 13)
        Me.GroupControl13.Name = "GroupControl13"
        Me.GroupControl13.Size = New System.Drawing.Size(1088, 601)
        Me.GroupControl13.TabIndex = 3
        Me.GroupControl13.Text = "Instellingen"
        Me.txtStenDUrl.Location = New System.Drawing.Point(128, 94)
        Me.txtStenDUrl.Name = "txtStenDUrl"
        Me.txtStenDUrl.Size = New System.Drawing.Size(338, 20)
        Me.txtStenDUrl.TabIndex = 26
        Me.LabelControl112.Location = New System.Drawing.Point(26, 97)
        Me.LabelControl112.Name = "LabelControl112"
        Me.LabelControl112.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl112.TabIndex = 25
        Me.LabelControl112.Text = "Url:"
        Me.SimpleButton4.Location = New System.Drawing.Point(719, 220)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(92, 23)
        Me.SimpleButton4.TabIndex = 24
        Me.SimpleButton4.Text = "Fill customfields"
        Me.SimpleButton4.Visible = False
        Me.SimpleButton3.Location = New System.Drawing.Point(127, 137)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton3.TabIndex = 23
        Me.SimpleButton3.Text = "Fill "
        Me.MemoEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MemoEdit1.Location = New System.Drawing.Point(125, 223)
        Me.MemoEdit1.Name = "MemoEdit1"
        Me.MemoEdit1.Size = New System.Drawing.Size(588, 346)
        Me.MemoEdit1.TabIndex = 22
        Me.MemoEdit1.Visible = False
        Me.LabelControl111.Location = New System.Drawing.Point(24, 221)
        Me.LabelControl111.Name = "LabelControl111"
        Me.LabelControl111.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl111.TabIndex = 21
        Me.LabelControl111.Text = "Customfields:"
        Me.LabelControl111.Visible = False
        Me.cmbIdentifierTypes.Enabled = False
        Me.cmbIdentifierTypes.Location = New System.Drawing.Point(126, 192)
        Me.cmbIdentifierTypes.Name = "cmbIdentifierTypes"
        Me.cmbIdentifierTypes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbIdentifierTypes.Size = New System.Drawing.Size(274, 20)
        Me.cmbIdentifierTypes.TabIndex = 20
        Me.LabelControl110.Location = New System.Drawing.Point(23, 194)
        Me.LabelControl110.Name = "LabelControl110"
        Me.LabelControl110.Size = New System.Drawing.Size(73, 13)
        Me.LabelControl110.TabIndex = 19
        Me.LabelControl110.Text = "Identifier type:"
        Me.cmbTemplates.Enabled = False
        Me.cmbTemplates.Location = New System.Drawing.Point(126, 166)
        Me.cmbTemplates.Name = "cmbTemplates"
        Me.cmbTemplates.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTemplates.Size = New System.Drawing.Size(274, 20)
        Me.cmbTemplates.TabIndex = 18
        Me.LabelControl109.Location = New System.Drawing.Point(23, 168)
        Me.LabelControl109.Name = "LabelControl109"
        Me.LabelControl109.Size = New System.Drawing.Size(48, 13)
        Me.LabelControl109.TabIndex = 17
        Me.LabelControl109.Text = "Template:"
        Me.txtStEnDPassword.Location = New System.Drawing.Point(128, 68)
        Me.txtStEnDPassword.Name = "txtStEnDPassword"
        Me.txtStEnDPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtStEnDPassword.Size = New System.Drawing.Size(338, 20)
        Me.txtStEnDPassword.TabIndex = 16
        Me.LabelControl107.Location = New System.Drawing.Point(26, 71)
        Me.LabelControl107.Name = "LabelControl107"
        Me.LabelControl107.Size = New System.Drawing.Size(65, 13)
        Me.LabelControl107.TabIndex = 15
        Me.LabelControl107.Text = "Wachtwoord:"
        Me.txtStEnDUsername.Location = New System.Drawing.Point(127, 42)
        Me.txtStEnDUsername.Name = "txtStEnDUsername"
        Me.txtStEnDUsername.Size = New System.Drawing.Size(338, 20)
        Me.txtStEnDUsername.TabIndex = 14
        Me.LabelControl108.Location = New System.Drawing.Point(25, 45)
        Me.LabelControl108.Name = "LabelControl108"
        Me.LabelControl108.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl108.TabIndex = 13
        Me.LabelControl108.Text = "Gebruikersnaam:"
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(945, 678)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.Location = New System.Drawing.Point(1029, 678)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnuleren.TabIndex = 2
        Me.btnAnnuleren.Text = "&Annuleren"
        Me.KortingPanel.Controls.Add(Me.LabelControl12)
        Me.KortingPanel.Location = New System.Drawing.Point(23, 67)
        Me.KortingPanel.Name = "KortingPanel"
        Me.KortingPanel.Size = New System.Drawing.Size(624, 256)
        Me.KortingPanel.TabIndex = 2
        Me.LabelControl12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl12.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.LabelControl12.Location = New System.Drawing.Point(3, 222)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(618, 31)
        Me.LabelControl12.TabIndex = 3
        Me.LabelControl12.Text = "Selecteer de perioden waarin korting wordt gegeven. Deze worden gebruikt voor de e" &
    "xtra kosten, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of kunnen gebruikt worden als default voor de accommodaties"
        Me.PanelPercentages.Controls.Add(Me.LabelControl43)
        Me.PanelPercentages.Controls.Add(Me.lblGrootboekOmschrijving)
        Me.PanelPercentages.Controls.Add(Me.LabelControl24)
        Me.PanelPercentages.Controls.Add(Me.cmbGrootboekrekeningen)
        Me.PanelPercentages.Controls.Add(Me.LabelControl17)
        Me.PanelPercentages.Controls.Add(Me.txtVanaf)
        Me.PanelPercentages.Controls.Add(Me.LabelControl16)
        Me.PanelPercentages.Controls.Add(Me.LabelControl15)
        Me.PanelPercentages.Controls.Add(Me.txtHuidigPercentage)
        Me.PanelPercentages.Controls.Add(Me.txtPercentageVanaf)
        Me.PanelPercentages.Location = New System.Drawing.Point(134, 58)
        Me.PanelPercentages.Name = "PanelPercentages"
        Me.PanelPercentages.Size = New System.Drawing.Size(423, 132)
        Me.PanelPercentages.TabIndex = 2
        Me.LabelControl43.Location = New System.Drawing.Point(235, 97)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl43.TabIndex = 14
        Me.lblGrootboekOmschrijving.Location = New System.Drawing.Point(235, 97)
        Me.lblGrootboekOmschrijving.Name = "lblGrootboekOmschrijving"
        Me.lblGrootboekOmschrijving.Size = New System.Drawing.Size(0, 13)
        Me.lblGrootboekOmschrijving.TabIndex = 13
        Me.LabelControl24.Location = New System.Drawing.Point(19, 97)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl24.TabIndex = 11
        Me.LabelControl24.Text = "Grootboekrekening:"
        Me.DxErrorProvider1.SetIconAlignment(Me.cmbGrootboekrekeningen, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.cmbGrootboekrekeningen.Location = New System.Drawing.Point(130, 94)
        Me.cmbGrootboekrekeningen.Name = "cmbGrootboekrekeningen"
        Me.cmbGrootboekrekeningen.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbGrootboekrekeningen.Size = New System.Drawing.Size(99, 20)
        Me.cmbGrootboekrekeningen.TabIndex = 12
        Me.cmbGrootboekrekeningen.TabStop = False
    End Sub
End Class
