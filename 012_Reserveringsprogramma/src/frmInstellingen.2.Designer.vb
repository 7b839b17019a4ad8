Partial Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.XtraTabPage1.Controls.Add(Me.cmbBetalingVoorNa)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl31)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl32)
        Me.XtraTabPage1.Controls.Add(Me.txtBetalingPeriode)
        Me.XtraTabPage1.Controls.Add(Me.cmbAanbetalingDatum)
        Me.XtraTabPage1.Controls.Add(Me.cmbAanbetalingVoorNa)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl23)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl22)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl21)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl20)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl19)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl18)
        Me.XtraTabPage1.Controls.Add(Me.txtAanbetalingspercentage)
        Me.XtraTabPage1.Controls.Add(Me.txtAanbetalingsperiode)
        Me.XtraTabPage1.Controls.Add(Me.txtVertrektijd)
        Me.XtraTabPage1.Controls.Add(Me.txtAankomsttijd)
        Me.XtraTabPage1.Controls.Add(Me.txtVolgendFactuurnummer)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl2)
        Me.XtraTabPage1.Controls.Add(Me.txtVolgendreserveringsnummer)
        Me.XtraTabPage1.Controls.Add(Me.LabelControl1)
        Me.XtraTabPage1.Controls.Add(Me.txtAanbetalingsbedrag)
        Me.XtraTabPage1.Controls.Add(Me.cmbNewPricingFromArrival)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1114, 647)
        Me.XtraTabPage1.Text = "Algemeen"
        '
        'LabelControl117
        '
        Me.LabelControl117.Location = New System.Drawing.Point(17, 303)
        Me.LabelControl117.Name = "LabelControl117"
        Me.LabelControl117.Size = New System.Drawing.Size(154, 13)
        Me.LabelControl117.TabIndex = 80
        Me.LabelControl117.Text = "Nieuwe prijzen vanaf aankomst:"
        '
        'txtPrefixFactuurnummer
        '
        Me.txtPrefixFactuurnummer.Location = New System.Drawing.Point(462, 39)
        Me.txtPrefixFactuurnummer.Name = "txtPrefixFactuurnummer"
        Me.txtPrefixFactuurnummer.Properties.AllowMouseWheel = False
        Me.txtPrefixFactuurnummer.Properties.Mask.BeepOnError = True
        Me.txtPrefixFactuurnummer.Size = New System.Drawing.Size(72, 20)
        Me.txtPrefixFactuurnummer.TabIndex = 78
        '
        'LabelControl116
        '
        Me.LabelControl116.Location = New System.Drawing.Point(348, 42)
        Me.LabelControl116.Name = "LabelControl116"
        Me.LabelControl116.Size = New System.Drawing.Size(108, 13)
        Me.LabelControl116.TabIndex = 77
        Me.LabelControl116.Text = "Prefix factuurnummer:"
        '
        'LabelControl115
        '
        Me.LabelControl115.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.LabelControl115.Appearance.Options.UseFont = True
        Me.LabelControl115.Location = New System.Drawing.Point(17, 539)
        Me.LabelControl115.Name = "LabelControl115"
        Me.LabelControl115.Size = New System.Drawing.Size(112, 13)
        Me.LabelControl115.TabIndex = 76
        Me.LabelControl115.Text = "Overige instellingen"
        '
        'chkPayonArrival
        '
        Me.chkPayonArrival.Location = New System.Drawing.Point(337, 91)
        Me.chkPayonArrival.Name = "chkPayonArrival"
        Me.chkPayonArrival.Properties.Caption = "Pay on arrival verdelen over betaalbedragen"
        Me.chkPayonArrival.Size = New System.Drawing.Size(269, 20)
        Me.chkPayonArrival.TabIndex = 75
        '
        'lblJongerenJaar
        '
        Me.lblJongerenJaar.Location = New System.Drawing.Point(305, 458)
        Me.lblJongerenJaar.Name = "lblJongerenJaar"
        Me.lblJongerenJaar.Size = New System.Drawing.Size(110, 13)
        Me.lblJongerenJaar.TabIndex = 74
        Me.lblJongerenJaar.Text = "Jongeren 0 t/m 12 jaar"
        '
        'LabelControl113
        '
        Me.LabelControl113.Location = New System.Drawing.Point(209, 458)
        Me.LabelControl113.Name = "LabelControl113"
        Me.LabelControl113.Size = New System.Drawing.Size(16, 13)
        Me.LabelControl113.TabIndex = 73
        Me.LabelControl113.Text = "t/m"
        '
        'txtJongeren
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtJongeren, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtJongeren.Location = New System.Drawing.Point(231, 455)
        Me.txtJongeren.Name = "txtJongeren"
        Me.txtJongeren.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtJongeren.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtJongeren.Properties.MaskSettings.Set("mask", "########")
        Me.txtJongeren.Size = New System.Drawing.Size(65, 20)
        Me.txtJongeren.TabIndex = 72
        '
        'lblJongeren
        '
        Me.lblJongeren.Location = New System.Drawing.Point(17, 461)
        Me.lblJongeren.Name = "lblJongeren"
        Me.lblJongeren.Size = New System.Drawing.Size(49, 13)
        Me.lblJongeren.TabIndex = 71
        Me.lblJongeren.Text = "Jongeren:"
        '
        'cmbOptieDatum
        '
        Me.cmbOptieDatum.Location = New System.Drawing.Point(420, 169)
        Me.cmbOptieDatum.Name = "cmbOptieDatum"
        Me.cmbOptieDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOptieDatum.Properties.Items.AddRange(New Object() {"Aankomstdatum", "Reserveerdatum"})
        Me.cmbOptieDatum.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbOptieDatum.Size = New System.Drawing.Size(114, 20)
        Me.cmbOptieDatum.TabIndex = 69
        '
        'cmbOptieVoorNa
        '
        Me.cmbOptieVoorNa.Location = New System.Drawing.Point(338, 169)
        Me.cmbOptieVoorNa.Name = "cmbOptieVoorNa"
        Me.cmbOptieVoorNa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOptieVoorNa.Properties.Items.AddRange(New Object() {"Voor", "Na"})
        Me.cmbOptieVoorNa.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbOptieVoorNa.Size = New System.Drawing.Size(76, 20)
        Me.cmbOptieVoorNa.TabIndex = 68
        '
        'LabelControl101
        '
        Me.LabelControl101.Location = New System.Drawing.Point(302, 172)
        Me.LabelControl101.Name = "LabelControl101"
        Me.LabelControl101.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl101.TabIndex = 67
        Me.LabelControl101.Text = "dagen"
        '
        'LabelControl102
        '
        Me.LabelControl102.Location = New System.Drawing.Point(18, 172)
        Me.LabelControl102.Name = "LabelControl102"
        Me.LabelControl102.Size = New System.Drawing.Size(91, 13)
        Me.LabelControl102.TabIndex = 70
        Me.LabelControl102.Text = "Vervaldatum optie:"
        '
        'txtOptiePeriode
        '
        Me.txtOptiePeriode.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOptiePeriode.Location = New System.Drawing.Point(232, 169)
        Me.txtOptiePeriode.Name = "txtOptiePeriode"
        Me.txtOptiePeriode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtOptiePeriode.Properties.Mask.EditMask = "[0-9]+"
        Me.txtOptiePeriode.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtOptiePeriode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtOptiePeriode.Size = New System.Drawing.Size(65, 20)
        Me.txtOptiePeriode.TabIndex = 66
        '
        'chkArrangementKeuze
        '
        Me.chkArrangementKeuze.Location = New System.Drawing.Point(232, 614)
        Me.chkArrangementKeuze.Name = "chkArrangementKeuze"
        Me.chkArrangementKeuze.Properties.Caption = "Arrangementkeuze tonen"
        Me.chkArrangementKeuze.Size = New System.Drawing.Size(171, 20)
        Me.chkArrangementKeuze.TabIndex = 65
        '
        'ComboBoxEdit5
        '
        Me.ComboBoxEdit5.EditValue = "Aanmaak factuur is factuurdatum"
        Me.ComboBoxEdit5.Location = New System.Drawing.Point(232, 248)
        Me.ComboBoxEdit5.Name = "ComboBoxEdit5"
        Me.ComboBoxEdit5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit5.Properties.Items.AddRange(New Object() {"Factuurdatum overnemen van Factuur", "Aanmaak factuur is factuurdatum"})
        Me.ComboBoxEdit5.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit5.Size = New System.Drawing.Size(302, 20)
        Me.ComboBoxEdit5.TabIndex = 64
        '
        'LabelControl94
        '
        Me.LabelControl94.Location = New System.Drawing.Point(18, 251)
        Me.LabelControl94.Name = "LabelControl94"
        Me.LabelControl94.Size = New System.Drawing.Size(181, 13)
        Me.LabelControl94.TabIndex = 63
        Me.LabelControl94.Text = "Bepaal datum credit nota (annulering)"
        '
        'chkBlokkeringenMetTijd
        '
        Me.chkBlokkeringenMetTijd.Location = New System.Drawing.Point(231, 588)
        Me.chkBlokkeringenMetTijd.Name = "chkBlokkeringenMetTijd"
        Me.chkBlokkeringenMetTijd.Properties.Caption = "Blokkeringen met tijd"
        Me.chkBlokkeringenMetTijd.Size = New System.Drawing.Size(171, 20)
        Me.chkBlokkeringenMetTijd.TabIndex = 62
        '
        'chkAccommodatieRegelsStandaardOpSlot
        '
        Me.chkAccommodatieRegelsStandaardOpSlot.Location = New System.Drawing.Point(231, 562)
        Me.chkAccommodatieRegelsStandaardOpSlot.Name = "chkAccommodatieRegelsStandaardOpSlot"
        Me.chkAccommodatieRegelsStandaardOpSlot.Properties.Caption = "Accommodatieregels op slot bij opslaan"
        Me.chkAccommodatieRegelsStandaardOpSlot.Size = New System.Drawing.Size(374, 20)
        Me.chkAccommodatieRegelsStandaardOpSlot.TabIndex = 61
        '
        'LabelControl70
        '
        Me.LabelControl70.Location = New System.Drawing.Point(18, 278)
        Me.LabelControl70.Name = "LabelControl70"
        Me.LabelControl70.Size = New System.Drawing.Size(79, 13)
        Me.LabelControl70.TabIndex = 60
        Me.LabelControl70.Text = "Prijzen afronden"
        '
        'ComboBoxEdit4
        '
        Me.ComboBoxEdit4.EditValue = ""
        Me.ComboBoxEdit4.Location = New System.Drawing.Point(232, 274)
        Me.ComboBoxEdit4.Name = "ComboBoxEdit4"
        Me.ComboBoxEdit4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit4.Properties.Items.AddRange(New Object() {"Niet afronden", "Afronden op 50 Cent", "Afronden op hele Euro's", "Afronden op 5 Euro"})
        Me.ComboBoxEdit4.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit4.Size = New System.Drawing.Size(169, 20)
        Me.ComboBoxEdit4.TabIndex = 59
        '
        'chkRateplanRequired
        '
        Me.chkRateplanRequired.Location = New System.Drawing.Point(232, 536)
        Me.chkRateplanRequired.Name = "chkRateplanRequired"
        Me.chkRateplanRequired.Properties.Caption = "Verplicht rateplan kiezen"
        Me.chkRateplanRequired.Size = New System.Drawing.Size(171, 20)
        Me.chkRateplanRequired.TabIndex = 58
        '
        'lblSeniorVanaf
        '
        Me.lblSeniorVanaf.Location = New System.Drawing.Point(305, 500)
        Me.lblSeniorVanaf.Name = "lblSeniorVanaf"
        Me.lblSeniorVanaf.Size = New System.Drawing.Size(86, 13)
        Me.lblSeniorVanaf.TabIndex = 57
        Me.lblSeniorVanaf.Text = "Senior v/a 65 jaar"
        '
        'lblTm3
        '
        Me.lblTm3.Location = New System.Drawing.Point(209, 500)
        Me.lblTm3.Name = "lblTm3"
        Me.lblTm3.Size = New System.Drawing.Size(16, 13)
        Me.lblTm3.TabIndex = 56
        Me.lblTm3.Text = "v/a"
        '
        'txtSenior
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtSenior, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtSenior.Location = New System.Drawing.Point(231, 497)
        Me.txtSenior.Name = "txtSenior"
        Me.txtSenior.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtSenior.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtSenior.Properties.MaskSettings.Set("mask", "########")
        Me.txtSenior.Size = New System.Drawing.Size(65, 20)
        Me.txtSenior.TabIndex = 55
        '
        'LabelControl35
        '
        Me.LabelControl35.Location = New System.Drawing.Point(17, 503)
        Me.LabelControl35.Name = "LabelControl35"
        Me.LabelControl35.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl35.TabIndex = 54
        Me.LabelControl35.Text = "Senior:"
        '
        'lblPrijsType
        '
        Me.lblPrijsType.Location = New System.Drawing.Point(633, 460)
        Me.lblPrijsType.Name = "lblPrijsType"
        Me.lblPrijsType.Size = New System.Drawing.Size(118, 13)
        Me.lblPrijsType.TabIndex = 53
        Me.lblPrijsType.Text = "Prijstype accommodaties"
        Me.lblPrijsType.Visible = False
        '
        'ComboBoxEdit3
        '
        Me.ComboBoxEdit3.EditValue = "Per accommodatie"
        Me.ComboBoxEdit3.Location = New System.Drawing.Point(801, 457)
        Me.ComboBoxEdit3.Name = "ComboBoxEdit3"
        Me.ComboBoxEdit3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit3.Properties.Items.AddRange(New Object() {"Per accommodatie", "Onderhoud prijzen"})
        Me.ComboBoxEdit3.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit3.Size = New System.Drawing.Size(170, 20)
        Me.ComboBoxEdit3.TabIndex = 52
        Me.ComboBoxEdit3.Visible = False
        '
        'lblVolwassenJaar
        '
        Me.lblVolwassenJaar.Location = New System.Drawing.Point(304, 479)
        Me.lblVolwassenJaar.Name = "lblVolwassenJaar"
        Me.lblVolwassenJaar.Size = New System.Drawing.Size(118, 13)
        Me.lblVolwassenJaar.TabIndex = 51
        Me.lblVolwassenJaar.Text = "Volwassen vanaf 13 jaar"
        '
        'lblKindJaar
        '
        Me.lblKindJaar.Location = New System.Drawing.Point(305, 432)
        Me.lblKindJaar.Name = "lblKindJaar"
        Me.lblKindJaar.Size = New System.Drawing.Size(85, 13)
        Me.lblKindJaar.TabIndex = 50
        Me.lblKindJaar.Text = "Kind 0 t/m 12 jaar"
        '
        'lblTm2
        '
        Me.lblTm2.Location = New System.Drawing.Point(209, 432)
        Me.lblTm2.Name = "lblTm2"
        Me.lblTm2.Size = New System.Drawing.Size(16, 13)
        Me.lblTm2.TabIndex = 49
        Me.lblTm2.Text = "t/m"
        '
        'lblBabyJaar
        '
        Me.lblBabyJaar.Location = New System.Drawing.Point(305, 406)
        Me.lblBabyJaar.Name = "lblBabyJaar"
        Me.lblBabyJaar.Size = New System.Drawing.Size(60, 13)
        Me.lblBabyJaar.TabIndex = 48
        Me.lblBabyJaar.Text = "niet gebruikt"
        '
        'lblTm1
        '
        Me.lblTm1.Location = New System.Drawing.Point(209, 406)
        Me.lblTm1.Name = "lblTm1"
        Me.lblTm1.Size = New System.Drawing.Size(16, 13)
        Me.lblTm1.TabIndex = 47
        Me.lblTm1.Text = "t/m"
        '
        'txtKindJaren
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtKindJaren, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtKindJaren.Location = New System.Drawing.Point(231, 429)
        Me.txtKindJaren.Name = "txtKindJaren"
        Me.txtKindJaren.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtKindJaren.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtKindJaren.Properties.MaskSettings.Set("mask", "########")
        Me.txtKindJaren.Size = New System.Drawing.Size(65, 20)
        Me.txtKindJaren.TabIndex = 46
        '
        'txtBabyJaren
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtBabyJaren, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtBabyJaren.Location = New System.Drawing.Point(231, 403)
        Me.txtBabyJaren.Name = "txtBabyJaren"
        Me.txtBabyJaren.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtBabyJaren.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.NumericMaskManager))
        Me.txtBabyJaren.Properties.MaskSettings.Set("mask", "########")
        Me.txtBabyJaren.Size = New System.Drawing.Size(65, 20)
        Me.txtBabyJaren.TabIndex = 45
        '
        'lblKind
        '
        Me.lblKind.Location = New System.Drawing.Point(17, 435)
        Me.lblKind.Name = "lblKind"
        Me.lblKind.Size = New System.Drawing.Size(24, 13)
        Me.lblKind.TabIndex = 44
        Me.lblKind.Text = "Kind:"
        '
        'lblBaby
        '
        Me.lblBaby.Location = New System.Drawing.Point(18, 409)
        Me.lblBaby.Name = "lblBaby"
        Me.lblBaby.Size = New System.Drawing.Size(28, 13)
        Me.lblBaby.TabIndex = 43
        Me.lblBaby.Text = "Baby:"
        '
        'lblAanbetalingsbedrag
        '
        Me.lblAanbetalingsbedrag.Location = New System.Drawing.Point(19, 94)
        Me.lblAanbetalingsbedrag.Name = "lblAanbetalingsbedrag"
        Me.lblAanbetalingsbedrag.Size = New System.Drawing.Size(100, 13)
        Me.lblAanbetalingsbedrag.TabIndex = 42
        Me.lblAanbetalingsbedrag.Text = "Aanbetalingsbedrag:"
        '
        'ComboBoxEdit2
        '
        Me.ComboBoxEdit2.EditValue = "Aanmaak factuur is factuurdatum"
        Me.ComboBoxEdit2.Location = New System.Drawing.Point(232, 221)
        Me.ComboBoxEdit2.Name = "ComboBoxEdit2"
        Me.ComboBoxEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit2.Properties.Items.AddRange(New Object() {"Aanmaak factuur is factuurdatum", "Aankomstdatum is factuurdatum", "Vertrekdatum is factuurdatum", "Factuurdatum overnemen van Factuur"})
        Me.ComboBoxEdit2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit2.Size = New System.Drawing.Size(302, 20)
        Me.ComboBoxEdit2.TabIndex = 37
        '
        'lblAanvullendeFactuurdatum
        '
        Me.lblAanvullendeFactuurdatum.Location = New System.Drawing.Point(18, 224)
        Me.lblAanvullendeFactuurdatum.Name = "lblAanvullendeFactuurdatum"
        Me.lblAanvullendeFactuurdatum.Size = New System.Drawing.Size(165, 13)
        Me.lblAanvullendeFactuurdatum.TabIndex = 36
        Me.lblAanvullendeFactuurdatum.Text = "Bepaal aanvullende factuurdatum:"
        '
        'TextEdit5
        '
        Me.TextEdit5.Location = New System.Drawing.Point(801, 481)
        Me.TextEdit5.Name = "TextEdit5"
        Me.TextEdit5.Size = New System.Drawing.Size(302, 20)
        Me.TextEdit5.TabIndex = 35
        Me.TextEdit5.Visible = False
        '
        'lblUrlAlgemeneVoorwaarden
        '
        Me.lblUrlAlgemeneVoorwaarden.Location = New System.Drawing.Point(587, 484)
        Me.lblUrlAlgemeneVoorwaarden.Name = "lblUrlAlgemeneVoorwaarden"
        Me.lblUrlAlgemeneVoorwaarden.Size = New System.Drawing.Size(129, 13)
        Me.lblUrlAlgemeneVoorwaarden.TabIndex = 34
        Me.lblUrlAlgemeneVoorwaarden.Text = "Url algemene voorwaarden"
        Me.lblUrlAlgemeneVoorwaarden.Visible = False
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.EditValue = "Aanmaak factuur is factuurdatum"
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(232, 195)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Properties.Items.AddRange(New Object() {"Aanmaak factuur is factuurdatum", "Aankomstdatum is factuurdatum", "Vertrekdatum is factuurdatum"})
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(302, 20)
        Me.ComboBoxEdit1.TabIndex = 30
        '
        'LabelControl38
        '
        Me.LabelControl38.Location = New System.Drawing.Point(18, 198)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(104, 13)
        Me.LabelControl38.TabIndex = 29
        Me.LabelControl38.Text = "Bepaal factuurdatum:"
        '
        'cmbBetalingDatum
        '
        Me.cmbBetalingDatum.Location = New System.Drawing.Point(420, 143)
        Me.cmbBetalingDatum.Name = "cmbBetalingDatum"
        Me.cmbBetalingDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBetalingDatum.Properties.Items.AddRange(New Object() {"Aankomstdatum", "Vertrekdatum", "Reserveerdatum"})
        Me.cmbBetalingDatum.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBetalingDatum.Size = New System.Drawing.Size(114, 20)
        Me.cmbBetalingDatum.TabIndex = 18
        '
        'cmbBetalingVoorNa
        '
        Me.cmbBetalingVoorNa.Location = New System.Drawing.Point(338, 143)
        Me.cmbBetalingVoorNa.Name = "cmbBetalingVoorNa"
        Me.cmbBetalingVoorNa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBetalingVoorNa.Properties.Items.AddRange(New Object() {"Voor", "Na"})
        Me.cmbBetalingVoorNa.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBetalingVoorNa.Size = New System.Drawing.Size(76, 20)
        Me.cmbBetalingVoorNa.TabIndex = 17
        '
        'LabelControl31
        '
        Me.LabelControl31.Location = New System.Drawing.Point(302, 146)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl31.TabIndex = 16
        Me.LabelControl31.Text = "dagen"
        '
        'LabelControl32
        '
        Me.LabelControl32.Location = New System.Drawing.Point(18, 146)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl32.TabIndex = 22
        Me.LabelControl32.Text = "Betaling:"
        '
        'txtBetalingPeriode
        '
        Me.txtBetalingPeriode.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBetalingPeriode.Location = New System.Drawing.Point(232, 143)
        Me.txtBetalingPeriode.Name = "txtBetalingPeriode"
        Me.txtBetalingPeriode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtBetalingPeriode.Properties.Mask.EditMask = "[0-9]+"
        Me.txtBetalingPeriode.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtBetalingPeriode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBetalingPeriode.Size = New System.Drawing.Size(65, 20)
        Me.txtBetalingPeriode.TabIndex = 15
        '
        'cmbAanbetalingDatum
        '
        Me.cmbAanbetalingDatum.Location = New System.Drawing.Point(420, 117)
        Me.cmbAanbetalingDatum.Name = "cmbAanbetalingDatum"
        Me.cmbAanbetalingDatum.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbAanbetalingDatum.Properties.Items.AddRange(New Object() {"Aankomstdatum", "Vertrekdatum", "Reserveerdatum"})
        Me.cmbAanbetalingDatum.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbAanbetalingDatum.Size = New System.Drawing.Size(114, 20)
        Me.cmbAanbetalingDatum.TabIndex = 14
        '
        'cmbAanbetalingVoorNa
        '
        Me.cmbAanbetalingVoorNa.Location = New System.Drawing.Point(338, 117)
        Me.cmbAanbetalingVoorNa.Name = "cmbAanbetalingVoorNa"
        Me.cmbAanbetalingVoorNa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbAanbetalingVoorNa.Properties.Items.AddRange(New Object() {"Voor", "Na"})
        Me.cmbAanbetalingVoorNa.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbAanbetalingVoorNa.Size = New System.Drawing.Size(76, 20)
        Me.cmbAanbetalingVoorNa.TabIndex = 13
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(302, 68)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(140, 13)
        Me.LabelControl23.TabIndex = 17
        Me.LabelControl23.Text = "van het totale factuurbedrag"
        '
        'LabelControl22
        '
        Me.LabelControl22.Location = New System.Drawing.Point(302, 120)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(30, 13)
        Me.LabelControl22.TabIndex = 12
        Me.LabelControl22.Text = "dagen"
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(19, 68)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(121, 13)
        Me.LabelControl21.TabIndex = 15
        Me.LabelControl21.Text = "Aanbetalingspercentage:"
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(18, 120)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl20.TabIndex = 14
        Me.LabelControl20.Text = "Aanbetaling:"
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(18, 363)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(54, 13)
        Me.LabelControl19.TabIndex = 13
        Me.LabelControl19.Text = "Vertrektijd:"
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(17, 337)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(66, 13)
        Me.LabelControl18.TabIndex = 12
        Me.LabelControl18.Text = "Aankomsttijd:"
        '
        'txtAanbetalingspercentage
        '
        Me.txtAanbetalingspercentage.Location = New System.Drawing.Point(232, 65)
        Me.txtAanbetalingspercentage.Name = "txtAanbetalingspercentage"
        Me.txtAanbetalingspercentage.Properties.Mask.EditMask = "P"
        Me.txtAanbetalingspercentage.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtAanbetalingspercentage.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanbetalingspercentage.Size = New System.Drawing.Size(64, 20)
        Me.txtAanbetalingspercentage.TabIndex = 10
        '
        'txtAanbetalingsperiode
        '
        Me.txtAanbetalingsperiode.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAanbetalingsperiode.Location = New System.Drawing.Point(232, 117)
        Me.txtAanbetalingsperiode.Name = "txtAanbetalingsperiode"
        Me.txtAanbetalingsperiode.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAanbetalingsperiode.Properties.Mask.EditMask = "[0-9]+"
        Me.txtAanbetalingsperiode.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtAanbetalingsperiode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanbetalingsperiode.Size = New System.Drawing.Size(64, 20)
        Me.txtAanbetalingsperiode.TabIndex = 11
        '
        'txtVertrektijd
        '
        Me.txtVertrektijd.EditValue = New Date(2010, 4, 3, 0, 0, 0, 0)
        Me.txtVertrektijd.Location = New System.Drawing.Point(231, 360)
        Me.txtVertrektijd.Name = "txtVertrektijd"
        Me.txtVertrektijd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtVertrektijd.Properties.Mask.EditMask = "t"
        Me.txtVertrektijd.Size = New System.Drawing.Size(100, 20)
        Me.txtVertrektijd.TabIndex = 9
        '
        'txtAankomsttijd
        '
        Me.txtAankomsttijd.EditValue = New Date(2010, 4, 3, 0, 0, 0, 0)
        Me.txtAankomsttijd.Location = New System.Drawing.Point(231, 334)
        Me.txtAankomsttijd.Name = "txtAankomsttijd"
        Me.txtAankomsttijd.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtAankomsttijd.Properties.Mask.EditMask = "t"
        Me.txtAankomsttijd.Size = New System.Drawing.Size(100, 20)
        Me.txtAankomsttijd.TabIndex = 8
        '
        'txtVolgendFactuurnummer
        '
        Me.txtVolgendFactuurnummer.Location = New System.Drawing.Point(231, 39)
        Me.txtVolgendFactuurnummer.Name = "txtVolgendFactuurnummer"
        Me.txtVolgendFactuurnummer.Properties.AllowMouseWheel = False
        Me.txtVolgendFactuurnummer.Properties.Mask.BeepOnError = True
        Me.txtVolgendFactuurnummer.Properties.Mask.EditMask = "########"
        Me.txtVolgendFactuurnummer.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtVolgendFactuurnummer.Size = New System.Drawing.Size(100, 20)
        Me.txtVolgendFactuurnummer.TabIndex = 4
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(17, 42)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(118, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "Volgend factuurnummer:"
        '
        'txtVolgendreserveringsnummer
        '
        Me.txtVolgendreserveringsnummer.Location = New System.Drawing.Point(231, 13)
        Me.txtVolgendreserveringsnummer.Name = "txtVolgendreserveringsnummer"
        Me.txtVolgendreserveringsnummer.Properties.AllowMouseWheel = False
        Me.txtVolgendreserveringsnummer.Properties.Mask.EditMask = "########"
        Me.txtVolgendreserveringsnummer.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtVolgendreserveringsnummer.Size = New System.Drawing.Size(100, 20)
        Me.txtVolgendreserveringsnummer.TabIndex = 2
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(17, 16)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(143, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Volgend reserveringsnummer:"
        '
        'txtAanbetalingsbedrag
        '
        Me.txtAanbetalingsbedrag.Location = New System.Drawing.Point(232, 91)
        Me.txtAanbetalingsbedrag.Name = "txtAanbetalingsbedrag"
        Me.txtAanbetalingsbedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtAanbetalingsbedrag.Properties.Mask.EditMask = "c"
        Me.txtAanbetalingsbedrag.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanbetalingsbedrag.Size = New System.Drawing.Size(99, 20)
        Me.txtAanbetalingsbedrag.TabIndex = 40
        '
        'cmbNewPricingFromArrival
        '
        Me.cmbNewPricingFromArrival.EditValue = Nothing
        Me.cmbNewPricingFromArrival.Location = New System.Drawing.Point(232, 300)
        Me.cmbNewPricingFromArrival.Name = "cmbNewPricingFromArrival"
        Me.cmbNewPricingFromArrival.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbNewPricingFromArrival.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNewPricingFromArrival.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbNewPricingFromArrival.Size = New System.Drawing.Size(114, 20)
        Me.cmbNewPricingFromArrival.TabIndex = 79
        '
        'tabEigenaren
        '
        Me.tabEigenaren.Controls.Add(Me.chkBerekendeProvisieIsExBtw)
        Me.tabEigenaren.Controls.Add(Me.lblEigenarenHeader)
        Me.tabEigenaren.Controls.Add(Me.lblGrootboekProvisieBedrag)
        Me.tabEigenaren.Controls.Add(Me.chkBerekenProvisieInEx)
        Me.tabEigenaren.Controls.Add(Me.LabelControl61)
        Me.tabEigenaren.Controls.Add(Me.lblGrootboekProvisie)
        Me.tabEigenaren.Controls.Add(Me.txtGrootboekEindafrekening)
        Me.tabEigenaren.Controls.Add(Me.LabelControl60)
        Me.tabEigenaren.Controls.Add(Me.LabelControl39)
        Me.tabEigenaren.Controls.Add(Me.cmbBtwTariefEigenaren)
        Me.tabEigenaren.Controls.Add(Me.txtPercentageVooruitbetalingen)
        Me.tabEigenaren.Controls.Add(Me.LabelControl59)
        Me.tabEigenaren.Controls.Add(Me.lblBtwtariefEigenaren)
        Me.tabEigenaren.Controls.Add(Me.LabelControl58)
        Me.tabEigenaren.Controls.Add(Me.txtGrootboekVooruitbetalingen)
        Me.tabEigenaren.Margin = New System.Windows.Forms.Padding(2)
        Me.tabEigenaren.Name = "tabEigenaren"
        Me.tabEigenaren.Size = New System.Drawing.Size(1114, 647)
        Me.tabEigenaren.Text = "Eigenaren"
        '
        'chkBerekendeProvisieIsExBtw
        '
        Me.chkBerekendeProvisieIsExBtw.Location = New System.Drawing.Point(531, 84)
        Me.chkBerekendeProvisieIsExBtw.Name = "chkBerekendeProvisieIsExBtw"
        Me.chkBerekendeProvisieIsExBtw.Properties.Caption = "Berekende provisie is exclusief Btw"
        Me.chkBerekendeProvisieIsExBtw.Size = New System.Drawing.Size(299, 20)
        Me.chkBerekendeProvisieIsExBtw.TabIndex = 65
        '
        'lblEigenarenHeader
        '
        Me.lblEigenarenHeader.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.lblEigenarenHeader.Appearance.Options.UseFont = True
        Me.lblEigenarenHeader.Location = New System.Drawing.Point(24, 16)
        Me.lblEigenarenHeader.Name = "lblEigenarenHeader"
        Me.lblEigenarenHeader.Size = New System.Drawing.Size(98, 13)
        Me.lblEigenarenHeader.TabIndex = 28
        Me.lblEigenarenHeader.Text = "Eigenarenmodule"
        '
        'lblGrootboekProvisieBedrag
        '
        Me.lblGrootboekProvisieBedrag.Location = New System.Drawing.Point(344, 62)
        Me.lblGrootboekProvisieBedrag.Name = "lblGrootboekProvisieBedrag"
        Me.lblGrootboekProvisieBedrag.Size = New System.Drawing.Size(0, 13)
        Me.lblGrootboekProvisieBedrag.TabIndex = 39
        '
        'chkBerekenProvisieInEx
        '
        Me.chkBerekenProvisieInEx.Location = New System.Drawing.Point(236, 84)
        Me.chkBerekenProvisieInEx.Name = "chkBerekenProvisieInEx"
        Me.chkBerekenProvisieInEx.Properties.Caption = "Provisie berekenen op basis van de huur exclusief btw"
        Me.chkBerekenProvisieInEx.Size = New System.Drawing.Size(299, 20)
        Me.chkBerekenProvisieInEx.TabIndex = 38
        '
        'LabelControl61
        '
        Me.LabelControl61.Location = New System.Drawing.Point(311, 112)
        Me.LabelControl61.Name = "LabelControl61"
        Me.LabelControl61.Size = New System.Drawing.Size(171, 13)
        Me.LabelControl61.TabIndex = 63
        Me.LabelControl61.Text = "van de reeds ontvangen betalingen"
        '
        'lblGrootboekProvisie
        '
        Me.lblGrootboekProvisie.Location = New System.Drawing.Point(343, 62)
        Me.lblGrootboekProvisie.Name = "lblGrootboekProvisie"
        Me.lblGrootboekProvisie.Size = New System.Drawing.Size(0, 13)
        Me.lblGrootboekProvisie.TabIndex = 33
        '
        'txtGrootboekEindafrekening
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtGrootboekEindafrekening, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtGrootboekEindafrekening.Location = New System.Drawing.Point(239, 58)
        Me.txtGrootboekEindafrekening.Name = "txtGrootboekEindafrekening"
        Me.txtGrootboekEindafrekening.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtGrootboekEindafrekening.Size = New System.Drawing.Size(99, 20)
        Me.txtGrootboekEindafrekening.TabIndex = 32
        '
        'LabelControl60
        '
        Me.LabelControl60.Location = New System.Drawing.Point(23, 112)
        Me.LabelControl60.Name = "LabelControl60"
        Me.LabelControl60.Size = New System.Drawing.Size(132, 13)
        Me.LabelControl60.TabIndex = 62
        Me.LabelControl60.Text = "Percentage vooruitbetalen:"
        '
        'LabelControl39
        '
        Me.LabelControl39.Location = New System.Drawing.Point(24, 62)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(135, 13)
        Me.LabelControl39.TabIndex = 31
        Me.LabelControl39.Text = "Grootboekrekening provisie:"
        '
        'cmbBtwTariefEigenaren
        '
        Me.cmbBtwTariefEigenaren.Location = New System.Drawing.Point(239, 32)
        Me.cmbBtwTariefEigenaren.Name = "cmbBtwTariefEigenaren"
        Me.cmbBtwTariefEigenaren.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBtwTariefEigenaren.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBtwTariefEigenaren.Size = New System.Drawing.Size(169, 20)
        Me.cmbBtwTariefEigenaren.TabIndex = 19
        '
        'txtPercentageVooruitbetalingen
        '
        Me.txtPercentageVooruitbetalingen.Location = New System.Drawing.Point(236, 109)
        Me.txtPercentageVooruitbetalingen.Name = "txtPercentageVooruitbetalingen"
        Me.txtPercentageVooruitbetalingen.Properties.Mask.EditMask = "P"
        Me.txtPercentageVooruitbetalingen.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtPercentageVooruitbetalingen.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPercentageVooruitbetalingen.Size = New System.Drawing.Size(64, 20)
        Me.txtPercentageVooruitbetalingen.TabIndex = 61
        '
        'LabelControl59
        '
        Me.LabelControl59.Location = New System.Drawing.Point(23, 142)
        Me.LabelControl59.Name = "LabelControl59"
        Me.LabelControl59.Size = New System.Drawing.Size(182, 13)
        Me.LabelControl59.TabIndex = 58
        Me.LabelControl59.Text = "Grootboekrekening vooruitbetalingen:"
        '
        'lblBtwtariefEigenaren
        '
        Me.lblBtwtariefEigenaren.Location = New System.Drawing.Point(24, 36)
        Me.lblBtwtariefEigenaren.Name = "lblBtwtariefEigenaren"
        Me.lblBtwtariefEigenaren.Size = New System.Drawing.Size(166, 13)
        Me.lblBtwtariefEigenaren.TabIndex = 26
        Me.lblBtwtariefEigenaren.Text = "Btw-tarief provisie eindafrekening:"
        '
        'LabelControl58
        '
        Me.LabelControl58.Location = New System.Drawing.Point(340, 138)
        Me.LabelControl58.Name = "LabelControl58"
        Me.LabelControl58.Size = New System.Drawing.Size(0, 13)
        Me.LabelControl58.TabIndex = 60
        '
        'txtGrootboekVooruitbetalingen
        '
        Me.DxErrorProvider1.SetIconAlignment(Me.txtGrootboekVooruitbetalingen, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtGrootboekVooruitbetalingen.Location = New System.Drawing.Point(235, 135)
        Me.txtGrootboekVooruitbetalingen.Name = "txtGrootboekVooruitbetalingen"
        Me.txtGrootboekVooruitbetalingen.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtGrootboekVooruitbetalingen.Size = New System.Drawing.Size(99, 20)
        Me.txtGrootboekVooruitbetalingen.TabIndex = 59
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.OmschrijvingenPanel)
        Me.XtraTabPage2.Controls.Add(Me.tabOmschrijvingen)
        Me.XtraTabPage2.Controls.Add(Me.GroupControl2)
        Me.XtraTabPage2.Controls.Add(Me.GroupControl1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1114, 647)
        Me.XtraTabPage2.Text = "Afdrukken"
        '
        'OmschrijvingenPanel
        '
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelControl99)
        Me.OmschrijvingenPanel.Controls.Add(Me.txtvrij1)
        Me.OmschrijvingenPanel.Controls.Add(Me.txtvrij5)
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelControl95)
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelControl98)
        Me.OmschrijvingenPanel.Controls.Add(Me.txtvrij2)
        Me.OmschrijvingenPanel.Controls.Add(Me.txtvrij4)
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelControl96)
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelControl97)
        Me.OmschrijvingenPanel.Controls.Add(Me.txtvrij3)
        Me.OmschrijvingenPanel.Location = New System.Drawing.Point(433, 152)
        Me.OmschrijvingenPanel.Name = "OmschrijvingenPanel"
        Me.OmschrijvingenPanel.Size = New System.Drawing.Size(536, 332)
        Me.OmschrijvingenPanel.TabIndex = 18
        '
        'LabelControl99
        '
        Me.LabelControl99.Location = New System.Drawing.Point(10, 262)
        Me.LabelControl99.Name = "LabelControl99"
        Me.LabelControl99.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl99.TabIndex = 16
        Me.LabelControl99.Text = "Vrije tekst 5:"
        '
        'txtvrij1
        '
        Me.txtvrij1.Location = New System.Drawing.Point(124, 11)
        Me.txtvrij1.Name = "txtvrij1"
        Me.txtvrij1.Properties.MaxLength = 255
        Me.txtvrij1.Size = New System.Drawing.Size(285, 56)
        Me.txtvrij1.TabIndex = 9
        '
        'txtvrij5
        '
        Me.txtvrij5.Location = New System.Drawing.Point(124, 259)
        Me.txtvrij5.Name = "txtvrij5"
        Me.txtvrij5.Properties.MaxLength = 255
        Me.txtvrij5.Size = New System.Drawing.Size(285, 56)
        Me.txtvrij5.TabIndex = 17
        '
        'LabelControl95
        '
        Me.LabelControl95.Location = New System.Drawing.Point(10, 14)
        Me.LabelControl95.Name = "LabelControl95"
        Me.LabelControl95.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl95.TabIndex = 8
        Me.LabelControl95.Text = "Vrije tekst 1:"
        '
        'LabelControl98
        '
        Me.LabelControl98.Location = New System.Drawing.Point(10, 200)
        Me.LabelControl98.Name = "LabelControl98"
        Me.LabelControl98.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl98.TabIndex = 14
        Me.LabelControl98.Text = "Vrije tekst 4:"
        '
        'txtvrij2
        '
        Me.txtvrij2.Location = New System.Drawing.Point(124, 73)
        Me.txtvrij2.Name = "txtvrij2"
        Me.txtvrij2.Properties.MaxLength = 255
        Me.txtvrij2.Size = New System.Drawing.Size(285, 56)
        Me.txtvrij2.TabIndex = 11
        '
        'txtvrij4
        '
        Me.txtvrij4.Location = New System.Drawing.Point(124, 197)
        Me.txtvrij4.Name = "txtvrij4"
        Me.txtvrij4.Properties.MaxLength = 255
        Me.txtvrij4.Size = New System.Drawing.Size(285, 56)
        Me.txtvrij4.TabIndex = 15
        '
        'LabelControl96
        '
        Me.LabelControl96.Location = New System.Drawing.Point(10, 76)
        Me.LabelControl96.Name = "LabelControl96"
        Me.LabelControl96.Size = New System.Drawing.Size(61, 13)

    End Sub

End Class
