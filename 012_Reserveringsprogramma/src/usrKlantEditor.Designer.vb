Partial Class usrKlantEditor
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrKlantEditor))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.txtKortingEigenGebruik = New DevExpress.XtraEditors.CalcEdit()
        Me.pnlMainConvertedLayout = New DevExpress.XtraLayout.LayoutControl()
        Me.chkGevalideerd = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        Me.txtVrijveld5 = New DevExpress.XtraEditors.TextEdit()
        Me.txtVrijveld4 = New DevExpress.XtraEditors.TextEdit()
        Me.txtVrijveld3 = New DevExpress.XtraEditors.TextEdit()
        Me.txtVrijveld2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtVrijveld1 = New DevExpress.XtraEditors.TextEdit()
        Me.BijlagenControl1 = New BijlagenControl()
        Me.txtHuisnummerToevoeging = New DevExpress.XtraEditors.TextEdit()
        Me.txtHuisnummer = New DevExpress.XtraEditors.TextEdit()
        Me.GridControlAccommodaties = New DevExpress.XtraGrid.GridControl()
        Me.GridViewAccommodaties = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtVoornaam = New Reserveringsprogramma.TitleCaseTextEdit()
        Me.txtAlert = New DevExpress.XtraEditors.TextEdit()
        Me.txtAchternaam = New Reserveringsprogramma.TitleCaseTextEdit()
        Me.txtTussenvoegsel = New DevExpress.XtraEditors.TextEdit()
        Me.txtAdres2 = New Reserveringsprogramma.TitleCaseTextEdit()
        Me.chkMailen = New DevExpress.XtraEditors.CheckEdit()
        Me.txtWachtwoord = New DevExpress.XtraEditors.TextEdit()
        Me.txtProvisie = New DevExpress.XtraEditors.CalcEdit()
        Me.txtDagenEigengebruik = New DevExpress.XtraEditors.SpinEdit()
        Me.gridHistorie = New DevExpress.XtraGrid.GridControl()
        Me.GridViewHistorie = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.txtMemo = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtBIC = New DevExpress.XtraEditors.TextEdit()
        Me.txtBtwnummer = New DevExpress.XtraEditors.TextEdit()
        Me.txtIBAN = New DevExpress.XtraEditors.TextEdit()
        Me.txtNaamRekeninghouder = New DevExpress.XtraEditors.TextEdit()
        Me.txtBankrekeningNummer = New DevExpress.XtraEditors.TextEdit()
        Me.txtEmail2 = New DevExpress.XtraEditors.TextEdit()
        Me.txtFax = New DevExpress.XtraEditors.TextEdit()
        Me.txtTelefoonMob = New DevExpress.XtraEditors.TextEdit()
        Me.txtTelefoon = New DevExpress.XtraEditors.TextEdit()
        Me.txtEmail = New DevExpress.XtraEditors.TextEdit()
        Me.cmbTaal = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtPlaats = New Reserveringsprogramma.TitleCaseTextEdit()
        Me.txtPostcode = New DevExpress.XtraEditors.TextEdit()
        Me.txtAdres = New Reserveringsprogramma.TitleCaseTextEdit()
        Me.txtContactpersoon = New DevExpress.XtraEditors.TextEdit()
        Me.cmbLand = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtBedrijfsnaam = New Reserveringsprogramma.TitleCaseTextEdit()
        Me.txtAanhef = New Reserveringsprogramma.TitleCaseTextEdit()
        Me.txtKlantnummer = New DevExpress.XtraEditors.ButtonEdit()
        Me.chkOmzetTonen = New DevExpress.XtraEditors.CheckEdit()
        Me.chkpersoonsgegevens = New DevExpress.XtraEditors.CheckEdit()
        Me.txtStraat = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.tabMemo = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.tabMemo2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tabHistory = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.gridHistorieitem = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupControl4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LabelControl5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem47 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem48 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem49 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem50 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem51 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.tabAccommodaties = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem16 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup10 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem46 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupControl3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LabelControl18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem14 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem52 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.gpPersoonsgegevens = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lblTaal = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem8 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem41 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem42 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem43 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl7 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.GroupControl1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LabelControl17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lblWachtwoord = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lblProvisie = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LabelControl6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem44 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem45 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.TextEdit10 = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControl1 = New DevExpress.XtraLayout.LayoutControl()
        Me.TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit4 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit5 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit6 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit7 = New DevExpress.XtraEditors.TextEdit()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.CalcEdit1 = New DevExpress.XtraEditors.CalcEdit()
        Me.TextEdit8 = New DevExpress.XtraEditors.TextEdit()
        Me.CalcEdit2 = New DevExpress.XtraEditors.CalcEdit()
        Me.SpinEdit1 = New DevExpress.XtraEditors.SpinEdit()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RichEditControl1 = New DevExpress.XtraRichEdit.RichEditControl()
        Me.TextEdit9 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit11 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit12 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit13 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit14 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit15 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit16 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit17 = New DevExpress.XtraEditors.TextEdit()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.TextEdit18 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit19 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit20 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit21 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit22 = New DevExpress.XtraEditors.TextEdit()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.TextEdit23 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit24 = New DevExpress.XtraEditors.TextEdit()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem9 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem10 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem11 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem12 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.TabbedControlGroup1 = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.LayoutControlGroup5 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem13 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup6 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem15 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup7 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem17 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem18 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem19 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem20 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup8 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem21 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem22 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem23 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem24 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem25 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem26 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup9 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem27 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem28 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem29 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem30 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem31 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem32 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem33 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem34 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem35 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem36 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem37 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem38 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem39 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem40 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutConverter1 = New DevExpress.XtraLayout.Converter.LayoutConverter(Me.components)
        Me.DxErrorProvider2 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        CType(Me.txtKortingEigenGebruik.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMainConvertedLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMainConvertedLayout.SuspendLayout()
        CType(Me.chkGevalideerd.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHuisnummerToevoeging.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHuisnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVoornaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAlert.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAchternaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTussenvoegsel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdres2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMailen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWachtwoord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvisie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDagenEigengebruik.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridHistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewHistorie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.txtBIC.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBtwnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIBAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaamRekeninghouder.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBankrekeningNummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTelefoonMob.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTelefoon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTaal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPlaats.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdres.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContactpersoon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBedrijfsnaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAanhef.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKlantnummer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOmzetTonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkpersoonsgegevens.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStraat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabMemo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridHistorieitem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabAccommodaties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gpPersoonsgegevens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTaal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWachtwoord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProvisie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelControl6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit10.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutControl1.SuspendLayout()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit7.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalcEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit8.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalcEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit9.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit11.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit12.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit13.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit14.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit15.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit16.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit17.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit18.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit19.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit20.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit21.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit22.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit23.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit24.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtKortingEigenGebruik
        '
        Me.txtKortingEigenGebruik.Location = New System.Drawing.Point(539, 306)
        Me.txtKortingEigenGebruik.Name = "txtKortingEigenGebruik"
        Me.txtKortingEigenGebruik.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtKortingEigenGebruik.Properties.EditFormat.FormatString = "#0.##"
        Me.txtKortingEigenGebruik.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtKortingEigenGebruik.Properties.Mask.EditMask = "P"
        Me.txtKortingEigenGebruik.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKortingEigenGebruik.Properties.MaxLength = 255
        Me.txtKortingEigenGebruik.Size = New System.Drawing.Size(340, 20)
        Me.txtKortingEigenGebruik.StyleController = Me.pnlMainConvertedLayout
        Me.txtKortingEigenGebruik.TabIndex = 18
        '
        'pnlMainConvertedLayout
        '
        Me.pnlMainConvertedLayout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMainConvertedLayout.Controls.Add(Me.chkGevalideerd)
        Me.pnlMainConvertedLayout.Controls.Add(Me.CheckEdit2)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtVrijveld5)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtVrijveld4)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtVrijveld3)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtVrijveld2)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtVrijveld1)
        Me.pnlMainConvertedLayout.Controls.Add(Me.BijlagenControl1)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtHuisnummerToevoeging)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtHuisnummer)
        Me.pnlMainConvertedLayout.Controls.Add(Me.GridControlAccommodaties)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtVoornaam)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtAlert)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtAchternaam)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtTussenvoegsel)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtAdres2)
        Me.pnlMainConvertedLayout.Controls.Add(Me.chkMailen)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtKortingEigenGebruik)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtWachtwoord)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtProvisie)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtDagenEigengebruik)
        Me.pnlMainConvertedLayout.Controls.Add(Me.gridHistorie)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtMemo)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtBIC)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtBtwnummer)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtIBAN)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtNaamRekeninghouder)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtBankrekeningNummer)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtEmail2)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtFax)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtTelefoonMob)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtTelefoon)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtEmail)
        Me.pnlMainConvertedLayout.Controls.Add(Me.cmbTaal)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtPlaats)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtPostcode)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtAdres)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtContactpersoon)
        Me.pnlMainConvertedLayout.Controls.Add(Me.cmbLand)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtBedrijfsnaam)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtAanhef)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtKlantnummer)
        Me.pnlMainConvertedLayout.Controls.Add(Me.chkOmzetTonen)
        Me.pnlMainConvertedLayout.Controls.Add(Me.chkpersoonsgegevens)
        Me.pnlMainConvertedLayout.Controls.Add(Me.txtStraat)
        Me.pnlMainConvertedLayout.Location = New System.Drawing.Point(0, 0)
        Me.pnlMainConvertedLayout.Name = "pnlMainConvertedLayout"
        Me.pnlMainConvertedLayout.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(844, 63, 1350, 1131)
        Me.pnlMainConvertedLayout.Root = Me.LayoutControlGroup1
        Me.pnlMainConvertedLayout.Size = New System.Drawing.Size(920, 704)
        Me.pnlMainConvertedLayout.TabIndex = 5
        '
        'chkGevalideerd
        '
        Me.chkGevalideerd.Location = New System.Drawing.Point(652, 165)
        Me.chkGevalideerd.Name = "chkGevalideerd"
        Me.chkGevalideerd.Properties.Caption = "Mailadres gevalideerd"
        Me.chkGevalideerd.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.chkGevalideerd.Size = New System.Drawing.Size(227, 20)
        Me.chkGevalideerd.StyleController = Me.pnlMainConvertedLayout
        Me.chkGevalideerd.TabIndex = 41
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Location = New System.Drawing.Point(141, 689)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Caption = "Is eigenaar"
        Me.CheckEdit2.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.CheckEdit2.Size = New System.Drawing.Size(738, 20)
        Me.CheckEdit2.StyleController = Me.pnlMainConvertedLayout
        Me.CheckEdit2.TabIndex = 40
        '
        'txtVrijveld5
        '
        Me.txtVrijveld5.Location = New System.Drawing.Point(141, 665)
        Me.txtVrijveld5.Name = "txtVrijveld5"
        Me.txtVrijveld5.Size = New System.Drawing.Size(738, 20)
        Me.txtVrijveld5.StyleController = Me.pnlMainConvertedLayout
        Me.txtVrijveld5.TabIndex = 39
        '
        'txtVrijveld4
        '
        Me.txtVrijveld4.Location = New System.Drawing.Point(141, 641)
        Me.txtVrijveld4.Name = "txtVrijveld4"
        Me.txtVrijveld4.Size = New System.Drawing.Size(738, 20)
        Me.txtVrijveld4.StyleController = Me.pnlMainConvertedLayout
        Me.txtVrijveld4.TabIndex = 38
        '
        'txtVrijveld3
        '
        Me.txtVrijveld3.Location = New System.Drawing.Point(141, 617)
        Me.txtVrijveld3.Name = "txtVrijveld3"
        Me.txtVrijveld3.Size = New System.Drawing.Size(738, 20)
        Me.txtVrijveld3.StyleController = Me.pnlMainConvertedLayout
        Me.txtVrijveld3.TabIndex = 37
        '
        'txtVrijveld2
        '
        Me.txtVrijveld2.Location = New System.Drawing.Point(141, 593)
        Me.txtVrijveld2.Name = "txtVrijveld2"
        Me.txtVrijveld2.Size = New System.Drawing.Size(738, 20)
        Me.txtVrijveld2.StyleController = Me.pnlMainConvertedLayout
        Me.txtVrijveld2.TabIndex = 36
        '
        'txtVrijveld1
        '
        Me.txtVrijveld1.Location = New System.Drawing.Point(141, 569)
        Me.txtVrijveld1.Name = "txtVrijveld1"
        Me.txtVrijveld1.Size = New System.Drawing.Size(738, 20)
        Me.txtVrijveld1.StyleController = Me.pnlMainConvertedLayout
        Me.txtVrijveld1.TabIndex = 35
        '
        'BijlagenControl1
        '
        Me.BijlagenControl1.Location = New System.Drawing.Point(24, 425)
        Me.BijlagenControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.BijlagenControl1.Name = "BijlagenControl1"
        Me.BijlagenControl1.Size = New System.Drawing.Size(855, 284)
        Me.BijlagenControl1.TabIndex = 34
        '
        'txtHuisnummerToevoeging
        '
        Me.txtHuisnummerToevoeging.Location = New System.Drawing.Point(344, 169)
        Me.txtHuisnummerToevoeging.Name = "txtHuisnummerToevoeging"
        Me.txtHuisnummerToevoeging.Properties.NullValuePrompt = "Toev."
        Me.txtHuisnummerToevoeging.Size = New System.Drawing.Size(50, 20)
        Me.txtHuisnummerToevoeging.StyleController = Me.pnlMainConvertedLayout
        Me.txtHuisnummerToevoeging.TabIndex = 10
        '
        'txtHuisnummer
        '
        Me.txtHuisnummer.Location = New System.Drawing.Point(290, 169)
        Me.txtHuisnummer.Name = "txtHuisnummer"
        Me.txtHuisnummer.Properties.NullValuePrompt = "Nr"
        Me.txtHuisnummer.Size = New System.Drawing.Size(50, 20)
        Me.txtHuisnummer.StyleController = Me.pnlMainConvertedLayout
        Me.txtHuisnummer.TabIndex = 9
        '
        'GridControlAccommodaties
        '
        Me.GridControlAccommodaties.Location = New System.Drawing.Point(24, 425)
        Me.GridControlAccommodaties.MainView = Me.GridViewAccommodaties
        Me.GridControlAccommodaties.Name = "GridControlAccommodaties"
        Me.GridControlAccommodaties.Size = New System.Drawing.Size(855, 284)
        Me.GridControlAccommodaties.TabIndex = 14
        Me.GridControlAccommodaties.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewAccommodaties})
        '
        'GridViewAccommodaties
        '
        Me.GridViewAccommodaties.DetailHeight = 227
        Me.GridViewAccommodaties.FixedLineWidth = 1
        Me.GridViewAccommodaties.GridControl = Me.GridControlAccommodaties
        Me.GridViewAccommodaties.Name = "GridViewAccommodaties"
        Me.GridViewAccommodaties.OptionsBehavior.Editable = False
        Me.GridViewAccommodaties.OptionsBehavior.ReadOnly = True
        Me.GridViewAccommodaties.OptionsCustomization.AllowGroup = False
        Me.GridViewAccommodaties.OptionsView.ColumnAutoWidth = False
        Me.GridViewAccommodaties.OptionsView.ShowGroupPanel = False
        '
        'txtVoornaam
        '
        Me.txtVoornaam.Location = New System.Drawing.Point(195, 73)
        Me.txtVoornaam.Name = "txtVoornaam"
        Me.txtVoornaam.Properties.NullValuePrompt = "Voornaam"
        Me.txtVoornaam.Size = New System.Drawing.Size(50, 20)
        Me.txtVoornaam.StyleController = Me.pnlMainConvertedLayout
        Me.txtVoornaam.TabIndex = 2
        '
        'txtAlert
        '
        Me.txtAlert.Location = New System.Drawing.Point(141, 545)
        Me.txtAlert.Name = "txtAlert"
        Me.txtAlert.Size = New System.Drawing.Size(738, 20)
        Me.txtAlert.StyleController = Me.pnlMainConvertedLayout
        Me.txtAlert.TabIndex = 30
        '
        'txtAchternaam
        '
        Me.txtAchternaam.Location = New System.Drawing.Point(303, 73)
        Me.txtAchternaam.Name = "txtAchternaam"
        Me.txtAchternaam.Properties.NullValuePrompt = "Achternaam"
        Me.txtAchternaam.Size = New System.Drawing.Size(91, 20)
        Me.txtAchternaam.StyleController = Me.pnlMainConvertedLayout
        Me.txtAchternaam.TabIndex = 4
        '
        'txtTussenvoegsel
        '
        Me.txtTussenvoegsel.Location = New System.Drawing.Point(249, 73)
        Me.txtTussenvoegsel.MaximumSize = New System.Drawing.Size(50, 0)
        Me.txtTussenvoegsel.MinimumSize = New System.Drawing.Size(50, 0)
        Me.txtTussenvoegsel.Name = "txtTussenvoegsel"
        Me.txtTussenvoegsel.Properties.NullValuePrompt = "Tussen"
        Me.txtTussenvoegsel.Size = New System.Drawing.Size(50, 20)
        Me.txtTussenvoegsel.StyleController = Me.pnlMainConvertedLayout
        Me.txtTussenvoegsel.TabIndex = 3
        '
        'txtAdres2
        '
        Me.txtAdres2.Location = New System.Drawing.Point(141, 217)
        Me.txtAdres2.Name = "txtAdres2"
        Me.txtAdres2.Size = New System.Drawing.Size(253, 20)
        Me.txtAdres2.StyleController = Me.pnlMainConvertedLayout
        Me.txtAdres2.TabIndex = 12
        '
        'chkMailen
        '
        Me.chkMailen.Location = New System.Drawing.Point(422, 165)
        Me.chkMailen.Name = "chkMailen"
        Me.chkMailen.Properties.Caption = "Mailen"
        Me.chkMailen.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.chkMailen.Size = New System.Drawing.Size(226, 20)
        Me.chkMailen.StyleController = Me.pnlMainConvertedLayout
        Me.chkMailen.TabIndex = 24
        '
        'txtWachtwoord
        '
        Me.txtWachtwoord.Location = New System.Drawing.Point(539, 234)
        Me.txtWachtwoord.Name = "txtWachtwoord"
        Me.txtWachtwoord.Properties.Mask.EditMask = "00000-9999"
        Me.txtWachtwoord.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtWachtwoord.Properties.MaxLength = 255
        Me.txtWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWachtwoord.Size = New System.Drawing.Size(340, 20)
        Me.txtWachtwoord.StyleController = Me.pnlMainConvertedLayout
        Me.txtWachtwoord.TabIndex = 15
        '
        'txtProvisie
        '
        Me.txtProvisie.Location = New System.Drawing.Point(539, 258)
        Me.txtProvisie.Name = "txtProvisie"
        Me.txtProvisie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtProvisie.Properties.EditFormat.FormatString = "#0.##"
        Me.txtProvisie.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtProvisie.Properties.Mask.EditMask = "P"
        Me.txtProvisie.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtProvisie.Properties.MaxLength = 255
        Me.txtProvisie.Size = New System.Drawing.Size(340, 20)
        Me.txtProvisie.StyleController = Me.pnlMainConvertedLayout
        Me.txtProvisie.TabIndex = 16
        '
        'txtDagenEigengebruik
        '
        Me.txtDagenEigengebruik.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDagenEigengebruik.Location = New System.Drawing.Point(539, 282)
        Me.txtDagenEigengebruik.Name = "txtDagenEigengebruik"
        Me.txtDagenEigengebruik.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.txtDagenEigengebruik.Properties.EditFormat.FormatString = "#0.##"
        Me.txtDagenEigengebruik.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDagenEigengebruik.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.txtDagenEigengebruik.Properties.Mask.EditMask = "n0"
        Me.txtDagenEigengebruik.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtDagenEigengebruik.Properties.MaxLength = 255
        Me.txtDagenEigengebruik.Size = New System.Drawing.Size(340, 20)
        Me.txtDagenEigengebruik.StyleController = Me.pnlMainConvertedLayout
        Me.txtDagenEigengebruik.TabIndex = 17
        '
        'gridHistorie
        '
        Me.gridHistorie.Location = New System.Drawing.Point(24, 425)
        Me.gridHistorie.MainView = Me.GridViewHistorie
        Me.gridHistorie.Name = "gridHistorie"
        Me.gridHistorie.Size = New System.Drawing.Size(855, 284)
        Me.gridHistorie.TabIndex = 0
        Me.gridHistorie.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewHistorie})
        '
        'GridViewHistorie
        '
        Me.GridViewHistorie.DetailHeight = 227
        Me.GridViewHistorie.FixedLineWidth = 1
        Me.GridViewHistorie.GridControl = Me.gridHistorie
        Me.GridViewHistorie.Name = "GridViewHistorie"
        Me.GridViewHistorie.OptionsBehavior.Editable = False
        Me.GridViewHistorie.OptionsBehavior.ReadOnly = True
        Me.GridViewHistorie.OptionsCustomization.AllowGroup = False
        Me.GridViewHistorie.OptionsDetail.EnableMasterViewMode = False
        Me.GridViewHistorie.OptionsView.ColumnAutoWidth = False
        Me.GridViewHistorie.OptionsView.ShowGroupPanel = False
        '
        'txtMemo
        '
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMemo.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtMemo.Location = New System.Drawing.Point(24, 425)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(855, 284)
        Me.txtMemo.TabIndex = 0
        Me.txtMemo.Text = ""
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyItem, Me.CutItem, Me.PasteItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 70)
        '
        'CopyItem
        '
        Me.CopyItem.Name = "CopyItem"
        Me.CopyItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyItem.Text = "Copy"
        '
        'CutItem
        '
        Me.CutItem.Name = "CutItem"
        Me.CutItem.Size = New System.Drawing.Size(102, 22)
        Me.CutItem.Text = "Cut"
        '
        'PasteItem
        '
        Me.PasteItem.Name = "PasteItem"
        Me.PasteItem.Size = New System.Drawing.Size(102, 22)
        Me.PasteItem.Text = "Paste"
        '
        'txtBIC
        '
        Me.txtBIC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.txtBIC, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.txtBIC, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtBIC.Location = New System.Drawing.Point(141, 473)
        Me.txtBIC.Name = "txtBIC"
        Me.txtBIC.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBIC.Properties.MaxLength = 50
        Me.txtBIC.Size = New System.Drawing.Size(738, 20)
        Me.txtBIC.StyleController = Me.pnlMainConvertedLayout
        Me.txtBIC.TabIndex = 28
        '
        'txtBtwnummer
        '
        Me.txtBtwnummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBtwnummer.Location = New System.Drawing.Point(141, 521)
        Me.txtBtwnummer.Name = "txtBtwnummer"
        Me.txtBtwnummer.Properties.Mask.EditMask = "00000-9999"
        Me.txtBtwnummer.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBtwnummer.Properties.MaxLength = 50
        Me.txtBtwnummer.Size = New System.Drawing.Size(738, 20)
        Me.txtBtwnummer.StyleController = Me.pnlMainConvertedLayout
        Me.txtBtwnummer.TabIndex = 29
        '
        'txtIBAN
        '
        Me.txtIBAN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.txtIBAN, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.txtIBAN, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtIBAN.Location = New System.Drawing.Point(141, 449)
        Me.txtIBAN.Name = "txtIBAN"
        Me.txtIBAN.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtIBAN.Properties.MaxLength = 50
        Me.txtIBAN.Size = New System.Drawing.Size(738, 20)
        Me.txtIBAN.StyleController = Me.pnlMainConvertedLayout
        Me.txtIBAN.TabIndex = 27
        '
        'txtNaamRekeninghouder
        '
        Me.txtNaamRekeninghouder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNaamRekeninghouder.Location = New System.Drawing.Point(141, 425)
        Me.txtNaamRekeninghouder.Name = "txtNaamRekeninghouder"
        Me.txtNaamRekeninghouder.Properties.Mask.EditMask = "00000-9999"
        Me.txtNaamRekeninghouder.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtNaamRekeninghouder.Properties.MaxLength = 255
        Me.txtNaamRekeninghouder.Size = New System.Drawing.Size(738, 20)
        Me.txtNaamRekeninghouder.StyleController = Me.pnlMainConvertedLayout
        Me.txtNaamRekeninghouder.TabIndex = 25
        '
        'txtBankrekeningNummer
        '
        Me.txtBankrekeningNummer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.txtBankrekeningNummer, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.txtBankrekeningNummer, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtBankrekeningNummer.Location = New System.Drawing.Point(141, 497)
        Me.txtBankrekeningNummer.Name = "txtBankrekeningNummer"
        Me.txtBankrekeningNummer.Properties.Mask.EditMask = "00000-9999"
        Me.txtBankrekeningNummer.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBankrekeningNummer.Properties.MaxLength = 50
        Me.txtBankrekeningNummer.Size = New System.Drawing.Size(738, 20)
        Me.txtBankrekeningNummer.StyleController = Me.pnlMainConvertedLayout
        Me.txtBankrekeningNummer.TabIndex = 26
        '
        'txtEmail2
        '
        Me.txtEmail2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.txtEmail2, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.txtEmail2, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtEmail2.Location = New System.Drawing.Point(539, 117)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Properties.MaxLength = 255
        Me.txtEmail2.Size = New System.Drawing.Size(340, 20)
        Me.txtEmail2.StyleController = Me.pnlMainConvertedLayout
        Me.txtEmail2.TabIndex = 23
        '
        'txtFax
        '
        Me.txtFax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFax.Location = New System.Drawing.Point(539, 141)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Properties.Mask.EditMask = "00000-9999"
        Me.txtFax.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtFax.Properties.MaxLength = 25
        Me.txtFax.Size = New System.Drawing.Size(340, 20)
        Me.txtFax.StyleController = Me.pnlMainConvertedLayout
        Me.txtFax.TabIndex = 21
        '
        'txtTelefoonMob
        '
        Me.txtTelefoonMob.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTelefoonMob.Location = New System.Drawing.Point(539, 69)
        Me.txtTelefoonMob.Name = "txtTelefoonMob"
        Me.txtTelefoonMob.Properties.Mask.EditMask = "00000-9999"
        Me.txtTelefoonMob.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTelefoonMob.Properties.MaxLength = 25
        Me.txtTelefoonMob.Size = New System.Drawing.Size(340, 20)
        Me.txtTelefoonMob.StyleController = Me.pnlMainConvertedLayout
        Me.txtTelefoonMob.TabIndex = 20
        '
        'txtTelefoon
        '
        Me.txtTelefoon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTelefoon.Location = New System.Drawing.Point(539, 45)
        Me.txtTelefoon.Name = "txtTelefoon"
        Me.txtTelefoon.Properties.Mask.EditMask = "00000-9999"
        Me.txtTelefoon.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtTelefoon.Properties.MaxLength = 25
        Me.txtTelefoon.Size = New System.Drawing.Size(340, 20)
        Me.txtTelefoon.StyleController = Me.pnlMainConvertedLayout
        Me.txtTelefoon.TabIndex = 19
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.txtEmail, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.txtEmail, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.txtEmail.Location = New System.Drawing.Point(539, 93)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Properties.MaxLength = 100
        Me.txtEmail.Size = New System.Drawing.Size(340, 20)
        Me.txtEmail.StyleController = Me.pnlMainConvertedLayout
        Me.txtEmail.TabIndex = 22
        '
        'cmbTaal
        '
        Me.cmbTaal.Location = New System.Drawing.Point(141, 289)
        Me.cmbTaal.Name = "cmbTaal"
        Me.cmbTaal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTaal.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbTaal.Size = New System.Drawing.Size(253, 20)
        Me.cmbTaal.StyleController = Me.pnlMainConvertedLayout
        Me.cmbTaal.TabIndex = 15
        '
        'txtPlaats
        '
        Me.txtPlaats.Location = New System.Drawing.Point(141, 241)
        Me.txtPlaats.Name = "txtPlaats"
        Me.txtPlaats.Properties.Mask.EditMask = "00000-9999"
        Me.txtPlaats.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPlaats.Properties.MaxLength = 255
        Me.txtPlaats.Size = New System.Drawing.Size(253, 20)
        Me.txtPlaats.StyleController = Me.pnlMainConvertedLayout
        Me.txtPlaats.TabIndex = 13
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(141, 145)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Properties.Mask.EditMask = "00000-9999"
        Me.txtPostcode.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtPostcode.Properties.MaxLength = 50
        Me.txtPostcode.Properties.NullValuePrompt = "Wijzig land om buitenlandse postcode's in te voeren"
        Me.txtPostcode.Size = New System.Drawing.Size(253, 20)
        Me.txtPostcode.StyleController = Me.pnlMainConvertedLayout
        Me.txtPostcode.TabIndex = 7
        '
        'txtAdres
        '
        Me.txtAdres.Location = New System.Drawing.Point(141, 193)
        Me.txtAdres.Name = "txtAdres"
        Me.txtAdres.Properties.Mask.EditMask = "00000-9999"
        Me.txtAdres.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAdres.Properties.MaxLength = 255
        Me.txtAdres.Size = New System.Drawing.Size(253, 20)
        Me.txtAdres.StyleController = Me.pnlMainConvertedLayout
        Me.txtAdres.TabIndex = 11
        '
        'txtContactpersoon
        '
        Me.txtContactpersoon.Location = New System.Drawing.Point(141, 97)
        Me.txtContactpersoon.Name = "txtContactpersoon"
        Me.txtContactpersoon.Properties.Mask.EditMask = "00000-9999"
        Me.txtContactpersoon.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtContactpersoon.Properties.MaxLength = 255
        Me.txtContactpersoon.Size = New System.Drawing.Size(253, 20)
        Me.txtContactpersoon.StyleController = Me.pnlMainConvertedLayout
        Me.txtContactpersoon.TabIndex = 5
        '
        'cmbLand
        '
        Me.cmbLand.Location = New System.Drawing.Point(141, 265)
        Me.cmbLand.Name = "cmbLand"
        Me.cmbLand.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLand.Properties.NullText = ""
        Me.cmbLand.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.cmbLand.Properties.PopupSizeable = False
        Me.cmbLand.Size = New System.Drawing.Size(253, 20)
        Me.cmbLand.StyleController = Me.pnlMainConvertedLayout
        Me.cmbLand.TabIndex = 14
        '
        'txtBedrijfsnaam
        '
        Me.txtBedrijfsnaam.Location = New System.Drawing.Point(141, 121)
        Me.txtBedrijfsnaam.Name = "txtBedrijfsnaam"
        Me.txtBedrijfsnaam.Properties.Mask.EditMask = "00000-9999"
        Me.txtBedrijfsnaam.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtBedrijfsnaam.Properties.MaxLength = 50
        Me.txtBedrijfsnaam.Size = New System.Drawing.Size(253, 20)
        Me.txtBedrijfsnaam.StyleController = Me.pnlMainConvertedLayout
        Me.txtBedrijfsnaam.TabIndex = 6
        '
        'txtAanhef
        '
        Me.txtAanhef.Location = New System.Drawing.Point(141, 73)
        Me.txtAanhef.MaximumSize = New System.Drawing.Size(50, 0)
        Me.txtAanhef.MinimumSize = New System.Drawing.Size(50, 0)
        Me.txtAanhef.Name = "txtAanhef"
        Me.txtAanhef.Properties.Mask.EditMask = "00000-9999"
        Me.txtAanhef.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtAanhef.Properties.MaxLength = 255
        Me.txtAanhef.Properties.NullValuePrompt = "Aanhef"
        Me.txtAanhef.Size = New System.Drawing.Size(50, 20)
        Me.txtAanhef.StyleController = Me.pnlMainConvertedLayout
        Me.txtAanhef.TabIndex = 1
        '
        'txtKlantnummer
        '
        Me.txtKlantnummer.Location = New System.Drawing.Point(141, 45)
        Me.txtKlantnummer.Name = "txtKlantnummer"
        Me.txtKlantnummer.Properties.AppearanceReadOnly.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtKlantnummer.Properties.AppearanceReadOnly.Options.UseForeColor = True
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), System.Drawing.Image)
        Me.txtKlantnummer.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.txtKlantnummer.Properties.Mask.EditMask = "#########"
        Me.txtKlantnummer.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtKlantnummer.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtKlantnummer.Properties.ReadOnly = True
        Me.txtKlantnummer.Size = New System.Drawing.Size(253, 24)
        Me.txtKlantnummer.StyleController = Me.pnlMainConvertedLayout
        Me.txtKlantnummer.TabIndex = 0
        '
        'chkOmzetTonen
        '
        Me.chkOmzetTonen.Location = New System.Drawing.Point(539, 330)
        Me.chkOmzetTonen.Name = "chkOmzetTonen"
        Me.chkOmzetTonen.Properties.Caption = "Omzet tonen in eigenarenmodule"
        Me.chkOmzetTonen.Size = New System.Drawing.Size(340, 20)
        Me.chkOmzetTonen.StyleController = Me.pnlMainConvertedLayout
        Me.chkOmzetTonen.TabIndex = 32
        '
        'chkpersoonsgegevens
        '
        Me.chkpersoonsgegevens.Location = New System.Drawing.Point(539, 354)
        Me.chkpersoonsgegevens.Margin = New System.Windows.Forms.Padding(2)
        Me.chkpersoonsgegevens.Name = "chkpersoonsgegevens"
        Me.chkpersoonsgegevens.Properties.Caption = "Eigenaar heeft persoonsgegevens nodig"
        Me.chkpersoonsgegevens.Size = New System.Drawing.Size(340, 20)
        Me.chkpersoonsgegevens.StyleController = Me.pnlMainConvertedLayout
        Me.chkpersoonsgegevens.TabIndex = 33
        '
        'txtStraat
        '
        Me.txtStraat.Location = New System.Drawing.Point(141, 169)
        Me.txtStraat.Name = "txtStraat"
        Me.txtStraat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtStraat.Properties.NullValuePrompt = "Straat"
        Me.txtStraat.Size = New System.Drawing.Size(145, 20)
        Me.txtStraat.StyleController = Me.pnlMainConvertedLayout
        Me.txtStraat.TabIndex = 8
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tabMemo, Me.GroupControl3, Me.gpPersoonsgegevens, Me.GroupControl1})
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(903, 733)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'tabMemo
        '
        Me.tabMemo.CustomizationFormText = "tabMemo"
        Me.tabMemo.Location = New System.Drawing.Point(0, 378)
        Me.tabMemo.Name = "tabMemo"
        Me.tabMemo.SelectedTabPage = Me.GroupControl4
        Me.tabMemo.Size = New System.Drawing.Size(883, 335)
        Me.tabMemo.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.tabHistory, Me.GroupControl4, Me.tabMemo2, Me.tabAccommodaties, Me.LayoutControlGroup10})
        '
        'tabMemo2
        '
        Me.tabMemo2.CustomizationFormText = "Memo"
        Me.tabMemo2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem6})
        Me.tabMemo2.Location = New System.Drawing.Point(0, 0)
        Me.tabMemo2.Name = "tabMemo2"
        Me.tabMemo2.Size = New System.Drawing.Size(859, 288)
        Me.tabMemo2.Text = "Memo"
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.txtMemo
        Me.LayoutControlItem6.CustomizationFormText = "txtMemoitem"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem6.Name = "txtMemoitem"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(859, 288)
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem6.TextVisible = False
        '
        'tabHistory
        '
        Me.tabHistory.CustomizationFormText = "Historie"
        Me.tabHistory.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.gridHistorieitem})
        Me.tabHistory.Location = New System.Drawing.Point(0, 0)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.Size = New System.Drawing.Size(859, 288)
        Me.tabHistory.Text = "Historie"
        '
        'gridHistorieitem
        '
        Me.gridHistorieitem.Control = Me.gridHistorie
        Me.gridHistorieitem.CustomizationFormText = "gridHistorieitem"
        Me.gridHistorieitem.Location = New System.Drawing.Point(0, 0)
        Me.gridHistorieitem.Name = "gridHistorieitem"
        Me.gridHistorieitem.Size = New System.Drawing.Size(859, 288)
        Me.gridHistorieitem.TextSize = New System.Drawing.Size(0, 0)
        Me.gridHistorieitem.TextVisible = False
        '
        'GroupControl4
        '
        Me.GroupControl4.CustomizationFormText = "Overige"
        Me.GroupControl4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LabelControl5, Me.LabelControl16, Me.LabelControl4, Me.LabelControl14, Me.LayoutControlItem7, Me.LayoutControlItem47, Me.LayoutControlItem48, Me.LayoutControlItem49, Me.LayoutControlItem50, Me.LayoutControlItem51, Me.LabelControl15, Me.LayoutControlItem5})
        Me.GroupControl4.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(859, 288)
        Me.GroupControl4.Text = "Overige"
        '
        'LabelControl5
        '
        Me.LabelControl5.Control = Me.txtBIC
        Me.LabelControl5.CustomizationFormText = "BIC:"
        Me.LabelControl5.Location = New System.Drawing.Point(0, 48)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(859, 24)
        Me.LabelControl5.Text = "BIC:"
        Me.LabelControl5.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl16
        '
        Me.LabelControl16.Control = Me.txtBtwnummer
        Me.LabelControl16.CustomizationFormText = "Btw nummer:"
        Me.LabelControl16.Location = New System.Drawing.Point(0, 96)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(859, 24)
        Me.LabelControl16.Text = "Btw nummer:"
        Me.LabelControl16.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl4
        '
        Me.LabelControl4.Control = Me.txtIBAN
        Me.LabelControl4.CustomizationFormText = "IBAN:"
        Me.LabelControl4.Location = New System.Drawing.Point(0, 24)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(859, 24)
        Me.LabelControl4.Text = "IBAN:"
        Me.LabelControl4.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl14
        '
        Me.LabelControl14.Control = Me.txtNaamRekeninghouder
        Me.LabelControl14.CustomizationFormText = "Rekeninghouder:"
        Me.LabelControl14.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(859, 24)
        Me.LabelControl14.Text = "Rekeninghouder:"
        Me.LabelControl14.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem7
        '
        Me.LayoutControlItem7.Control = Me.txtAlert
        Me.LayoutControlItem7.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem7.Name = "LayoutControlItem7"
        Me.LayoutControlItem7.Size = New System.Drawing.Size(859, 24)
        Me.LayoutControlItem7.Text = "Alert:"
        Me.LayoutControlItem7.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem47
        '
        Me.LayoutControlItem47.Control = Me.txtVrijveld1
        Me.LayoutControlItem47.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItem47.Name = "LayoutControlItem47"
        Me.LayoutControlItem47.Size = New System.Drawing.Size(859, 24)
        Me.LayoutControlItem47.Text = "Vrijveld1"
        Me.LayoutControlItem47.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem48
        '
        Me.LayoutControlItem48.Control = Me.txtVrijveld2
        Me.LayoutControlItem48.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem48.Name = "LayoutControlItem48"
        Me.LayoutControlItem48.Size = New System.Drawing.Size(859, 24)
        Me.LayoutControlItem48.Text = "Vrijveld2"
        Me.LayoutControlItem48.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem49
        '
        Me.LayoutControlItem49.Control = Me.txtVrijveld3
        Me.LayoutControlItem49.Location = New System.Drawing.Point(0, 192)
        Me.LayoutControlItem49.Name = "LayoutControlItem49"
        Me.LayoutControlItem49.Size = New System.Drawing.Size(859, 24)
        Me.LayoutControlItem49.Text = "Vrijveld3"
        Me.LayoutControlItem49.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem50
        '
        Me.LayoutControlItem50.Control = Me.txtVrijveld4
        Me.LayoutControlItem50.Location = New System.Drawing.Point(0, 216)
        Me.LayoutControlItem50.Name = "LayoutControlItem50"
        Me.LayoutControlItem50.Size = New System.Drawing.Size(859, 24)
        Me.LayoutControlItem50.Text = "Vrijveld4"
        Me.LayoutControlItem50.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem51
        '
        Me.LayoutControlItem51.Control = Me.txtVrijveld5
        Me.LayoutControlItem51.Location = New System.Drawing.Point(0, 240)
        Me.LayoutControlItem51.Name = "LayoutControlItem51"
        Me.LayoutControlItem51.Size = New System.Drawing.Size(859, 24)
        Me.LayoutControlItem51.Text = "Vrijveld5"
        Me.LayoutControlItem51.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl15
        '
        Me.LabelControl15.Control = Me.txtBankrekeningNummer
        Me.LabelControl15.CustomizationFormText = "Rekeningnummer:"
        Me.LabelControl15.Location = New System.Drawing.Point(0, 72)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(859, 24)
        Me.LabelControl15.Text = "Overig:"
        Me.LabelControl15.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.CheckEdit2
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 264)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(859, 24)
        Me.LayoutControlItem5.Text = " "
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(105, 13)
        '
        'tabAccommodaties
        '
        Me.tabAccommodaties.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem16})
        Me.tabAccommodaties.Location = New System.Drawing.Point(0, 0)
        Me.tabAccommodaties.Name = "tabAccommodaties"
        Me.tabAccommodaties.Size = New System.Drawing.Size(859, 288)
        Me.tabAccommodaties.Text = "Accommodaties"
        '
        'LayoutControlItem16
        '
        Me.LayoutControlItem16.Control = Me.GridControlAccommodaties
        Me.LayoutControlItem16.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem16.Name = "LayoutControlItem16"
        Me.LayoutControlItem16.Size = New System.Drawing.Size(859, 288)
        Me.LayoutControlItem16.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem16.TextVisible = False
        '
        'LayoutControlGroup10
        '
        Me.LayoutControlGroup10.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem46})
        Me.LayoutControlGroup10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup10.Name = "LayoutControlGroup10"
        Me.LayoutControlGroup10.OptionsItemText.TextToControlDistance = 5
        Me.LayoutControlGroup10.Size = New System.Drawing.Size(859, 288)
        Me.LayoutControlGroup10.Text = "Bijlagen"
        '
        'LayoutControlItem46
        '
        Me.LayoutControlItem46.Control = Me.BijlagenControl1
        Me.LayoutControlItem46.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem46.Name = "LayoutControlItem46"
        Me.LayoutControlItem46.Size = New System.Drawing.Size(859, 288)
        Me.LayoutControlItem46.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem46.TextVisible = False
        '
        'GroupControl3
        '
        Me.GroupControl3.CustomizationFormText = "Contact gegevens"
        Me.GroupControl3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LabelControl18, Me.LabelControl11, Me.LabelControl10, Me.LabelControl13, Me.LayoutControlItem1, Me.LayoutControlItem14, Me.LayoutControlItem52})
        Me.GroupControl3.Location = New System.Drawing.Point(398, 0)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(485, 189)
        Me.GroupControl3.Text = "Contact gegevens"
        '
        'LabelControl18
        '
        Me.LabelControl18.Control = Me.txtEmail2
        Me.LabelControl18.CustomizationFormText = "E-mail 2:"
        Me.LabelControl18.Location = New System.Drawing.Point(0, 72)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(461, 24)
        Me.LabelControl18.Text = "E-mail 2:"
        Me.LabelControl18.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl11
        '
        Me.LabelControl11.Control = Me.txtTelefoonMob
        Me.LabelControl11.CustomizationFormText = "Telefoon 2:"
        Me.LabelControl11.Location = New System.Drawing.Point(0, 24)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(461, 24)
        Me.LabelControl11.Text = "Telefoon 2:"
        Me.LabelControl11.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl10
        '
        Me.LabelControl10.Control = Me.txtTelefoon
        Me.LabelControl10.CustomizationFormText = "Telefoon:"
        Me.LabelControl10.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(461, 24)
        Me.LabelControl10.Text = "Telefoon:"
        Me.LabelControl10.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl13
        '
        Me.LabelControl13.Control = Me.txtEmail
        Me.LabelControl13.CustomizationFormText = "E-mail:"
        Me.LabelControl13.Location = New System.Drawing.Point(0, 48)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(461, 24)
        Me.LabelControl13.Text = "E-mail:"
        Me.LabelControl13.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.chkMailen
        Me.LayoutControlItem1.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(230, 24)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'LayoutControlItem14
        '
        Me.LayoutControlItem14.Control = Me.txtFax
        Me.LayoutControlItem14.CustomizationFormText = "Fax:"
        Me.LayoutControlItem14.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem14.Name = "txtFaxitem"
        Me.LayoutControlItem14.Size = New System.Drawing.Size(461, 24)
        Me.LayoutControlItem14.Text = "Overig:"
        Me.LayoutControlItem14.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem52
        '
        Me.LayoutControlItem52.Control = Me.chkGevalideerd
        Me.LayoutControlItem52.Location = New System.Drawing.Point(230, 120)
        Me.LayoutControlItem52.Name = "LayoutControlItem52"
        Me.LayoutControlItem52.Size = New System.Drawing.Size(231, 24)
        Me.LayoutControlItem52.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem52.TextVisible = False
        '
        'gpPersoonsgegevens
        '
        Me.gpPersoonsgegevens.CustomizationFormText = "Persoonsgegevens klant"
        Me.gpPersoonsgegevens.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.lblTaal, Me.LabelControl8, Me.LabelControl2, Me.LabelControl3, Me.LabelControl1, Me.LayoutControlItem2, Me.LabelControl12, Me.LayoutControlItem3, Me.LabelControl19, Me.LayoutControlItem4, Me.LayoutControlItem8, Me.LayoutControlItem41, Me.LayoutControlItem42, Me.LayoutControlItem43, Me.LabelControl9, Me.LabelControl7})
        Me.gpPersoonsgegevens.Location = New System.Drawing.Point(0, 0)
        Me.gpPersoonsgegevens.Name = "gpPersoonsgegevens"
        Me.gpPersoonsgegevens.Size = New System.Drawing.Size(398, 378)
        Me.gpPersoonsgegevens.Text = "Persoonsgegevens klant"
        '
        'lblTaal
        '
        Me.lblTaal.Control = Me.cmbTaal
        Me.lblTaal.CustomizationFormText = "Taal:"
        Me.lblTaal.Location = New System.Drawing.Point(0, 244)
        Me.lblTaal.Name = "lblTaal"
        Me.lblTaal.Size = New System.Drawing.Size(374, 89)
        Me.lblTaal.Text = "Taal:"
        Me.lblTaal.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl8
        '
        Me.LabelControl8.Control = Me.txtPlaats
        Me.LabelControl8.CustomizationFormText = "Plaats:"
        Me.LabelControl8.Location = New System.Drawing.Point(0, 196)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(374, 24)
        Me.LabelControl8.Text = "Plaats:"
        Me.LabelControl8.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl2
        '
        Me.LabelControl2.Control = Me.txtAdres
        Me.LabelControl2.CustomizationFormText = "Adres:"
        Me.LabelControl2.Location = New System.Drawing.Point(0, 148)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(374, 24)
        Me.LabelControl2.Text = "Adres:"
        Me.LabelControl2.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl3
        '
        Me.LabelControl3.Control = Me.txtContactpersoon
        Me.LabelControl3.CustomizationFormText = "Volledige naam:"
        Me.LabelControl3.Location = New System.Drawing.Point(0, 52)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(374, 24)
        Me.LabelControl3.Text = "Volledige naam:"
        Me.LabelControl3.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl1
        '
        Me.LabelControl1.Control = Me.txtKlantnummer
        Me.LabelControl1.CustomizationFormText = "Klantnummer:"
        Me.LabelControl1.Location = New System.Drawing.Point(0, 0)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(374, 28)
        Me.LabelControl1.Text = "Klantnummer:"
        Me.LabelControl1.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.txtAdres2
        Me.LayoutControlItem2.CustomizationFormText = "Adres2:"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 172)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(374, 24)
        Me.LayoutControlItem2.Text = "Adres2:"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl12
        '
        Me.LabelControl12.Control = Me.txtBedrijfsnaam
        Me.LabelControl12.CustomizationFormText = "Bedrijfsnaam:"
        Me.LabelControl12.Location = New System.Drawing.Point(0, 76)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(374, 24)
        Me.LabelControl12.Text = "Bedrijfsnaam:"
        Me.LabelControl12.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.txtTussenvoegsel
        Me.LayoutControlItem3.Location = New System.Drawing.Point(225, 28)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem3.TextVisible = False
        '
        'LabelControl19
        '
        Me.LabelControl19.Control = Me.txtAanhef
        Me.LabelControl19.CustomizationFormText = "Naam:"
        Me.LabelControl19.Location = New System.Drawing.Point(0, 28)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(171, 24)
        Me.LabelControl19.Text = "Naam:"
        Me.LabelControl19.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.txtAchternaam
        Me.LayoutControlItem4.Location = New System.Drawing.Point(279, 28)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(95, 24)
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'LayoutControlItem8
        '
        Me.LayoutControlItem8.Control = Me.txtVoornaam
        Me.LayoutControlItem8.Location = New System.Drawing.Point(171, 28)
        Me.LayoutControlItem8.Name = "LayoutControlItem8"
        Me.LayoutControlItem8.Size = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem8.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem8.TextVisible = False
        '
        'LayoutControlItem41
        '
        Me.LayoutControlItem41.Control = Me.txtStraat
        Me.LayoutControlItem41.Location = New System.Drawing.Point(0, 124)
        Me.LayoutControlItem41.Name = "LayoutControlItem41"
        Me.LayoutControlItem41.Size = New System.Drawing.Size(266, 24)
        Me.LayoutControlItem41.Text = "Straat/Huisnr:"
        Me.LayoutControlItem41.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem42
        '
        Me.LayoutControlItem42.BestFitWeight = 50
        Me.LayoutControlItem42.Control = Me.txtHuisnummer
        Me.LayoutControlItem42.Location = New System.Drawing.Point(266, 124)
        Me.LayoutControlItem42.Name = "LayoutControlItem42"
        Me.LayoutControlItem42.Size = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem42.Text = "Huisnr:"
        Me.LayoutControlItem42.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem42.TextVisible = False
        '
        'LayoutControlItem43
        '
        Me.LayoutControlItem43.Control = Me.txtHuisnummerToevoeging
        Me.LayoutControlItem43.Location = New System.Drawing.Point(320, 124)
        Me.LayoutControlItem43.Name = "LayoutControlItem43"
        Me.LayoutControlItem43.Size = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem43.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem43.TextVisible = False
        '
        'LabelControl9
        '
        Me.LabelControl9.Control = Me.cmbLand
        Me.LabelControl9.CustomizationFormText = "Land:"
        Me.LabelControl9.Location = New System.Drawing.Point(0, 220)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(374, 24)
        Me.LabelControl9.Text = "Land:"
        Me.LabelControl9.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl7
        '
        Me.LabelControl7.Control = Me.txtPostcode
        Me.LabelControl7.CustomizationFormText = "Postcode:"
        Me.LabelControl7.Location = New System.Drawing.Point(0, 100)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(374, 24)
        Me.LabelControl7.Text = "Postcode:"
        Me.LabelControl7.TextSize = New System.Drawing.Size(105, 13)
        '
        'GroupControl1
        '
        Me.GroupControl1.CustomizationFormText = "Eigenaar gegevens"
        Me.GroupControl1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LabelControl17, Me.lblWachtwoord, Me.lblProvisie, Me.LabelControl6, Me.LayoutControlItem44, Me.LayoutControlItem45})
        Me.GroupControl1.Location = New System.Drawing.Point(398, 189)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(485, 189)
        Me.GroupControl1.Text = "Eigenaar gegevens"
        '
        'LabelControl17
        '
        Me.LabelControl17.Control = Me.txtKortingEigenGebruik
        Me.LabelControl17.CustomizationFormText = "Korting eigen gebruik:"
        Me.LabelControl17.Location = New System.Drawing.Point(0, 72)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(461, 24)
        Me.LabelControl17.Text = "Korting eigen gebruik:"
        Me.LabelControl17.TextSize = New System.Drawing.Size(105, 13)
        '
        'lblWachtwoord
        '
        Me.lblWachtwoord.Control = Me.txtWachtwoord
        Me.lblWachtwoord.CustomizationFormText = "Wachtwoord online:"
        Me.lblWachtwoord.Location = New System.Drawing.Point(0, 0)
        Me.lblWachtwoord.Name = "lblWachtwoord"
        Me.lblWachtwoord.Size = New System.Drawing.Size(461, 24)
        Me.lblWachtwoord.Text = "Wachtwoord online:"
        Me.lblWachtwoord.TextSize = New System.Drawing.Size(105, 13)
        '
        'lblProvisie
        '
        Me.lblProvisie.Control = Me.txtProvisie
        Me.lblProvisie.CustomizationFormText = "Provisie:"
        Me.lblProvisie.Location = New System.Drawing.Point(0, 24)
        Me.lblProvisie.Name = "lblProvisie"
        Me.lblProvisie.Size = New System.Drawing.Size(461, 24)
        Me.lblProvisie.Text = "Provisie:"
        Me.lblProvisie.TextSize = New System.Drawing.Size(105, 13)
        '
        'LabelControl6
        '
        Me.LabelControl6.Control = Me.txtDagenEigengebruik
        Me.LabelControl6.CustomizationFormText = "Dagen eigen gebruik:"
        Me.LabelControl6.Location = New System.Drawing.Point(0, 48)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(461, 24)
        Me.LabelControl6.Text = "Dagen eigen gebruik:"
        Me.LabelControl6.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem44
        '
        Me.LayoutControlItem44.Control = Me.chkOmzetTonen
        Me.LayoutControlItem44.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem44.Name = "LayoutControlItem44"
        Me.LayoutControlItem44.Size = New System.Drawing.Size(461, 24)
        Me.LayoutControlItem44.Text = " "
        Me.LayoutControlItem44.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem45
        '
        Me.LayoutControlItem45.Control = Me.chkpersoonsgegevens
        Me.LayoutControlItem45.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem45.Name = "LayoutControlItem45"
        Me.LayoutControlItem45.Size = New System.Drawing.Size(461, 24)
        Me.LayoutControlItem45.Text = " "
        Me.LayoutControlItem45.TextSize = New System.Drawing.Size(105, 13)
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'TextEdit10
        '
        Me.TextEdit10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.TextEdit10, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.TextEdit10, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.TextEdit10.Location = New System.Drawing.Point(657, 282)
        Me.TextEdit10.Name = "TextEdit10"
        Me.TextEdit10.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit10.Properties.MaxLength = 50
        Me.TextEdit10.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit10.StyleController = Me.LayoutControl1
        Me.TextEdit10.TabIndex = 2
        '
        'LayoutControl1
        '
        Me.LayoutControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutControl1.Controls.Add(Me.TextEdit3)
        Me.LayoutControl1.Controls.Add(Me.TextEdit4)
        Me.LayoutControl1.Controls.Add(Me.TextEdit5)
        Me.LayoutControl1.Controls.Add(Me.TextEdit6)
        Me.LayoutControl1.Controls.Add(Me.TextEdit7)
        Me.LayoutControl1.Controls.Add(Me.CheckEdit1)
        Me.LayoutControl1.Controls.Add(Me.CalcEdit1)
        Me.LayoutControl1.Controls.Add(Me.TextEdit8)
        Me.LayoutControl1.Controls.Add(Me.CalcEdit2)
        Me.LayoutControl1.Controls.Add(Me.SpinEdit1)
        Me.LayoutControl1.Controls.Add(Me.GridControl1)
        Me.LayoutControl1.Controls.Add(Me.RichEditControl1)
        Me.LayoutControl1.Controls.Add(Me.TextEdit9)
        Me.LayoutControl1.Controls.Add(Me.TextEdit10)
        Me.LayoutControl1.Controls.Add(Me.TextEdit11)
        Me.LayoutControl1.Controls.Add(Me.TextEdit12)
        Me.LayoutControl1.Controls.Add(Me.TextEdit13)
        Me.LayoutControl1.Controls.Add(Me.TextEdit14)
        Me.LayoutControl1.Controls.Add(Me.TextEdit15)
        Me.LayoutControl1.Controls.Add(Me.TextEdit16)
        Me.LayoutControl1.Controls.Add(Me.TextEdit17)
        Me.LayoutControl1.Controls.Add(Me.ComboBoxEdit1)
        Me.LayoutControl1.Controls.Add(Me.TextEdit18)
        Me.LayoutControl1.Controls.Add(Me.TextEdit19)
        Me.LayoutControl1.Controls.Add(Me.TextEdit20)
        Me.LayoutControl1.Controls.Add(Me.TextEdit21)
        Me.LayoutControl1.Controls.Add(Me.TextEdit22)
        Me.LayoutControl1.Controls.Add(Me.LookUpEdit1)
        Me.LayoutControl1.Controls.Add(Me.TextEdit23)
        Me.LayoutControl1.Controls.Add(Me.TextEdit24)
        Me.LayoutControl1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControl1.Name = "LayoutControl1"
        Me.LayoutControl1.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(2775, 216, 480, 350)
        Me.LayoutControl1.Root = Me.LayoutControlGroup3
        Me.LayoutControl1.Size = New System.Drawing.Size(888, 571)
        Me.LayoutControl1.TabIndex = 5
        '
        'TextEdit3
        '
        Me.TextEdit3.Location = New System.Drawing.Point(195, 69)
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.Properties.NullValuePrompt = "Voornaam"
        Me.TextEdit3.Size = New System.Drawing.Size(103, 20)
        Me.TextEdit3.StyleController = Me.LayoutControl1
        Me.TextEdit3.TabIndex = 13
        '
        'TextEdit4
        '
        Me.TextEdit4.Location = New System.Drawing.Point(129, 539)
        Me.TextEdit4.Name = "TextEdit4"
        Me.TextEdit4.Size = New System.Drawing.Size(747, 20)
        Me.TextEdit4.StyleController = Me.LayoutControl1
        Me.TextEdit4.TabIndex = 12
        '
        'TextEdit5
        '
        Me.TextEdit5.Location = New System.Drawing.Point(356, 69)
        Me.TextEdit5.Name = "TextEdit5"
        Me.TextEdit5.Properties.NullValuePrompt = "Achternaam"
        Me.TextEdit5.Size = New System.Drawing.Size(156, 20)
        Me.TextEdit5.StyleController = Me.LayoutControl1
        Me.TextEdit5.TabIndex = 11
        '
        'TextEdit6
        '
        Me.TextEdit6.Location = New System.Drawing.Point(302, 69)
        Me.TextEdit6.MaximumSize = New System.Drawing.Size(50, 0)
        Me.TextEdit6.MinimumSize = New System.Drawing.Size(50, 0)
        Me.TextEdit6.Name = "TextEdit6"
        Me.TextEdit6.Properties.NullValuePrompt = "Tussen"
        Me.TextEdit6.Size = New System.Drawing.Size(50, 20)
        Me.TextEdit6.StyleController = Me.LayoutControl1
        Me.TextEdit6.TabIndex = 10
        '
        'TextEdit7
        '
        Me.TextEdit7.Location = New System.Drawing.Point(141, 165)
        Me.TextEdit7.Name = "TextEdit7"
        Me.TextEdit7.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit7.StyleController = Me.LayoutControl1
        Me.TextEdit7.TabIndex = 9
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(540, 165)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "Mailen"
        Me.CheckEdit1.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.CheckEdit1.Size = New System.Drawing.Size(324, 20)
        Me.CheckEdit1.StyleController = Me.LayoutControl1
        Me.CheckEdit1.TabIndex = 8
        '
        'CalcEdit1
        '
        Me.CalcEdit1.Location = New System.Drawing.Point(141, 402)
        Me.CalcEdit1.Name = "CalcEdit1"
        Me.CalcEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CalcEdit1.Properties.EditFormat.FormatString = "#0.##"
        Me.CalcEdit1.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CalcEdit1.Properties.Mask.EditMask = "P"
        Me.CalcEdit1.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.CalcEdit1.Properties.MaxLength = 255
        Me.CalcEdit1.Size = New System.Drawing.Size(371, 20)
        Me.CalcEdit1.StyleController = Me.LayoutControl1
        Me.CalcEdit1.TabIndex = 3
        '
        'TextEdit8
        '
        Me.TextEdit8.Location = New System.Drawing.Point(141, 330)
        Me.TextEdit8.Name = "TextEdit8"
        Me.TextEdit8.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit8.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit8.Properties.MaxLength = 255
        Me.TextEdit8.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextEdit8.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit8.StyleController = Me.LayoutControl1
        Me.TextEdit8.TabIndex = 0
        '
        'CalcEdit2
        '
        Me.CalcEdit2.Location = New System.Drawing.Point(141, 354)
        Me.CalcEdit2.Name = "CalcEdit2"
        Me.CalcEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.CalcEdit2.Properties.EditFormat.FormatString = "#0.##"
        Me.CalcEdit2.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CalcEdit2.Properties.Mask.EditMask = "P"
        Me.CalcEdit2.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.CalcEdit2.Properties.MaxLength = 255
        Me.CalcEdit2.Size = New System.Drawing.Size(371, 20)
        Me.CalcEdit2.StyleController = Me.LayoutControl1
        Me.CalcEdit2.TabIndex = 1
        '
        'SpinEdit1
        '
        Me.SpinEdit1.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinEdit1.Location = New System.Drawing.Point(141, 378)
        Me.SpinEdit1.Name = "SpinEdit1"
        Me.SpinEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SpinEdit1.Properties.EditFormat.FormatString = "#0.##"
        Me.SpinEdit1.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.SpinEdit1.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.SpinEdit1.Properties.Mask.EditMask = "n0"
        Me.SpinEdit1.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.SpinEdit1.Properties.MaxLength = 255
        Me.SpinEdit1.Size = New System.Drawing.Size(371, 20)
        Me.SpinEdit1.StyleController = Me.LayoutControl1
        Me.SpinEdit1.TabIndex = 2
        '
        'GridControl1
        '
        Me.GridControl1.Location = New System.Drawing.Point(24, 473)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(840, 50)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsDetail.EnableMasterViewMode = False
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'RichEditControl1
        '
        Me.RichEditControl1.ActiveViewType = DevExpress.XtraRichEdit.RichEditViewType.Simple
        Me.RichEditControl1.LayoutUnit = DevExpress.XtraRichEdit.DocumentLayoutUnit.Pixel
        Me.RichEditControl1.Location = New System.Drawing.Point(24, 473)
        Me.RichEditControl1.Name = "RichEditControl1"
        Me.RichEditControl1.Size = New System.Drawing.Size(840, 50)
        Me.RichEditControl1.TabIndex = 0
        Me.RichEditControl1.Visible = False
        '
        'TextEdit9
        '
        Me.TextEdit9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit9.Location = New System.Drawing.Point(657, 306)
        Me.TextEdit9.Name = "TextEdit9"
        Me.TextEdit9.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit9.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit9.Properties.MaxLength = 50
        Me.TextEdit9.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit9.StyleController = Me.LayoutControl1
        Me.TextEdit9.TabIndex = 4
        '
        'TextEdit11
        '
        Me.TextEdit11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit11.Location = New System.Drawing.Point(657, 234)
        Me.TextEdit11.Name = "TextEdit11"
        Me.TextEdit11.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit11.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit11.Properties.MaxLength = 255
        Me.TextEdit11.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit11.StyleController = Me.LayoutControl1
        Me.TextEdit11.TabIndex = 0
        '
        'TextEdit12
        '
        Me.TextEdit12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.TextEdit12, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.TextEdit12, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.TextEdit12.Location = New System.Drawing.Point(657, 258)
        Me.TextEdit12.Name = "TextEdit12"
        Me.TextEdit12.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit12.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit12.Properties.MaxLength = 50
        Me.TextEdit12.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit12.StyleController = Me.LayoutControl1
        Me.TextEdit12.TabIndex = 1
        '
        'TextEdit13
        '
        Me.TextEdit13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.TextEdit13, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.TextEdit13, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.TextEdit13.Location = New System.Drawing.Point(657, 141)
        Me.TextEdit13.Name = "TextEdit13"
        Me.TextEdit13.Properties.MaxLength = 255
        Me.TextEdit13.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit13.StyleController = Me.LayoutControl1
        Me.TextEdit13.TabIndex = 7
        '
        'TextEdit14
        '
        Me.TextEdit14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit14.Location = New System.Drawing.Point(657, 93)
        Me.TextEdit14.Name = "TextEdit14"
        Me.TextEdit14.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit14.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit14.Properties.MaxLength = 50
        Me.TextEdit14.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit14.StyleController = Me.LayoutControl1
        Me.TextEdit14.TabIndex = 2
        '
        'TextEdit15
        '
        Me.TextEdit15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit15.Location = New System.Drawing.Point(657, 69)
        Me.TextEdit15.Name = "TextEdit15"
        Me.TextEdit15.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit15.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit15.Properties.MaxLength = 50
        Me.TextEdit15.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit15.StyleController = Me.LayoutControl1
        Me.TextEdit15.TabIndex = 1
        '
        'TextEdit16
        '
        Me.TextEdit16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit16.Location = New System.Drawing.Point(657, 45)
        Me.TextEdit16.Name = "TextEdit16"
        Me.TextEdit16.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit16.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit16.Properties.MaxLength = 50
        Me.TextEdit16.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit16.StyleController = Me.LayoutControl1
        Me.TextEdit16.TabIndex = 0
        '
        'TextEdit17
        '
        Me.TextEdit17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DxErrorProvider1.SetIconAlignment(Me.TextEdit17, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.DxErrorProvider2.SetIconAlignment(Me.TextEdit17, System.Windows.Forms.ErrorIconAlignment.MiddleRight)
        Me.TextEdit17.Location = New System.Drawing.Point(657, 117)
        Me.TextEdit17.Name = "TextEdit17"
        Me.TextEdit17.Properties.MaxLength = 255
        Me.TextEdit17.Size = New System.Drawing.Size(207, 20)
        Me.TextEdit17.StyleController = Me.LayoutControl1
        Me.TextEdit17.TabIndex = 3
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(141, 261)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(371, 20)
        Me.ComboBoxEdit1.StyleController = Me.LayoutControl1
        Me.ComboBoxEdit1.TabIndex = 6
        '
        'TextEdit18
        '
        Me.TextEdit18.Location = New System.Drawing.Point(141, 213)
        Me.TextEdit18.Name = "TextEdit18"
        Me.TextEdit18.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit18.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit18.Properties.MaxLength = 255
        Me.TextEdit18.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit18.StyleController = Me.LayoutControl1
        Me.TextEdit18.TabIndex = 4
        '
        'TextEdit19
        '
        Me.TextEdit19.Location = New System.Drawing.Point(141, 189)
        Me.TextEdit19.Name = "TextEdit19"
        Me.TextEdit19.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit19.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit19.Properties.MaxLength = 50
        Me.TextEdit19.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit19.StyleController = Me.LayoutControl1
        Me.TextEdit19.TabIndex = 3
        '
        'TextEdit20
        '
        Me.TextEdit20.Location = New System.Drawing.Point(141, 141)
        Me.TextEdit20.Name = "TextEdit20"
        Me.TextEdit20.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit20.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit20.Properties.MaxLength = 255
        Me.TextEdit20.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit20.StyleController = Me.LayoutControl1
        Me.TextEdit20.TabIndex = 2
        '
        'TextEdit21
        '
        Me.TextEdit21.Location = New System.Drawing.Point(141, 93)
        Me.TextEdit21.Name = "TextEdit21"
        Me.TextEdit21.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit21.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit21.Properties.MaxLength = 255
        Me.TextEdit21.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit21.StyleController = Me.LayoutControl1
        Me.TextEdit21.TabIndex = 1
        '
        'TextEdit22
        '
        Me.TextEdit22.Location = New System.Drawing.Point(141, 45)
        Me.TextEdit22.Name = "TextEdit22"
        Me.TextEdit22.Properties.Mask.EditMask = "#########"
        Me.TextEdit22.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.TextEdit22.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit22.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit22.StyleController = Me.LayoutControl1
        Me.TextEdit22.TabIndex = 0
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(141, 237)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Properties.NullText = ""
        Me.LookUpEdit1.Properties.PopupSizeable = False
        Me.LookUpEdit1.Size = New System.Drawing.Size(371, 20)
        Me.LookUpEdit1.StyleController = Me.LayoutControl1
        Me.LookUpEdit1.TabIndex = 5
        '
        'TextEdit23
        '
        Me.TextEdit23.Location = New System.Drawing.Point(141, 117)
        Me.TextEdit23.Name = "TextEdit23"
        Me.TextEdit23.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit23.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit23.Properties.MaxLength = 255
        Me.TextEdit23.Size = New System.Drawing.Size(371, 20)
        Me.TextEdit23.StyleController = Me.LayoutControl1
        Me.TextEdit23.TabIndex = 1
        '
        'TextEdit24
        '
        Me.TextEdit24.Location = New System.Drawing.Point(141, 69)
        Me.TextEdit24.MaximumSize = New System.Drawing.Size(50, 0)
        Me.TextEdit24.MinimumSize = New System.Drawing.Size(50, 0)
        Me.TextEdit24.Name = "TextEdit24"
        Me.TextEdit24.Properties.Mask.EditMask = "00000-9999"
        Me.TextEdit24.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.TextEdit24.Properties.MaxLength = 255
        Me.TextEdit24.Properties.NullValuePrompt = "Aanhef"
        Me.TextEdit24.Size = New System.Drawing.Size(50, 20)
        Me.TextEdit24.StyleController = Me.LayoutControl1
        Me.TextEdit24.TabIndex = 1
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.CustomizationFormText = "LayoutControlGroup1"
        Me.LayoutControlGroup3.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup3.GroupBordersVisible = False
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup4, Me.TabbedControlGroup1, Me.LayoutControlGroup7, Me.LayoutControlGroup8, Me.LayoutControlGroup9, Me.LayoutControlItem40})
        Me.LayoutControlGroup3.Name = "Root"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(888, 571)
        Me.LayoutControlGroup3.TextVisible = False
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.CustomizationFormText = "Eigenaar gegevens"
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem9, Me.LayoutControlItem10, Me.LayoutControlItem11, Me.LayoutControlItem12})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 285)
        Me.LayoutControlGroup4.Name = "GroupControl1"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(516, 141)
        Me.LayoutControlGroup4.Text = "Eigenaar gegevens"
        '
        'LayoutControlItem9
        '
        Me.LayoutControlItem9.Control = Me.CalcEdit1
        Me.LayoutControlItem9.CustomizationFormText = "Korting eigen gebruik:"
        Me.LayoutControlItem9.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem9.Name = "LabelControl17"
        Me.LayoutControlItem9.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem9.Text = "Korting eigen gebruik:"
        Me.LayoutControlItem9.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem10
        '
        Me.LayoutControlItem10.Control = Me.TextEdit8
        Me.LayoutControlItem10.CustomizationFormText = "Wachtwoord online:"
        Me.LayoutControlItem10.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem10.Name = "lblWachtwoord"
        Me.LayoutControlItem10.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem10.Text = "Wachtwoord online:"
        Me.LayoutControlItem10.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem11
        '
        Me.LayoutControlItem11.Control = Me.CalcEdit2
        Me.LayoutControlItem11.CustomizationFormText = "Provisie:"
        Me.LayoutControlItem11.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem11.Name = "lblProvisie"
        Me.LayoutControlItem11.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem11.Text = "Provisie:"
        Me.LayoutControlItem11.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem12
        '
        Me.LayoutControlItem12.Control = Me.SpinEdit1
        Me.LayoutControlItem12.CustomizationFormText = "Dagen eigen gebruik:"
        Me.LayoutControlItem12.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem12.Name = "LabelControl6"
        Me.LayoutControlItem12.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem12.Text = "Dagen eigen gebruik:"
        Me.LayoutControlItem12.TextSize = New System.Drawing.Size(105, 13)
        '
        'TabbedControlGroup1
        '
        Me.TabbedControlGroup1.CustomizationFormText = "tabMemo"
        Me.TabbedControlGroup1.Location = New System.Drawing.Point(0, 426)
        Me.TabbedControlGroup1.Name = "tabMemo"
        Me.TabbedControlGroup1.SelectedTabPage = Me.LayoutControlGroup5
        Me.TabbedControlGroup1.Size = New System.Drawing.Size(868, 101)
        Me.TabbedControlGroup1.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup5, Me.LayoutControlGroup6})
        '
        'LayoutControlGroup5
        '
        Me.LayoutControlGroup5.CustomizationFormText = "Historie"
        Me.LayoutControlGroup5.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem13})
        Me.LayoutControlGroup5.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup5.Name = "tabHistory"
        Me.LayoutControlGroup5.Size = New System.Drawing.Size(844, 54)
        Me.LayoutControlGroup5.Text = "Historie"
        '
        'LayoutControlItem13
        '
        Me.LayoutControlItem13.Control = Me.GridControl1
        Me.LayoutControlItem13.CustomizationFormText = "gridHistorieitem"
        Me.LayoutControlItem13.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem13.Name = "gridHistorieitem"
        Me.LayoutControlItem13.Size = New System.Drawing.Size(844, 54)
        Me.LayoutControlItem13.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem13.TextVisible = False
        '
        'LayoutControlGroup6
        '
        Me.LayoutControlGroup6.CustomizationFormText = "Memo"
        Me.LayoutControlGroup6.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem15})
        Me.LayoutControlGroup6.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup6.Name = "tabMemo2"
        Me.LayoutControlGroup6.Size = New System.Drawing.Size(844, 54)
        Me.LayoutControlGroup6.Text = "Memo"
        '
        'LayoutControlItem15
        '
        Me.LayoutControlItem15.Control = Me.RichEditControl1
        Me.LayoutControlItem15.CustomizationFormText = "txtMemoitem"
        Me.LayoutControlItem15.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem15.Name = "txtMemoitem"
        Me.LayoutControlItem15.Size = New System.Drawing.Size(844, 54)
        Me.LayoutControlItem15.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem15.TextVisible = False
        '
        'LayoutControlGroup7
        '
        Me.LayoutControlGroup7.CustomizationFormText = "Overige"
        Me.LayoutControlGroup7.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem17, Me.LayoutControlItem18, Me.LayoutControlItem19, Me.LayoutControlItem20})
        Me.LayoutControlGroup7.Location = New System.Drawing.Point(516, 189)
        Me.LayoutControlGroup7.Name = "GroupControl4"
        Me.LayoutControlGroup7.Size = New System.Drawing.Size(352, 237)
        Me.LayoutControlGroup7.Text = "Overige"
        '
        'LayoutControlItem17
        '
        Me.LayoutControlItem17.Control = Me.TextEdit9
        Me.LayoutControlItem17.CustomizationFormText = "Btw nummer:"
        Me.LayoutControlItem17.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem17.Name = "LabelControl16"
        Me.LayoutControlItem17.Size = New System.Drawing.Size(328, 120)
        Me.LayoutControlItem17.Text = "Btw nummer:"
        Me.LayoutControlItem17.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem18
        '
        Me.LayoutControlItem18.Control = Me.TextEdit10
        Me.LayoutControlItem18.CustomizationFormText = "IBAN:"
        Me.LayoutControlItem18.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem18.Name = "LabelControl4"
        Me.LayoutControlItem18.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem18.Text = "IBAN:"
        Me.LayoutControlItem18.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem19
        '
        Me.LayoutControlItem19.Control = Me.TextEdit11
        Me.LayoutControlItem19.CustomizationFormText = "Rekeninghouder:"
        Me.LayoutControlItem19.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem19.Name = "LabelControl14"
        Me.LayoutControlItem19.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem19.Text = "Rekeninghouder:"
        Me.LayoutControlItem19.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem20
        '
        Me.LayoutControlItem20.Control = Me.TextEdit12
        Me.LayoutControlItem20.CustomizationFormText = "Rekeningnummer:"
        Me.LayoutControlItem20.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem20.Name = "LabelControl15"
        Me.LayoutControlItem20.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem20.Text = "Rekeningnummer:"
        Me.LayoutControlItem20.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlGroup8
        '
        Me.LayoutControlGroup8.CustomizationFormText = "Contact gegevens"
        Me.LayoutControlGroup8.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem21, Me.LayoutControlItem22, Me.LayoutControlItem23, Me.LayoutControlItem24, Me.LayoutControlItem25, Me.LayoutControlItem26})
        Me.LayoutControlGroup8.Location = New System.Drawing.Point(516, 0)
        Me.LayoutControlGroup8.Name = "GroupControl3"
        Me.LayoutControlGroup8.Size = New System.Drawing.Size(352, 189)
        Me.LayoutControlGroup8.Text = "Contact gegevens"
        '
        'LayoutControlItem21
        '
        Me.LayoutControlItem21.Control = Me.TextEdit13
        Me.LayoutControlItem21.CustomizationFormText = "E-mail 2:"
        Me.LayoutControlItem21.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem21.Name = "LabelControl18"
        Me.LayoutControlItem21.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem21.Text = "E-mail 2:"
        Me.LayoutControlItem21.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem22
        '
        Me.LayoutControlItem22.Control = Me.TextEdit14
        Me.LayoutControlItem22.CustomizationFormText = "Fax:"
        Me.LayoutControlItem22.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem22.Name = "txtFaxitem"
        Me.LayoutControlItem22.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem22.Text = "Fax:"
        Me.LayoutControlItem22.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem23
        '
        Me.LayoutControlItem23.Control = Me.TextEdit15
        Me.LayoutControlItem23.CustomizationFormText = "Telefoon 2:"
        Me.LayoutControlItem23.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem23.Name = "LabelControl11"
        Me.LayoutControlItem23.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem23.Text = "Telefoon 2:"
        Me.LayoutControlItem23.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem24
        '
        Me.LayoutControlItem24.Control = Me.TextEdit16
        Me.LayoutControlItem24.CustomizationFormText = "Telefoon:"
        Me.LayoutControlItem24.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem24.Name = "LabelControl10"
        Me.LayoutControlItem24.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem24.Text = "Telefoon:"
        Me.LayoutControlItem24.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem25
        '
        Me.LayoutControlItem25.Control = Me.TextEdit17
        Me.LayoutControlItem25.CustomizationFormText = "E-mail:"
        Me.LayoutControlItem25.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem25.Name = "LabelControl13"
        Me.LayoutControlItem25.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem25.Text = "E-mail:"
        Me.LayoutControlItem25.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem26
        '
        Me.LayoutControlItem26.Control = Me.CheckEdit1
        Me.LayoutControlItem26.CustomizationFormText = "LayoutControlItem1"
        Me.LayoutControlItem26.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem26.Name = "LayoutControlItem1"
        Me.LayoutControlItem26.Size = New System.Drawing.Size(328, 24)
        Me.LayoutControlItem26.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem26.TextVisible = False
        '
        'LayoutControlGroup9
        '
        Me.LayoutControlGroup9.CustomizationFormText = "Persoonsgegevens klant"
        Me.LayoutControlGroup9.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem27, Me.LayoutControlItem28, Me.LayoutControlItem29, Me.LayoutControlItem30, Me.LayoutControlItem31, Me.LayoutControlItem32, Me.LayoutControlItem33, Me.LayoutControlItem34, Me.LayoutControlItem35, Me.LayoutControlItem36, Me.LayoutControlItem37, Me.LayoutControlItem38, Me.LayoutControlItem39})
        Me.LayoutControlGroup9.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup9.Name = "gpPersoonsgegevens"
        Me.LayoutControlGroup9.Size = New System.Drawing.Size(516, 285)
        Me.LayoutControlGroup9.Text = "Persoonsgegevens klant"
        '
        'LayoutControlItem27
        '
        Me.LayoutControlItem27.Control = Me.ComboBoxEdit1
        Me.LayoutControlItem27.CustomizationFormText = "Taal:"
        Me.LayoutControlItem27.Location = New System.Drawing.Point(0, 216)
        Me.LayoutControlItem27.Name = "lblTaal"
        Me.LayoutControlItem27.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem27.Text = "Taal:"
        Me.LayoutControlItem27.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem28
        '
        Me.LayoutControlItem28.Control = Me.TextEdit18
        Me.LayoutControlItem28.CustomizationFormText = "Plaats:"
        Me.LayoutControlItem28.Location = New System.Drawing.Point(0, 168)
        Me.LayoutControlItem28.Name = "LabelControl8"
        Me.LayoutControlItem28.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem28.Text = "Plaats:"
        Me.LayoutControlItem28.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem29
        '
        Me.LayoutControlItem29.Control = Me.TextEdit19
        Me.LayoutControlItem29.CustomizationFormText = "Postcode:"
        Me.LayoutControlItem29.Location = New System.Drawing.Point(0, 144)
        Me.LayoutControlItem29.Name = "LabelControl7"
        Me.LayoutControlItem29.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem29.Text = "Postcode:"
        Me.LayoutControlItem29.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem30
        '
        Me.LayoutControlItem30.Control = Me.TextEdit20
        Me.LayoutControlItem30.CustomizationFormText = "Adres:"
        Me.LayoutControlItem30.Location = New System.Drawing.Point(0, 96)
        Me.LayoutControlItem30.Name = "LabelControl2"
        Me.LayoutControlItem30.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem30.Text = "Adres:"
        Me.LayoutControlItem30.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem31
        '
        Me.LayoutControlItem31.Control = Me.TextEdit21
        Me.LayoutControlItem31.CustomizationFormText = "Volledige naam:"
        Me.LayoutControlItem31.Location = New System.Drawing.Point(0, 48)
        Me.LayoutControlItem31.Name = "LabelControl3"
        Me.LayoutControlItem31.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem31.Text = "Volledige naam:"
        Me.LayoutControlItem31.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem32
        '
        Me.LayoutControlItem32.Control = Me.TextEdit22
        Me.LayoutControlItem32.CustomizationFormText = "Klantnummer:"
        Me.LayoutControlItem32.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem32.Name = "LabelControl1"
        Me.LayoutControlItem32.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem32.Text = "Klantnummer:"
        Me.LayoutControlItem32.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem33
        '
        Me.LayoutControlItem33.Control = Me.LookUpEdit1
        Me.LayoutControlItem33.CustomizationFormText = "Land:"
        Me.LayoutControlItem33.Location = New System.Drawing.Point(0, 192)
        Me.LayoutControlItem33.Name = "LabelControl9"
        Me.LayoutControlItem33.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem33.Text = "Land:"
        Me.LayoutControlItem33.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem34
        '
        Me.LayoutControlItem34.Control = Me.TextEdit7
        Me.LayoutControlItem34.CustomizationFormText = "Adres2:"
        Me.LayoutControlItem34.Location = New System.Drawing.Point(0, 120)
        Me.LayoutControlItem34.Name = "LayoutControlItem2"
        Me.LayoutControlItem34.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem34.Text = "Adres2:"
        Me.LayoutControlItem34.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem35
        '
        Me.LayoutControlItem35.Control = Me.TextEdit23
        Me.LayoutControlItem35.CustomizationFormText = "Bedrijfsnaam:"
        Me.LayoutControlItem35.Location = New System.Drawing.Point(0, 72)
        Me.LayoutControlItem35.Name = "LabelControl12"
        Me.LayoutControlItem35.Size = New System.Drawing.Size(492, 24)
        Me.LayoutControlItem35.Text = "Bedrijfsnaam:"
        Me.LayoutControlItem35.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem36
        '
        Me.LayoutControlItem36.Control = Me.TextEdit6
        Me.LayoutControlItem36.Location = New System.Drawing.Point(278, 24)
        Me.LayoutControlItem36.Name = "LayoutControlItem3"
        Me.LayoutControlItem36.Size = New System.Drawing.Size(54, 24)
        Me.LayoutControlItem36.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem36.TextVisible = False
        '
        'LayoutControlItem37
        '
        Me.LayoutControlItem37.Control = Me.TextEdit24
        Me.LayoutControlItem37.CustomizationFormText = "Naam:"
        Me.LayoutControlItem37.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem37.Name = "LabelControl19"
        Me.LayoutControlItem37.Size = New System.Drawing.Size(171, 24)
        Me.LayoutControlItem37.Text = "Naam:"
        Me.LayoutControlItem37.TextSize = New System.Drawing.Size(105, 13)
        '
        'LayoutControlItem38
        '
        Me.LayoutControlItem38.Control = Me.TextEdit5
        Me.LayoutControlItem38.Location = New System.Drawing.Point(332, 24)
        Me.LayoutControlItem38.Name = "LayoutControlItem4"
        Me.LayoutControlItem38.Size = New System.Drawing.Size(160, 24)
        Me.LayoutControlItem38.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem38.TextVisible = False
        '
        'LayoutControlItem39
        '
        Me.LayoutControlItem39.Control = Me.TextEdit3
        Me.LayoutControlItem39.Location = New System.Drawing.Point(171, 24)
        Me.LayoutControlItem39.Name = "LayoutControlItem8"
        Me.LayoutControlItem39.Size = New System.Drawing.Size(107, 24)
        Me.LayoutControlItem39.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem39.TextVisible = False
        '
        'LayoutControlItem40
        '
        Me.LayoutControlItem40.Control = Me.TextEdit4
        Me.LayoutControlItem40.Location = New System.Drawing.Point(0, 527)
        Me.LayoutControlItem40.Name = "LayoutControlItem7"
        Me.LayoutControlItem40.Size = New System.Drawing.Size(868, 24)
        Me.LayoutControlItem40.TextSize = New System.Drawing.Size(105, 13)
        '
        'DxErrorProvider2
        '
        Me.DxErrorProvider2.ContainerControl = Me
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Location = New System.Drawing.Point(0, 551)
        Me.LayoutControlGroup2.Name = "LayoutRootGroupForRestore"
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(868, 30)
        Me.LayoutControlGroup2.Tag = "LayoutRootGroupForRestore"
        '
        'usrKlantEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMainConvertedLayout)
        Me.Name = "usrKlantEditor"
        Me.Size = New System.Drawing.Size(920, 704)
        CType(Me.txtKortingEigenGebruik.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMainConvertedLayout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMainConvertedLayout.ResumeLayout(False)
        CType(Me.chkGevalideerd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHuisnummerToevoeging.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHuisnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVoornaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAlert.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAchternaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTussenvoegsel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdres2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMailen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWachtwoord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvisie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDagenEigengebruik.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridHistorie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewHistorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.txtBIC.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBtwnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIBAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaamRekeninghouder.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBankrekeningNummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTelefoonMob.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTelefoon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTaal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPlaats.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdres.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContactpersoon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBedrijfsnaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAanhef.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKlantnummer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOmzetTonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkpersoonsgegevens.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStraat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabMemo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabMemo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridHistorieitem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gpPersoonsgegevens, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTaal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWachtwoord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProvisie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelControl6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutControl1.ResumeLayout(False)
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalcEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalcEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit9.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit11.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit12.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit13.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit14.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit15.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit16.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit17.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit18.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit19.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit20.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit21.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit22.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit23.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit24.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
