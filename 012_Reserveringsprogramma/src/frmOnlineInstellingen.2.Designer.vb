Partial Class frmOnlineInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    'Gebruik de Windows Form Designer om dit te bewerken.
    'Gebruik de Code Editor niet om het te bewerken.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOnlineInstellingen))
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabConfiguratie = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl52 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBabyWithoutBed = New DevExpress.XtraEditors.SpinEdit()
        Me.txtBookHoursBefore = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl44 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.SpinEdit1 = New DevExpress.XtraEditors.SpinEdit()
        Me.chkPreferNotConnectedOnSundays = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit5 = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSkipInclusiveCosts = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBellVillaCommissie = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl31 = New DevExpress.XtraEditors.LabelControl()
        Me.txtBookNightsBefore = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl27 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl26 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit3 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl25 = New DevExpress.XtraEditors.LabelControl()
        Me.ComboBoxEdit2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.CheckEdit4 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit3 = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSendBooking = New DevExpress.XtraEditors.CheckEdit()
        Me.NumberOfNights = New DevExpress.XtraEditors.SpinEdit()
        Me.lblBookableNumberOfNights = New DevExpress.XtraEditors.LabelControl()
        Me.TimeZoneEdit1 = New DevExpress.XtraScheduler.UI.TimeZoneEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.chkDirectBijwerken = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBoekenPerGroep = New DevExpress.XtraEditors.CheckEdit()
        Me.cmbBoekenTot = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.UsrEmailTemlate1 = New Reserveringsprogramma.usrEmailTemlate()
        Me.tabOnlineBetalen = New DevExpress.XtraTab.XtraTabPage()
        Me.grpOnlineBetalen = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl24 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        Me.txtFailedUrl = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSuccessUrl = New DevExpress.XtraEditors.TextEdit()
        Me.cmbBetaalwijze = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkIncasso = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBelfius = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSoFort = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPaypal = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBitcoin = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCreditcard = New DevExpress.XtraEditors.CheckEdit()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.chkRegistreerAlsBetaling = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbOnlineBetalenBedrag = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkOverboeken = New DevExpress.XtraEditors.CheckEdit()
        Me.chkDirectEBanking = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMrCash = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.chkIdeal = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtOnlinebetalenLogin = New DevExpress.XtraEditors.TextEdit()
        Me.chkOnlineBetalenActief = New DevExpress.XtraEditors.CheckEdit()
        Me.tabAccount = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl28 = New DevExpress.XtraEditors.LabelControl()
        Me.txtGarrofenLayer = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtAccountNaam = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.KlantportaalUrl = New DevExpress.XtraEditors.TextEdit()
        Me.tabAfbeeldingen = New DevExpress.XtraTab.XtraTabPage()
        Me.grpGroot = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.LargeWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Me.LargeHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl21 = New DevExpress.XtraEditors.LabelControl()
        Me.grpMiddel = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.MediumHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.MediumWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.grpKlein = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.SmallHeight = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.SmallWidth = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.tabPlatform = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl30 = New DevExpress.XtraEditors.LabelControl()
        Me.txtGarrofenPlatformAPIKey = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl29 = New DevExpress.XtraEditors.LabelControl()
        Me.txtGarrofenPlatformLoginName = New DevExpress.XtraEditors.TextEdit()
        Me.chkSyncGarrofenPlatform = New DevExpress.XtraEditors.CheckEdit()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.cmbValidatees = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl39 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbValidatefr = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbValidateen = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbValidatede = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbValidatenl = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl43 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbPasswordes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbPasswordfr = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbPassworden = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbPasswordde = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbPasswordnl = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl36 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl35 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl34 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.chkReservationNoRecalculate = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit10 = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl45 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbLayoutCustomerExtraInvoices = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblLayoutFactuur = New DevExpress.XtraEditors.LabelControl()
        Me.cmbLayoutCustomerInvoices = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl33 = New DevExpress.XtraEditors.LabelControl()
        Me.TimeEdit1 = New DevExpress.XtraEditors.TimeEdit()
        Me.LabelControl32 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCurrency = New DevExpress.XtraEditors.TextEdit()
        Me.CheckEdit9 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit8 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit7 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit6 = New DevExpress.XtraEditors.CheckEdit()
        Me.chkReizigersAanpassenViaPortal = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBetalingenViaMijnOmgeving = New DevExpress.XtraEditors.CheckEdit()
        Me.grpEigenaren = New DevExpress.XtraEditors.GroupControl()
        Me.chkContentUpdates = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOwnerCanCreateBlocks = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOptiesGoedkeuren = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl48 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbLayoutOwnerEndInvoices = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl46 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbLayoutOwnerExtraInvoices = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl47 = New DevExpress.XtraEditors.LabelControl()
        Me.cmbLayoutOwnerInvoices = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkOmzetDagbasis = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBookingForOther = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCanCreateBookingOwner = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOmzetTonen = New DevExpress.XtraEditors.CheckEdit()
        Me.chkOmzetHelePark = New DevExpress.XtraEditors.CheckEdit()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAnnuleren = New DevExpress.XtraEditors.SimpleButton()
        Me.DxErrorProvider1 = New DevExpress.XtraEditors.DXErrorProvider.DXErrorProvider(Me.components)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabConfiguratie.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.txtBabyWithoutBed.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBookHoursBefore.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPreferNotConnectedOnSundays.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSkipInclusiveCosts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBellVillaCommissie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBookNightsBefore.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSendBooking.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumberOfNights.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeZoneEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDirectBijwerken.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBoekenPerGroep.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBoekenTot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBoekenTot.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage1.SuspendLayout()
        Me.tabOnlineBetalen.SuspendLayout()
        CType(Me.grpOnlineBetalen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOnlineBetalen.SuspendLayout()
        CType(Me.txtFailedUrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuccessUrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBetaalwijze.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIncasso.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBelfius.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSoFort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPaypal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBitcoin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCreditcard.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRegistreerAlsBetaling.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOnlineBetalenBedrag.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOverboeken.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDirectEBanking.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMrCash.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIdeal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOnlinebetalenLogin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOnlineBetalenActief.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAccount.SuspendLayout()
        CType(Me.txtGarrofenLayer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNaam.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KlantportaalUrl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAfbeeldingen.SuspendLayout()
        CType(Me.grpGroot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGroot.SuspendLayout()
        CType(Me.LargeWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LargeHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpMiddel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMiddel.SuspendLayout()
        CType(Me.MediumHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediumWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpKlein, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpKlein.SuspendLayout()
        CType(Me.SmallHeight.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmallWidth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPlatform.SuspendLayout()
        CType(Me.txtGarrofenPlatformAPIKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGarrofenPlatformLoginName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSyncGarrofenPlatform.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.cmbValidatees.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbValidatefr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbValidateen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbValidatede.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbValidatenl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPasswordes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPasswordfr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPassworden.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPasswordde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPasswordnl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.chkReservationNoRecalculate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit10.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLayoutCustomerExtraInvoices.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLayoutCustomerInvoices.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCurrency.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit9.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit8.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit7.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkReizigersAanpassenViaPortal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBetalingenViaMijnOmgeving.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpEigenaren, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEigenaren.SuspendLayout()
        CType(Me.chkContentUpdates.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOwnerCanCreateBlocks.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOptiesGoedkeuren.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLayoutOwnerEndInvoices.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLayoutOwnerExtraInvoices.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLayoutOwnerInvoices.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOmzetDagbasis.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBookingForOther.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCanCreateBookingOwner.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOmzetTonen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOmzetHelePark.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 12)
        Me.XtraTabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabConfiguratie
        Me.XtraTabControl1.Size = New System.Drawing.Size(570, 602)
        Me.XtraTabControl1.TabIndex = 0
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabConfiguratie, Me.XtraTabPage1, Me.tabOnlineBetalen, Me.tabAccount, Me.tabAfbeeldingen, Me.tabPlatform, Me.XtraTabPage2})
        '
        'tabConfiguratie
        '
        Me.tabConfiguratie.Controls.Add(Me.GroupControl3)
        Me.tabConfiguratie.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabConfiguratie.Name = "tabConfiguratie"
        Me.tabConfiguratie.Size = New System.Drawing.Size(568, 577)
        Me.tabConfiguratie.Text = "Instellingen"
        '
        'GroupControl3
        '
        Me.GroupControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupControl3.Controls.Add(Me.LabelControl52)
        Me.GroupControl3.Controls.Add(Me.txtBabyWithoutBed)
        Me.GroupControl3.Controls.Add(Me.txtBookHoursBefore)
        Me.GroupControl3.Controls.Add(Me.LabelControl44)
        Me.GroupControl3.Controls.Add(Me.LabelControl3)
        Me.GroupControl3.Controls.Add(Me.SpinEdit1)
        Me.GroupControl3.Controls.Add(Me.chkPreferNotConnectedOnSundays)
        Me.GroupControl3.Controls.Add(Me.CheckEdit5)
        Me.GroupControl3.Controls.Add(Me.chkSkipInclusiveCosts)
        Me.GroupControl3.Controls.Add(Me.chkBellVillaCommissie)
        Me.GroupControl3.Controls.Add(Me.LabelControl31)
        Me.GroupControl3.Controls.Add(Me.txtBookNightsBefore)
        Me.GroupControl3.Controls.Add(Me.LabelControl27)
        Me.GroupControl3.Controls.Add(Me.LabelControl26)
        Me.GroupControl3.Controls.Add(Me.ComboBoxEdit3)
        Me.GroupControl3.Controls.Add(Me.LabelControl25)
        Me.GroupControl3.Controls.Add(Me.ComboBoxEdit2)
        Me.GroupControl3.Controls.Add(Me.CheckEdit4)
        Me.GroupControl3.Controls.Add(Me.CheckEdit3)
        Me.GroupControl3.Controls.Add(Me.chkSendBooking)
        Me.GroupControl3.Controls.Add(Me.NumberOfNights)
        Me.GroupControl3.Controls.Add(Me.lblBookableNumberOfNights)
        Me.GroupControl3.Controls.Add(Me.TimeZoneEdit1)
        Me.GroupControl3.Controls.Add(Me.LabelControl2)
        Me.GroupControl3.Controls.Add(Me.chkDirectBijwerken)
        Me.GroupControl3.Controls.Add(Me.CheckEdit2)
        Me.GroupControl3.Controls.Add(Me.CheckEdit1)
        Me.GroupControl3.Controls.Add(Me.chkBoekenPerGroep)
        Me.GroupControl3.Controls.Add(Me.cmbBoekenTot)
        Me.GroupControl3.Controls.Add(Me.LabelControl5)
        Me.GroupControl3.Location = New System.Drawing.Point(20, 20)
        Me.GroupControl3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(527, 509)
        Me.GroupControl3.TabIndex = 7
        Me.GroupControl3.Text = "Configuratie"
        '
        'LabelControl52
        '
        Me.LabelControl52.Location = New System.Drawing.Point(16, 479)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New System.Drawing.Size(122, 13)
        Me.LabelControl52.TabIndex = 41
        Me.LabelControl52.Text = "Aantal baby's zonder bed"
        '
        'txtBabyWithoutBed
        '
        Me.txtBabyWithoutBed.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBabyWithoutBed.Location = New System.Drawing.Point(174, 476)
        Me.txtBabyWithoutBed.Name = "txtBabyWithoutBed"
        Me.txtBabyWithoutBed.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.txtBabyWithoutBed.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
        Me.txtBabyWithoutBed.Properties.MaskSettings.Set("MaskManagerType", GetType(DevExpress.Data.Mask.RegExpMaskManager))
        Me.txtBabyWithoutBed.Properties.MaskSettings.Set("allowBlankInput", True)
        Me.txtBabyWithoutBed.Properties.MaskSettings.Set("mask", "[0-9]+")
        Me.txtBabyWithoutBed.Size = New System.Drawing.Size(48, 20)
        Me.txtBabyWithoutBed.TabIndex = 42
        '
        'txtBookHoursBefore
        '
        Me.txtBookHoursBefore.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBookHoursBefore.Location = New System.Drawing.Point(174, 226)
        Me.txtBookHoursBefore.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtBookHoursBefore.Name = "txtBookHoursBefore"
        Me.txtBookHoursBefore.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtBookHoursBefore.Properties.MaxValue = New Decimal(New Integer() {512, 0, 0, 0})
        Me.txtBookHoursBefore.Size = New System.Drawing.Size(56, 20)
        Me.txtBookHoursBefore.TabIndex = 39
        '
        'LabelControl44
        '
        Me.LabelControl44.Location = New System.Drawing.Point(16, 226)
        Me.LabelControl44.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl44.Name = "LabelControl44"
        Me.LabelControl44.Size = New System.Drawing.Size(92, 13)
        Me.LabelControl44.TabIndex = 40
        Me.LabelControl44.Text = "Book hours before:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(16, 454)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(137, 13)
        Me.LabelControl3.TabIndex = 38
        Me.LabelControl3.Text = "Vanaf aantal accommodaties"
        '
        'SpinEdit1
        '
        Me.SpinEdit1.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SpinEdit1.Enabled = False
        Me.SpinEdit1.Location = New System.Drawing.Point(174, 451)
        Me.SpinEdit1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SpinEdit1.Name = "SpinEdit1"
        Me.SpinEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SpinEdit1.Properties.MaxValue = New Decimal(New Integer() {512, 0, 0, 0})
        Me.SpinEdit1.Size = New System.Drawing.Size(100, 20)
        Me.SpinEdit1.TabIndex = 37
        '
        'chkPreferNotConnectedOnSundays
        '
        Me.chkPreferNotConnectedOnSundays.Location = New System.Drawing.Point(174, 427)
        Me.chkPreferNotConnectedOnSundays.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkPreferNotConnectedOnSundays.Name = "chkPreferNotConnectedOnSundays"
        Me.chkPreferNotConnectedOnSundays.Properties.Caption = "Smartplanning niet aansluitend op zon- en feestdagen"
        Me.chkPreferNotConnectedOnSundays.Size = New System.Drawing.Size(310, 20)
        Me.chkPreferNotConnectedOnSundays.TabIndex = 36
        '
        'CheckEdit5
        '
        Me.CheckEdit5.Location = New System.Drawing.Point(301, 292)
        Me.CheckEdit5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit5.Name = "CheckEdit5"
        Me.CheckEdit5.Properties.Caption = "Set maxstays"
        Me.CheckEdit5.Size = New System.Drawing.Size(134, 20)
        Me.CheckEdit5.TabIndex = 35
        '
        'chkSkipInclusiveCosts
        '
        Me.chkSkipInclusiveCosts.Location = New System.Drawing.Point(174, 403)
        Me.chkSkipInclusiveCosts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkSkipInclusiveCosts.Name = "chkSkipInclusiveCosts"
        Me.chkSkipInclusiveCosts.Properties.Caption = "Services/Taxes inclusief niet importeren"
        Me.chkSkipInclusiveCosts.Size = New System.Drawing.Size(310, 20)
        Me.chkSkipInclusiveCosts.TabIndex = 34
        '
        'chkBellVillaCommissie
        '
        Me.chkBellVillaCommissie.Location = New System.Drawing.Point(174, 379)
        Me.chkBellVillaCommissie.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkBellVillaCommissie.Name = "chkBellVillaCommissie"
        Me.chkBellVillaCommissie.Properties.Caption = "Belvilla importeren zonder commissie"
        Me.chkBellVillaCommissie.Size = New System.Drawing.Size(211, 20)
        Me.chkBellVillaCommissie.TabIndex = 30
        '
        'LabelControl31
        '
        Me.LabelControl31.Location = New System.Drawing.Point(279, 181)
        Me.LabelControl31.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl31.Name = "LabelControl31"
        Me.LabelControl31.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl31.TabIndex = 29
        Me.LabelControl31.Text = "(Op aanvraag)"
        '
        'txtBookNightsBefore
        '
        Me.txtBookNightsBefore.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBookNightsBefore.Location = New System.Drawing.Point(174, 202)
        Me.txtBookNightsBefore.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtBookNightsBefore.Name = "txtBookNightsBefore"
        Me.txtBookNightsBefore.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.txtBookNightsBefore.Properties.MaxValue = New Decimal(New Integer() {512, 0, 0, 0})
        Me.txtBookNightsBefore.Size = New System.Drawing.Size(56, 20)
        Me.txtBookNightsBefore.TabIndex = 27
        '
        'LabelControl27
        '
        Me.LabelControl27.Location = New System.Drawing.Point(16, 202)
        Me.LabelControl27.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(94, 13)
        Me.LabelControl27.TabIndex = 28
        Me.LabelControl27.Text = "Book nights before:"
        '
        'LabelControl26
        '
        Me.LabelControl26.Location = New System.Drawing.Point(16, 344)
        Me.LabelControl26.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl26.TabIndex = 26
        Me.LabelControl26.Text = "Weekend:"
        '
        'ComboBoxEdit3
        '
        Me.ComboBoxEdit3.Location = New System.Drawing.Point(174, 341)
        Me.ComboBoxEdit3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComboBoxEdit3.Name = "ComboBoxEdit3"
        Me.ComboBoxEdit3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit3.Properties.Items.AddRange(New Object() {"Zaterdag / Zondag", "Vrijdag / Zaterdag", "Vrijdag / Zaterdag / Zondag"})
        Me.ComboBoxEdit3.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit3.Size = New System.Drawing.Size(151, 20)
        Me.ComboBoxEdit3.TabIndex = 25
        '
        'LabelControl25
        '
        Me.LabelControl25.Location = New System.Drawing.Point(16, 318)
        Me.LabelControl25.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(82, 13)
        Me.LabelControl25.TabIndex = 24
        Me.LabelControl25.Text = "Default rateplan:"
        '
        'ComboBoxEdit2
        '
        Me.ComboBoxEdit2.Location = New System.Drawing.Point(174, 314)
        Me.ComboBoxEdit2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComboBoxEdit2.Name = "ComboBoxEdit2"
        Me.ComboBoxEdit2.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.ComboBoxEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit2.Properties.Items.AddRange(New Object() {"TargetPay", "Mollie"})
        Me.ComboBoxEdit2.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit2.Size = New System.Drawing.Size(211, 20)
        Me.ComboBoxEdit2.TabIndex = 23
        '
        'CheckEdit4
        '
        Me.CheckEdit4.Location = New System.Drawing.Point(174, 292)
        Me.CheckEdit4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit4.Name = "CheckEdit4"
        Me.CheckEdit4.Properties.Caption = "Sync prices nightly"
        Me.CheckEdit4.Size = New System.Drawing.Size(134, 20)
        Me.CheckEdit4.TabIndex = 22
        '
        'CheckEdit3
        '
        Me.CheckEdit3.Location = New System.Drawing.Point(174, 271)
        Me.CheckEdit3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit3.Name = "CheckEdit3"
        Me.CheckEdit3.Properties.Caption = "Send e-mail after booking from channels"
        Me.CheckEdit3.Size = New System.Drawing.Size(211, 20)
        Me.CheckEdit3.TabIndex = 21
        '
        'chkSendBooking
        '
        Me.chkSendBooking.Location = New System.Drawing.Point(174, 247)
        Me.chkSendBooking.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkSendBooking.Name = "chkSendBooking"
        Me.chkSendBooking.Properties.Caption = "Send e-mail after booking on website"
        Me.chkSendBooking.Size = New System.Drawing.Size(211, 20)
        Me.chkSendBooking.TabIndex = 20
        '
        'NumberOfNights
        '
        Me.NumberOfNights.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumberOfNights.Enabled = False
        Me.NumberOfNights.Location = New System.Drawing.Point(174, 177)
        Me.NumberOfNights.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.NumberOfNights.Name = "NumberOfNights"
        Me.NumberOfNights.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.NumberOfNights.Properties.MaxValue = New Decimal(New Integer() {512, 0, 0, 0})
        Me.NumberOfNights.Size = New System.Drawing.Size(100, 20)
        Me.NumberOfNights.TabIndex = 18
        '
        'lblBookableNumberOfNights
        '
        Me.lblBookableNumberOfNights.Location = New System.Drawing.Point(16, 178)
        Me.lblBookableNumberOfNights.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblBookableNumberOfNights.Name = "lblBookableNumberOfNights"
        Me.lblBookableNumberOfNights.Size = New System.Drawing.Size(131, 13)
        Me.lblBookableNumberOfNights.TabIndex = 19
        Me.lblBookableNumberOfNights.Text = "Bookable number of nights:"
        '
        'TimeZoneEdit1
        '
        Me.TimeZoneEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeZoneEdit1.Location = New System.Drawing.Point(174, 154)
        Me.TimeZoneEdit1.Margin = New System.Windows.Forms.Padding(2)
        Me.TimeZoneEdit1.Name = "TimeZoneEdit1"
        Me.TimeZoneEdit1.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.TimeZoneEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeZoneEdit1.Size = New System.Drawing.Size(331, 20)
        Me.TimeZoneEdit1.TabIndex = 16
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(16, 155)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl2.TabIndex = 15
        Me.LabelControl2.Text = "Tijdzone:"
        '
        'chkDirectBijwerken
        '
        Me.chkDirectBijwerken.Location = New System.Drawing.Point(174, 30)
        Me.chkDirectBijwerken.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkDirectBijwerken.Name = "chkDirectBijwerken"
        Me.chkDirectBijwerken.Properties.Caption = "Bezetting direct bijwerken na opslaan van reservering"
        Me.chkDirectBijwerken.Size = New System.Drawing.Size(324, 20)
        Me.chkDirectBijwerken.TabIndex = 6
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Location = New System.Drawing.Point(174, 128)
        Me.CheckEdit2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Caption = "Minstay alleen gebruiken voor de aankomstdag"
        Me.CheckEdit2.Size = New System.Drawing.Size(286, 20)
        Me.CheckEdit2.TabIndex = 14
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(174, 103)
        Me.CheckEdit1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "Vertrekdagen alleen toestaan op aankomstdagen"
        Me.CheckEdit1.Size = New System.Drawing.Size(286, 20)
        Me.CheckEdit1.TabIndex = 13
        '
        'chkBoekenPerGroep
        '
        Me.chkBoekenPerGroep.Location = New System.Drawing.Point(174, 76)
        Me.chkBoekenPerGroep.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkBoekenPerGroep.Name = "chkBoekenPerGroep"
        Me.chkBoekenPerGroep.Properties.Caption = "Boeken per groep"
        Me.chkBoekenPerGroep.Size = New System.Drawing.Size(195, 20)
        Me.chkBoekenPerGroep.TabIndex = 11
        '
        'cmbBoekenTot
        '
        Me.cmbBoekenTot.EditValue = Nothing
        Me.cmbBoekenTot.Location = New System.Drawing.Point(174, 51)
        Me.cmbBoekenTot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbBoekenTot.Name = "cmbBoekenTot"
        Me.cmbBoekenTot.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.cmbBoekenTot.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBoekenTot.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.cmbBoekenTot.Size = New System.Drawing.Size(100, 20)
        Me.cmbBoekenTot.TabIndex = 6
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(16, 53)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(92, 13)
        Me.LabelControl5.TabIndex = 5
        Me.LabelControl5.Text = "Boeken tot en met:"
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.UsrEmailTemlate1)
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(568, 577)
        Me.XtraTabPage1.Text = "Email"
        '
        'UsrEmailTemlate1
        '
        Me.UsrEmailTemlate1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrEmailTemlate1.Location = New System.Drawing.Point(0, 0)
        Me.UsrEmailTemlate1.Margin = New System.Windows.Forms.Padding(4)
        Me.UsrEmailTemlate1.Name = "UsrEmailTemlate1"
        Me.UsrEmailTemlate1.ShowTemplates = False
        Me.UsrEmailTemlate1.Size = New System.Drawing.Size(568, 577)
        Me.UsrEmailTemlate1.TabIndex = 0
        '
        'tabOnlineBetalen
        '
        Me.tabOnlineBetalen.Controls.Add(Me.grpOnlineBetalen)
        Me.tabOnlineBetalen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabOnlineBetalen.Name = "tabOnlineBetalen"
        Me.tabOnlineBetalen.PageVisible = False
        Me.tabOnlineBetalen.Size = New System.Drawing.Size(568, 577)
        Me.tabOnlineBetalen.Text = "Online betalen"
        '
        'grpOnlineBetalen
        '
        Me.grpOnlineBetalen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOnlineBetalen.Controls.Add(Me.LabelControl24)
        Me.grpOnlineBetalen.Controls.Add(Me.LabelControl23)
        Me.grpOnlineBetalen.Controls.Add(Me.txtFailedUrl)
        Me.grpOnlineBetalen.Controls.Add(Me.LabelControl22)
        Me.grpOnlineBetalen.Controls.Add(Me.txtSuccessUrl)
        Me.grpOnlineBetalen.Controls.Add(Me.cmbBetaalwijze)
        Me.grpOnlineBetalen.Controls.Add(Me.chkIncasso)
        Me.grpOnlineBetalen.Controls.Add(Me.chkBelfius)
        Me.grpOnlineBetalen.Controls.Add(Me.chkSoFort)
        Me.grpOnlineBetalen.Controls.Add(Me.chkPaypal)
        Me.grpOnlineBetalen.Controls.Add(Me.chkBitcoin)
        Me.grpOnlineBetalen.Controls.Add(Me.chkCreditcard)
        Me.grpOnlineBetalen.Controls.Add(Me.ComboBoxEdit1)
        Me.grpOnlineBetalen.Controls.Add(Me.LabelControl9)
        Me.grpOnlineBetalen.Controls.Add(Me.chkRegistreerAlsBetaling)
        Me.grpOnlineBetalen.Controls.Add(Me.LabelControl7)
        Me.grpOnlineBetalen.Controls.Add(Me.cmbOnlineBetalenBedrag)
        Me.grpOnlineBetalen.Controls.Add(Me.chkOverboeken)
        Me.grpOnlineBetalen.Controls.Add(Me.chkDirectEBanking)
        Me.grpOnlineBetalen.Controls.Add(Me.chkMrCash)
        Me.grpOnlineBetalen.Controls.Add(Me.LabelControl6)
        Me.grpOnlineBetalen.Controls.Add(Me.chkIdeal)
        Me.grpOnlineBetalen.Controls.Add(Me.LabelControl4)
        Me.grpOnlineBetalen.Controls.Add(Me.txtOnlinebetalenLogin)
        Me.grpOnlineBetalen.Controls.Add(Me.chkOnlineBetalenActief)
        Me.grpOnlineBetalen.Location = New System.Drawing.Point(10, 8)
        Me.grpOnlineBetalen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpOnlineBetalen.Name = "grpOnlineBetalen"
        Me.grpOnlineBetalen.Size = New System.Drawing.Size(549, 443)
        Me.grpOnlineBetalen.TabIndex = 0
        Me.grpOnlineBetalen.Text = "TargetPay"
        '
        'LabelControl24
        '
        Me.LabelControl24.Location = New System.Drawing.Point(26, 397)
        Me.LabelControl24.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl24.Name = "LabelControl24"
        Me.LabelControl24.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl24.TabIndex = 29
        Me.LabelControl24.Text = "Payment method"
        '
        'LabelControl23
        '
        Me.LabelControl23.Location = New System.Drawing.Point(22, 476)
        Me.LabelControl23.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl23.Name = "LabelControl23"
        Me.LabelControl23.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl23.TabIndex = 28
        Me.LabelControl23.Text = "Failed url"
        '
        'txtFailedUrl
        '
        Me.txtFailedUrl.Location = New System.Drawing.Point(158, 470)
        Me.txtFailedUrl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFailedUrl.Name = "txtFailedUrl"
        Me.txtFailedUrl.Properties.MaxLength = 255
        Me.txtFailedUrl.Size = New System.Drawing.Size(314, 20)
        Me.txtFailedUrl.TabIndex = 27
        '
        'LabelControl22
        '
        Me.LabelControl22.Location = New System.Drawing.Point(22, 451)
        Me.LabelControl22.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl22.Name = "LabelControl22"
        Me.LabelControl22.Size = New System.Drawing.Size(53, 13)
        Me.LabelControl22.TabIndex = 26
        Me.LabelControl22.Text = "Success url"
        '
        'txtSuccessUrl
        '
        Me.txtSuccessUrl.Location = New System.Drawing.Point(158, 447)
        Me.txtSuccessUrl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSuccessUrl.Name = "txtSuccessUrl"
        Me.txtSuccessUrl.Properties.MaxLength = 255
        Me.txtSuccessUrl.Size = New System.Drawing.Size(314, 20)
        Me.txtSuccessUrl.TabIndex = 25
        '
        'cmbBetaalwijze
        '
        Me.cmbBetaalwijze.Location = New System.Drawing.Point(162, 394)
        Me.cmbBetaalwijze.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbBetaalwijze.Name = "cmbBetaalwijze"
        Me.cmbBetaalwijze.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBetaalwijze.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBetaalwijze.Size = New System.Drawing.Size(142, 20)
        Me.cmbBetaalwijze.TabIndex = 24
        '
        'chkIncasso
        '
        Me.chkIncasso.Location = New System.Drawing.Point(162, 296)
        Me.chkIncasso.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkIncasso.Name = "chkIncasso"
        Me.chkIncasso.Properties.Caption = "Incasso"
        Me.chkIncasso.Size = New System.Drawing.Size(178, 20)
        Me.chkIncasso.TabIndex = 22
        '
        'chkBelfius
        '
        Me.chkBelfius.Location = New System.Drawing.Point(162, 275)
        Me.chkBelfius.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkBelfius.Name = "chkBelfius"
        Me.chkBelfius.Properties.Caption = "Belfius"
        Me.chkBelfius.Size = New System.Drawing.Size(178, 20)
        Me.chkBelfius.TabIndex = 21
        '
        'chkSoFort
        '
        Me.chkSoFort.Location = New System.Drawing.Point(162, 254)
        Me.chkSoFort.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkSoFort.Name = "chkSoFort"
        Me.chkSoFort.Properties.Caption = "SoFort"
        Me.chkSoFort.Size = New System.Drawing.Size(178, 20)
        Me.chkSoFort.TabIndex = 20
        '
        'chkPaypal
        '
        Me.chkPaypal.Location = New System.Drawing.Point(162, 233)
        Me.chkPaypal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkPaypal.Name = "chkPaypal"
        Me.chkPaypal.Properties.Caption = "PayPal"
        Me.chkPaypal.Size = New System.Drawing.Size(178, 20)
        Me.chkPaypal.TabIndex = 19
        '
        'chkBitcoin
        '
        Me.chkBitcoin.Location = New System.Drawing.Point(162, 211)
        Me.chkBitcoin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkBitcoin.Name = "chkBitcoin"
        Me.chkBitcoin.Properties.Caption = "Bitcoin"
        Me.chkBitcoin.Size = New System.Drawing.Size(178, 20)
        Me.chkBitcoin.TabIndex = 18
        '
        'chkCreditcard
        '
        Me.chkCreditcard.Location = New System.Drawing.Point(162, 191)
        Me.chkCreditcard.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkCreditcard.Name = "chkCreditcard"
        Me.chkCreditcard.Properties.Caption = "Creditcard"
        Me.chkCreditcard.Size = New System.Drawing.Size(178, 20)
        Me.chkCreditcard.TabIndex = 17
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(158, 28)
        Me.ComboBoxEdit1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Properties.Items.AddRange(New Object() {"Mollie", "Buckaroo", "CCV"})
        Me.ComboBoxEdit1.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(221, 20)
        Me.ComboBoxEdit1.TabIndex = 16
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(22, 30)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl9.TabIndex = 15
        Me.LabelControl9.Text = "Provider"
        '
        'chkRegistreerAlsBetaling
        '
        Me.chkRegistreerAlsBetaling.Location = New System.Drawing.Point(158, 344)
        Me.chkRegistreerAlsBetaling.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkRegistreerAlsBetaling.Name = "chkRegistreerAlsBetaling"
        Me.chkRegistreerAlsBetaling.Properties.Caption = "Direct als betaling registreren (Stel dit ook goed in op de website && betaalwijz" &
    "en)"
        Me.chkRegistreerAlsBetaling.Size = New System.Drawing.Size(408, 20)
        Me.chkRegistreerAlsBetaling.TabIndex = 14
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(26, 321)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(34, 13)
        Me.LabelControl7.TabIndex = 13
        Me.LabelControl7.Text = "Bedrag"
        '
        'cmbOnlineBetalenBedrag
        '
        Me.cmbOnlineBetalenBedrag.Location = New System.Drawing.Point(162, 318)
        Me.cmbOnlineBetalenBedrag.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbOnlineBetalenBedrag.Name = "cmbOnlineBetalenBedrag"
        Me.cmbOnlineBetalenBedrag.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbOnlineBetalenBedrag.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbOnlineBetalenBedrag.Size = New System.Drawing.Size(221, 20)
        Me.cmbOnlineBetalenBedrag.TabIndex = 12
        '
        'chkOverboeken
        '
        Me.chkOverboeken.Location = New System.Drawing.Point(158, 169)
        Me.chkOverboeken.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkOverboeken.Name = "chkOverboeken"
        Me.chkOverboeken.Properties.Caption = "Overboeken"
        Me.chkOverboeken.Size = New System.Drawing.Size(178, 20)
        Me.chkOverboeken.TabIndex = 11
        '
        'chkDirectEBanking
        '
        Me.chkDirectEBanking.Location = New System.Drawing.Point(158, 148)
        Me.chkDirectEBanking.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkDirectEBanking.Name = "chkDirectEBanking"
        Me.chkDirectEBanking.Properties.Caption = "Direct eBanking"
        Me.chkDirectEBanking.Size = New System.Drawing.Size(178, 20)
        Me.chkDirectEBanking.TabIndex = 10
        '
        'chkMrCash
        '
        Me.chkMrCash.Location = New System.Drawing.Point(158, 127)
        Me.chkMrCash.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkMrCash.Name = "chkMrCash"
        Me.chkMrCash.Properties.Caption = "Mister Cash"
        Me.chkMrCash.Size = New System.Drawing.Size(178, 20)
        Me.chkMrCash.TabIndex = 9
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(26, 108)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl6.TabIndex = 8
        Me.LabelControl6.Text = "Betaalmogelijkheden"
        '
        'chkIdeal
        '
        Me.chkIdeal.Location = New System.Drawing.Point(158, 104)
        Me.chkIdeal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkIdeal.Name = "chkIdeal"
        Me.chkIdeal.Properties.Caption = "iDeal"
        Me.chkIdeal.Size = New System.Drawing.Size(178, 20)
        Me.chkIdeal.TabIndex = 7
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(26, 82)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(114, 13)
        Me.LabelControl4.TabIndex = 4
        Me.LabelControl4.Text = "Layoutcode subaccount"
        '
        'txtOnlinebetalenLogin
        '
        Me.txtOnlinebetalenLogin.Location = New System.Drawing.Point(162, 78)
        Me.txtOnlinebetalenLogin.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtOnlinebetalenLogin.Name = "txtOnlinebetalenLogin"
        Me.txtOnlinebetalenLogin.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOnlinebetalenLogin.Size = New System.Drawing.Size(190, 20)
        Me.txtOnlinebetalenLogin.TabIndex = 3
        '
        'chkOnlineBetalenActief
        '
        Me.chkOnlineBetalenActief.Location = New System.Drawing.Point(158, 52)
        Me.chkOnlineBetalenActief.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkOnlineBetalenActief.Name = "chkOnlineBetalenActief"
        Me.chkOnlineBetalenActief.Properties.Caption = "Online betalen activeren"
        Me.chkOnlineBetalenActief.Size = New System.Drawing.Size(329, 20)
        Me.chkOnlineBetalenActief.TabIndex = 2
        '
        'tabAccount
        '
        Me.tabAccount.Controls.Add(Me.LabelControl28)
        Me.tabAccount.Controls.Add(Me.txtGarrofenLayer)
        Me.tabAccount.Controls.Add(Me.LabelControl1)
        Me.tabAccount.Controls.Add(Me.txtAccountNaam)
        Me.tabAccount.Controls.Add(Me.LabelControl8)
        Me.tabAccount.Controls.Add(Me.KlantportaalUrl)
        Me.tabAccount.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabAccount.Name = "tabAccount"
        Me.tabAccount.Size = New System.Drawing.Size(568, 577)
        Me.tabAccount.Text = "Account"
        '
        'LabelControl28
        '
        Me.LabelControl28.Location = New System.Drawing.Point(35, 130)
        Me.LabelControl28.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(75, 13)
        Me.LabelControl28.TabIndex = 5
        Me.LabelControl28.Text = "Review form url"
        '
        'txtGarrofenLayer
        '
        Me.txtGarrofenLayer.Location = New System.Drawing.Point(138, 127)
        Me.txtGarrofenLayer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtGarrofenLayer.Name = "txtGarrofenLayer"
        Me.txtGarrofenLayer.Size = New System.Drawing.Size(310, 20)
        Me.txtGarrofenLayer.TabIndex = 4
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(35, 60)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(68, 13)
        Me.LabelControl1.TabIndex = 3
        Me.LabelControl1.Text = "Account naam"
        '
        'txtAccountNaam
        '
        Me.txtAccountNaam.Location = New System.Drawing.Point(138, 57)
        Me.txtAccountNaam.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtAccountNaam.Name = "txtAccountNaam"
        Me.txtAccountNaam.Size = New System.Drawing.Size(310, 20)
        Me.txtAccountNaam.TabIndex = 2
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(35, 94)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(85, 13)
        Me.LabelControl8.TabIndex = 1
        Me.LabelControl8.Text = "Klantenportaal url"
        '
        'KlantportaalUrl
        '
        Me.KlantportaalUrl.Location = New System.Drawing.Point(138, 91)
        Me.KlantportaalUrl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.KlantportaalUrl.Name = "KlantportaalUrl"
        Me.KlantportaalUrl.Size = New System.Drawing.Size(310, 20)
        Me.KlantportaalUrl.TabIndex = 0
        '
        'tabAfbeeldingen
        '
        Me.tabAfbeeldingen.Controls.Add(Me.grpGroot)
        Me.tabAfbeeldingen.Controls.Add(Me.grpMiddel)
        Me.tabAfbeeldingen.Controls.Add(Me.grpKlein)
        Me.tabAfbeeldingen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabAfbeeldingen.Name = "tabAfbeeldingen"
        Me.tabAfbeeldingen.Size = New System.Drawing.Size(568, 577)
        Me.tabAfbeeldingen.Text = "Afbeeldingen"
        '
        'grpGroot
        '
        Me.grpGroot.Controls.Add(Me.LabelControl18)
        Me.grpGroot.Controls.Add(Me.LargeWidth)
        Me.grpGroot.Controls.Add(Me.LabelControl19)
        Me.grpGroot.Controls.Add(Me.LabelControl20)
        Me.grpGroot.Controls.Add(Me.LargeHeight)
        Me.grpGroot.Controls.Add(Me.LabelControl21)
        Me.grpGroot.Location = New System.Drawing.Point(38, 266)
        Me.grpGroot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpGroot.Name = "grpGroot"
        Me.grpGroot.Size = New System.Drawing.Size(300, 105)
        Me.grpGroot.TabIndex = 2
        Me.grpGroot.Text = "Groot"
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(183, 58)
        Me.LabelControl18.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl18.TabIndex = 6
        Me.LabelControl18.Text = "pixels"
        '
        'LargeWidth
        '
        Me.LargeWidth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LargeWidth.Location = New System.Drawing.Point(77, 30)
        Me.LargeWidth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LargeWidth.Name = "LargeWidth"
        Me.LargeWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LargeWidth.Properties.MaxValue = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.LargeWidth.Size = New System.Drawing.Size(100, 20)
        Me.LargeWidth.TabIndex = 0
        '
        'LabelControl19
        '
        Me.LabelControl19.Location = New System.Drawing.Point(20, 58)
        Me.LabelControl19.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl19.Name = "LabelControl19"
        Me.LabelControl19.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl19.TabIndex = 4
        Me.LabelControl19.Text = "Hoogte:"
        '
        'LabelControl20
        '
        Me.LabelControl20.Location = New System.Drawing.Point(183, 32)
        Me.LabelControl20.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl20.Name = "LabelControl20"
        Me.LabelControl20.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl20.TabIndex = 3
        Me.LabelControl20.Text = "pixels"
        '
        'LargeHeight
        '
        Me.LargeHeight.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.LargeHeight.Location = New System.Drawing.Point(77, 56)
        Me.LargeHeight.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LargeHeight.Name = "LargeHeight"
        Me.LargeHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LargeHeight.Properties.MaxValue = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.LargeHeight.Size = New System.Drawing.Size(100, 20)
        Me.LargeHeight.TabIndex = 1
        '
        'LabelControl21
        '
        Me.LabelControl21.Location = New System.Drawing.Point(20, 32)
        Me.LabelControl21.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl21.Name = "LabelControl21"
        Me.LabelControl21.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl21.TabIndex = 0
        Me.LabelControl21.Text = "Breedte:"
        '
        'grpMiddel
        '
        Me.grpMiddel.Controls.Add(Me.LabelControl14)
        Me.grpMiddel.Controls.Add(Me.MediumHeight)
        Me.grpMiddel.Controls.Add(Me.LabelControl15)
        Me.grpMiddel.Controls.Add(Me.LabelControl16)
        Me.grpMiddel.Controls.Add(Me.MediumWidth)
        Me.grpMiddel.Controls.Add(Me.LabelControl17)
        Me.grpMiddel.Location = New System.Drawing.Point(38, 144)
        Me.grpMiddel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpMiddel.Name = "grpMiddel"
        Me.grpMiddel.Size = New System.Drawing.Size(300, 118)
        Me.grpMiddel.TabIndex = 1
        Me.grpMiddel.Text = "Middel"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(183, 58)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl14.TabIndex = 6
        Me.LabelControl14.Text = "pixels"
        '
        'MediumHeight
        '
        Me.MediumHeight.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MediumHeight.Location = New System.Drawing.Point(77, 56)
        Me.MediumHeight.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MediumHeight.Name = "MediumHeight"
        Me.MediumHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MediumHeight.Properties.MaxValue = New Decimal(New Integer() {512, 0, 0, 0})
        Me.MediumHeight.Size = New System.Drawing.Size(100, 20)
        Me.MediumHeight.TabIndex = 1
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(20, 58)
        Me.LabelControl15.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl15.TabIndex = 4
        Me.LabelControl15.Text = "Hoogte:"
        '
        'LabelControl16
        '
        Me.LabelControl16.Location = New System.Drawing.Point(183, 32)
        Me.LabelControl16.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl16.TabIndex = 3
        Me.LabelControl16.Text = "pixels"
        '
        'MediumWidth
        '
        Me.MediumWidth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.MediumWidth.Location = New System.Drawing.Point(77, 30)
        Me.MediumWidth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MediumWidth.Name = "MediumWidth"
        Me.MediumWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.MediumWidth.Properties.MaxValue = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.MediumWidth.Size = New System.Drawing.Size(100, 20)
        Me.MediumWidth.TabIndex = 0
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(20, 32)
        Me.LabelControl17.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl17.TabIndex = 0
        Me.LabelControl17.Text = "Breedte:"
        '
        'grpKlein
        '
        Me.grpKlein.Controls.Add(Me.LabelControl11)
        Me.grpKlein.Controls.Add(Me.SmallHeight)
        Me.grpKlein.Controls.Add(Me.LabelControl13)
        Me.grpKlein.Controls.Add(Me.LabelControl12)
        Me.grpKlein.Controls.Add(Me.SmallWidth)
        Me.grpKlein.Controls.Add(Me.LabelControl10)
        Me.grpKlein.Location = New System.Drawing.Point(38, 25)
        Me.grpKlein.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpKlein.Name = "grpKlein"
        Me.grpKlein.Size = New System.Drawing.Size(300, 114)
        Me.grpKlein.TabIndex = 0
        Me.grpKlein.Text = "Klein"
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(183, 58)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl11.TabIndex = 6
        Me.LabelControl11.Text = "pixels"
        '
        'SmallHeight
        '
        Me.SmallHeight.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SmallHeight.Location = New System.Drawing.Point(77, 56)
        Me.SmallHeight.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SmallHeight.Name = "SmallHeight"
        Me.SmallHeight.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SmallHeight.Properties.MaxValue = New Decimal(New Integer() {180, 0, 0, 0})
        Me.SmallHeight.Size = New System.Drawing.Size(100, 20)
        Me.SmallHeight.TabIndex = 1
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(20, 58)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl13.TabIndex = 4
        Me.LabelControl13.Text = "Hoogte:"
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(183, 32)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl12.TabIndex = 3
        Me.LabelControl12.Text = "pixels"
        '
        'SmallWidth
        '
        Me.SmallWidth.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SmallWidth.Location = New System.Drawing.Point(77, 30)
        Me.SmallWidth.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SmallWidth.Name = "SmallWidth"
        Me.SmallWidth.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SmallWidth.Properties.MaxValue = New Decimal(New Integer() {512, 0, 0, 0})
        Me.SmallWidth.Size = New System.Drawing.Size(100, 20)
        Me.SmallWidth.TabIndex = 0
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(20, 32)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl10.TabIndex = 0
        Me.LabelControl10.Text = "Breedte:"
        '
        'tabPlatform
        '
        Me.tabPlatform.Controls.Add(Me.LabelControl30)
        Me.tabPlatform.Controls.Add(Me.txtGarrofenPlatformAPIKey)
        Me.tabPlatform.Controls.Add(Me.LabelControl29)
        Me.tabPlatform.Controls.Add(Me.txtGarrofenPlatformLoginName)
        Me.tabPlatform.Controls.Add(Me.chkSyncGarrofenPlatform)
        Me.tabPlatform.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabPlatform.Name = "tabPlatform"
        Me.tabPlatform.Size = New System.Drawing.Size(568, 577)
        Me.tabPlatform.Text = "Platform"
        '
        'LabelControl30
        '
        Me.LabelControl30.Location = New System.Drawing.Point(45, 107)
        Me.LabelControl30.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl30.Name = "LabelControl30"
        Me.LabelControl30.Size = New System.Drawing.Size(42, 13)
        Me.LabelControl30.TabIndex = 7
        Me.LabelControl30.Text = "API Key:"
        '
        'txtGarrofenPlatformAPIKey
        '
        Me.txtGarrofenPlatformAPIKey.Location = New System.Drawing.Point(106, 104)
        Me.txtGarrofenPlatformAPIKey.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtGarrofenPlatformAPIKey.Name = "txtGarrofenPlatformAPIKey"
        Me.txtGarrofenPlatformAPIKey.Size = New System.Drawing.Size(310, 20)
        Me.txtGarrofenPlatformAPIKey.TabIndex = 6
        '
        'LabelControl29
        '
        Me.LabelControl29.Location = New System.Drawing.Point(45, 75)
        Me.LabelControl29.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl29.Name = "LabelControl29"
        Me.LabelControl29.Size = New System.Drawing.Size(55, 13)
        Me.LabelControl29.TabIndex = 5
        Me.LabelControl29.Text = "Loginnaam:"
        '
        'txtGarrofenPlatformLoginName
        '
        Me.txtGarrofenPlatformLoginName.Location = New System.Drawing.Point(106, 72)
        Me.txtGarrofenPlatformLoginName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtGarrofenPlatformLoginName.Name = "txtGarrofenPlatformLoginName"
        Me.txtGarrofenPlatformLoginName.Size = New System.Drawing.Size(310, 20)
        Me.txtGarrofenPlatformLoginName.TabIndex = 4
        '
        'chkSyncGarrofenPlatform
        '
        Me.chkSyncGarrofenPlatform.Location = New System.Drawing.Point(106, 50)
        Me.chkSyncGarrofenPlatform.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkSyncGarrofenPlatform.Name = "chkSyncGarrofenPlatform"
        Me.chkSyncGarrofenPlatform.Properties.Caption = "Sync met Garrofen platform activeren"
        Me.chkSyncGarrofenPlatform.Size = New System.Drawing.Size(275, 20)
        Me.chkSyncGarrofenPlatform.TabIndex = 3
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.GroupControl1)
        Me.XtraTabPage2.Controls.Add(Me.GroupControl2)
        Me.XtraTabPage2.Controls.Add(Me.grpEigenaren)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(568, 577)
        Me.XtraTabPage2.Text = "Mijn omgeving"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.cmbValidatees)
        Me.GroupControl1.Controls.Add(Me.LabelControl39)
        Me.GroupControl1.Controls.Add(Me.cmbValidatefr)
        Me.GroupControl1.Controls.Add(Me.cmbValidateen)
        Me.GroupControl1.Controls.Add(Me.cmbValidatede)
        Me.GroupControl1.Controls.Add(Me.cmbValidatenl)
        Me.GroupControl1.Controls.Add(Me.LabelControl40)
        Me.GroupControl1.Controls.Add(Me.LabelControl41)
        Me.GroupControl1.Controls.Add(Me.LabelControl42)
        Me.GroupControl1.Controls.Add(Me.LabelControl43)
        Me.GroupControl1.Controls.Add(Me.cmbPasswordes)
        Me.GroupControl1.Controls.Add(Me.LabelControl38)
        Me.GroupControl1.Controls.Add(Me.cmbPasswordfr)
        Me.GroupControl1.Controls.Add(Me.cmbPassworden)
        Me.GroupControl1.Controls.Add(Me.cmbPasswordde)
        Me.GroupControl1.Controls.Add(Me.cmbPasswordnl)
        Me.GroupControl1.Controls.Add(Me.LabelControl37)
        Me.GroupControl1.Controls.Add(Me.LabelControl36)
        Me.GroupControl1.Controls.Add(Me.LabelControl35)
        Me.GroupControl1.Controls.Add(Me.LabelControl34)
        Me.GroupControl1.Location = New System.Drawing.Point(15, 394)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(547, 170)
        Me.GroupControl1.TabIndex = 35
        Me.GroupControl1.Text = "Mails"
        '
        'cmbValidatees
        '
        Me.cmbValidatees.Location = New System.Drawing.Point(357, 132)
        Me.cmbValidatees.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbValidatees.Name = "cmbValidatees"
        Me.cmbValidatees.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbValidatees.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbValidatees.Size = New System.Drawing.Size(147, 20)
        Me.cmbValidatees.TabIndex = 58
        '
        'LabelControl39
        '
        Me.LabelControl39.Location = New System.Drawing.Point(266, 135)
        Me.LabelControl39.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl39.Name = "LabelControl39"
        Me.LabelControl39.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl39.TabIndex = 57
        Me.LabelControl39.Text = "Validate mail es:"
        '
        'cmbValidatefr
        '
        Me.cmbValidatefr.Location = New System.Drawing.Point(357, 108)
        Me.cmbValidatefr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbValidatefr.Name = "cmbValidatefr"
        Me.cmbValidatefr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbValidatefr.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbValidatefr.Size = New System.Drawing.Size(147, 20)
        Me.cmbValidatefr.TabIndex = 56
        '
        'cmbValidateen
        '
        Me.cmbValidateen.Location = New System.Drawing.Point(357, 84)
        Me.cmbValidateen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbValidateen.Name = "cmbValidateen"
        Me.cmbValidateen.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbValidateen.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbValidateen.Size = New System.Drawing.Size(147, 20)
        Me.cmbValidateen.TabIndex = 55
        '
        'cmbValidatede
        '
        Me.cmbValidatede.Location = New System.Drawing.Point(357, 60)
        Me.cmbValidatede.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbValidatede.Name = "cmbValidatede"
        Me.cmbValidatede.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbValidatede.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbValidatede.Size = New System.Drawing.Size(147, 20)
        Me.cmbValidatede.TabIndex = 54
        '
        'cmbValidatenl
        '
        Me.cmbValidatenl.Location = New System.Drawing.Point(357, 36)
        Me.cmbValidatenl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbValidatenl.Name = "cmbValidatenl"
        Me.cmbValidatenl.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbValidatenl.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbValidatenl.Size = New System.Drawing.Size(147, 20)
        Me.cmbValidatenl.TabIndex = 53
        '
        'LabelControl40
        '
        Me.LabelControl40.Location = New System.Drawing.Point(266, 111)
        Me.LabelControl40.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(74, 13)
        Me.LabelControl40.TabIndex = 52
        Me.LabelControl40.Text = "Validate mail fr:"
        '
        'LabelControl41
        '
        Me.LabelControl41.Location = New System.Drawing.Point(266, 87)
        Me.LabelControl41.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl41.TabIndex = 51
        Me.LabelControl41.Text = "Validate mail en:"
        '
        'LabelControl42
        '
        Me.LabelControl42.Location = New System.Drawing.Point(266, 63)
        Me.LabelControl42.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl42.TabIndex = 50
        Me.LabelControl42.Text = "Validate mail de:"
        '
        'LabelControl43
        '
        Me.LabelControl43.Location = New System.Drawing.Point(266, 39)
        Me.LabelControl43.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl43.Name = "LabelControl43"
        Me.LabelControl43.Size = New System.Drawing.Size(74, 13)
        Me.LabelControl43.TabIndex = 49
        Me.LabelControl43.Text = "Validate mail nl:"
        '
        'cmbPasswordes
        '
        Me.cmbPasswordes.Location = New System.Drawing.Point(106, 133)
        Me.cmbPasswordes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPasswordes.Name = "cmbPasswordes"
        Me.cmbPasswordes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPasswordes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPasswordes.Size = New System.Drawing.Size(147, 20)
        Me.cmbPasswordes.TabIndex = 48
        '
        'LabelControl38
        '
        Me.LabelControl38.Location = New System.Drawing.Point(15, 135)
        Me.LabelControl38.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(88, 13)
        Me.LabelControl38.TabIndex = 47
        Me.LabelControl38.Text = "New password es:"
        '
        'cmbPasswordfr
        '
        Me.cmbPasswordfr.Location = New System.Drawing.Point(106, 108)
        Me.cmbPasswordfr.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPasswordfr.Name = "cmbPasswordfr"
        Me.cmbPasswordfr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPasswordfr.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPasswordfr.Size = New System.Drawing.Size(147, 20)
        Me.cmbPasswordfr.TabIndex = 46
        '
        'cmbPassworden
        '
        Me.cmbPassworden.Location = New System.Drawing.Point(106, 84)
        Me.cmbPassworden.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPassworden.Name = "cmbPassworden"
        Me.cmbPassworden.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPassworden.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPassworden.Size = New System.Drawing.Size(147, 20)
        Me.cmbPassworden.TabIndex = 45
        '
        'cmbPasswordde
        '
        Me.cmbPasswordde.Location = New System.Drawing.Point(106, 60)
        Me.cmbPasswordde.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPasswordde.Name = "cmbPasswordde"
        Me.cmbPasswordde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPasswordde.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPasswordde.Size = New System.Drawing.Size(147, 20)
        Me.cmbPasswordde.TabIndex = 44
        '
        'cmbPasswordnl
        '
        Me.cmbPasswordnl.Location = New System.Drawing.Point(106, 36)
        Me.cmbPasswordnl.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPasswordnl.Name = "cmbPasswordnl"
        Me.cmbPasswordnl.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbPasswordnl.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbPasswordnl.Size = New System.Drawing.Size(147, 20)
        Me.cmbPasswordnl.TabIndex = 43
        '
        'LabelControl37
        '
        Me.LabelControl37.Location = New System.Drawing.Point(15, 111)
        Me.LabelControl37.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(85, 13)
        Me.LabelControl37.TabIndex = 42
        Me.LabelControl37.Text = "New password fr:"
        '
        'LabelControl36
        '
        Me.LabelControl36.Location = New System.Drawing.Point(15, 87)
        Me.LabelControl36.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl36.Name = "LabelControl36"
        Me.LabelControl36.Size = New System.Drawing.Size(89, 13)
        Me.LabelControl36.TabIndex = 41
        Me.LabelControl36.Text = "New password en:"
        '
        'LabelControl35
        '
        Me.LabelControl35.Location = New System.Drawing.Point(15, 63)
        Me.LabelControl35.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl35.Name = "LabelControl35"
        Me.LabelControl35.Size = New System.Drawing.Size(89, 13)
        Me.LabelControl35.TabIndex = 40
        Me.LabelControl35.Text = "New password de:"
        '
        'LabelControl34
        '
        Me.LabelControl34.Location = New System.Drawing.Point(15, 39)
        Me.LabelControl34.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl34.Name = "LabelControl34"
        Me.LabelControl34.Size = New System.Drawing.Size(85, 13)
        Me.LabelControl34.TabIndex = 39
        Me.LabelControl34.Text = "New password nl:"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.chkReservationNoRecalculate)
        Me.GroupControl2.Controls.Add(Me.CheckEdit10)
        Me.GroupControl2.Controls.Add(Me.LabelControl45)
        Me.GroupControl2.Controls.Add(Me.cmbLayoutCustomerExtraInvoices)
        Me.GroupControl2.Controls.Add(Me.lblLayoutFactuur)
        Me.GroupControl2.Controls.Add(Me.cmbLayoutCustomerInvoices)
        Me.GroupControl2.Controls.Add(Me.LabelControl33)
        Me.GroupControl2.Controls.Add(Me.TimeEdit1)
        Me.GroupControl2.Controls.Add(Me.LabelControl32)
        Me.GroupControl2.Controls.Add(Me.txtCurrency)
        Me.GroupControl2.Controls.Add(Me.CheckEdit9)
        Me.GroupControl2.Controls.Add(Me.CheckEdit8)
        Me.GroupControl2.Controls.Add(Me.CheckEdit7)
        Me.GroupControl2.Controls.Add(Me.CheckEdit6)
        Me.GroupControl2.Controls.Add(Me.chkReizigersAanpassenViaPortal)
        Me.GroupControl2.Controls.Add(Me.chkBetalingenViaMijnOmgeving)
        Me.GroupControl2.Location = New System.Drawing.Point(15, 12)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(547, 203)
        Me.GroupControl2.TabIndex = 35
        Me.GroupControl2.Text = "Gasten"
        '
        'chkReservationNoRecalculate
        '
        Me.chkReservationNoRecalculate.Location = New System.Drawing.Point(346, 132)
        Me.chkReservationNoRecalculate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkReservationNoRecalculate.Name = "chkReservationNoRecalculate"
        Me.chkReservationNoRecalculate.Properties.Caption = "Resserveringen niet herberekenen"
        Me.chkReservationNoRecalculate.Size = New System.Drawing.Size(196, 20)
        Me.chkReservationNoRecalculate.TabIndex = 49
        '
        'CheckEdit10
        '
        Me.CheckEdit10.Location = New System.Drawing.Point(346, 108)
        Me.CheckEdit10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit10.Name = "CheckEdit10"
        Me.CheckEdit10.Properties.Caption = "Bankgegevens verbergen"
        Me.CheckEdit10.Size = New System.Drawing.Size(180, 20)
        Me.CheckEdit10.TabIndex = 48
        '
        'LabelControl45
        '
        Me.LabelControl45.Location = New System.Drawing.Point(10, 158)
        Me.LabelControl45.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(92, 13)
        Me.LabelControl45.TabIndex = 47
        Me.LabelControl45.Text = "Layout aanvullend."
        Me.LabelControl45.Visible = False
        '
        'cmbLayoutCustomerExtraInvoices
        '
        Me.cmbLayoutCustomerExtraInvoices.Location = New System.Drawing.Point(106, 155)
        Me.cmbLayoutCustomerExtraInvoices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbLayoutCustomerExtraInvoices.Name = "cmbLayoutCustomerExtraInvoices"
        Me.cmbLayoutCustomerExtraInvoices.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLayoutCustomerExtraInvoices.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbLayoutCustomerExtraInvoices.Size = New System.Drawing.Size(147, 20)
        Me.cmbLayoutCustomerExtraInvoices.TabIndex = 46
        Me.cmbLayoutCustomerExtraInvoices.Visible = False
        '
        'lblLayoutFactuur
        '
        Me.lblLayoutFactuur.Location = New System.Drawing.Point(10, 134)
        Me.lblLayoutFactuur.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lblLayoutFactuur.Name = "lblLayoutFactuur"
        Me.lblLayoutFactuur.Size = New System.Drawing.Size(71, 13)
        Me.lblLayoutFactuur.TabIndex = 45
        Me.lblLayoutFactuur.Text = "Layout factuur"
        Me.lblLayoutFactuur.Visible = False
        '
        'cmbLayoutCustomerInvoices
        '
        Me.cmbLayoutCustomerInvoices.Location = New System.Drawing.Point(106, 131)
        Me.cmbLayoutCustomerInvoices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbLayoutCustomerInvoices.Name = "cmbLayoutCustomerInvoices"
        Me.cmbLayoutCustomerInvoices.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLayoutCustomerInvoices.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbLayoutCustomerInvoices.Size = New System.Drawing.Size(147, 20)
        Me.cmbLayoutCustomerInvoices.TabIndex = 44
        Me.cmbLayoutCustomerInvoices.Visible = False
        '
        'LabelControl33
        '
        Me.LabelControl33.Location = New System.Drawing.Point(156, 87)
        Me.LabelControl33.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl33.Name = "LabelControl33"
        Me.LabelControl33.Size = New System.Drawing.Size(35, 13)
        Me.LabelControl33.TabIndex = 40
        Me.LabelControl33.Text = "Uiterlijk"
        '
        'TimeEdit1
        '
        Me.TimeEdit1.EditValue = New Date(2021, 8, 31, 20, 0, 0, 0)
        Me.TimeEdit1.Location = New System.Drawing.Point(197, 84)
        Me.TimeEdit1.Name = "TimeEdit1"
        Me.TimeEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TimeEdit1.Size = New System.Drawing.Size(76, 20)
        Me.TimeEdit1.TabIndex = 39
        '
        'LabelControl32
        '
        Me.LabelControl32.Location = New System.Drawing.Point(295, 169)
        Me.LabelControl32.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl32.Name = "LabelControl32"
        Me.LabelControl32.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl32.TabIndex = 38
        Me.LabelControl32.Text = "Currency"
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(357, 166)
        Me.txtCurrency.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.Size = New System.Drawing.Size(135, 20)
        Me.txtCurrency.TabIndex = 37
        '
        'CheckEdit9
        '
        Me.CheckEdit9.Location = New System.Drawing.Point(346, 84)
        Me.CheckEdit9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit9.Name = "CheckEdit9"
        Me.CheckEdit9.Properties.Caption = "Factuurnummer tonen"
        Me.CheckEdit9.Size = New System.Drawing.Size(180, 20)
        Me.CheckEdit9.TabIndex = 36
        '
        'CheckEdit8
        '
        Me.CheckEdit8.Location = New System.Drawing.Point(346, 60)
        Me.CheckEdit8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit8.Name = "CheckEdit8"
        Me.CheckEdit8.Properties.Caption = "Bijlagen uploaden"
        Me.CheckEdit8.Size = New System.Drawing.Size(180, 20)
        Me.CheckEdit8.TabIndex = 35
        '
        'CheckEdit7
        '
        Me.CheckEdit7.Location = New System.Drawing.Point(346, 36)
        Me.CheckEdit7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit7.Name = "CheckEdit7"
        Me.CheckEdit7.Properties.Caption = "Vertrektijd opgeven"
        Me.CheckEdit7.Size = New System.Drawing.Size(180, 20)
        Me.CheckEdit7.TabIndex = 34
        '
        'CheckEdit6
        '
        Me.CheckEdit6.Location = New System.Drawing.Point(10, 84)
        Me.CheckEdit6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckEdit6.Name = "CheckEdit6"
        Me.CheckEdit6.Properties.Caption = "Aankomsttijd opgeven"
        Me.CheckEdit6.Size = New System.Drawing.Size(153, 20)
        Me.CheckEdit6.TabIndex = 33
        '
        'chkReizigersAanpassenViaPortal
        '
        Me.chkReizigersAanpassenViaPortal.Location = New System.Drawing.Point(10, 36)
        Me.chkReizigersAanpassenViaPortal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkReizigersAanpassenViaPortal.Name = "chkReizigersAanpassenViaPortal"
        Me.chkReizigersAanpassenViaPortal.Properties.Caption = "Gasten mogen aankomst en vertrek van reizigers aanpassen"
        Me.chkReizigersAanpassenViaPortal.Size = New System.Drawing.Size(324, 20)
        Me.chkReizigersAanpassenViaPortal.TabIndex = 32
        '
        'chkBetalingenViaMijnOmgeving
        '
        Me.chkBetalingenViaMijnOmgeving.Location = New System.Drawing.Point(10, 60)
        Me.chkBetalingenViaMijnOmgeving.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkBetalingenViaMijnOmgeving.Name = "chkBetalingenViaMijnOmgeving"
        Me.chkBetalingenViaMijnOmgeving.Properties.Caption = "Betalingen accepteren via mijn omgeving"
        Me.chkBetalingenViaMijnOmgeving.Size = New System.Drawing.Size(255, 20)
        Me.chkBetalingenViaMijnOmgeving.TabIndex = 23
        '
        'grpEigenaren
        '
        Me.grpEigenaren.Controls.Add(Me.chkContentUpdates)
        Me.grpEigenaren.Controls.Add(Me.chkOwnerCanCreateBlocks)
        Me.grpEigenaren.Controls.Add(Me.chkOptiesGoedkeuren)
        Me.grpEigenaren.Controls.Add(Me.LabelControl48)
        Me.grpEigenaren.Controls.Add(Me.cmbLayoutOwnerEndInvoices)
        Me.grpEigenaren.Controls.Add(Me.LabelControl46)
        Me.grpEigenaren.Controls.Add(Me.cmbLayoutOwnerExtraInvoices)
        Me.grpEigenaren.Controls.Add(Me.LabelControl47)
        Me.grpEigenaren.Controls.Add(Me.cmbLayoutOwnerInvoices)
        Me.grpEigenaren.Controls.Add(Me.chkOmzetDagbasis)
        Me.grpEigenaren.Controls.Add(Me.chkBookingForOther)
        Me.grpEigenaren.Controls.Add(Me.chkCanCreateBookingOwner)
        Me.grpEigenaren.Controls.Add(Me.chkOmzetTonen)
        Me.grpEigenaren.Controls.Add(Me.chkOmzetHelePark)
        Me.grpEigenaren.Location = New System.Drawing.Point(15, 219)
        Me.grpEigenaren.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpEigenaren.Name = "grpEigenaren"
        Me.grpEigenaren.Size = New System.Drawing.Size(547, 171)
        Me.grpEigenaren.TabIndex = 34
        Me.grpEigenaren.Text = "Eigenaren"
        '
        'chkContentUpdates
        '
        Me.chkContentUpdates.Location = New System.Drawing.Point(279, 135)
        Me.chkContentUpdates.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkContentUpdates.Name = "chkContentUpdates"
        Me.chkContentUpdates.Properties.Caption = "Content wijzigingsverzoeken"
        Me.chkContentUpdates.Size = New System.Drawing.Size(247, 20)
        Me.chkContentUpdates.TabIndex = 56
        '
        'chkOwnerCanCreateBlocks
        '
        Me.chkOwnerCanCreateBlocks.Location = New System.Drawing.Point(15, 85)
        Me.chkOwnerCanCreateBlocks.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkOwnerCanCreateBlocks.Name = "chkOwnerCanCreateBlocks"
        Me.chkOwnerCanCreateBlocks.Properties.Caption = "Eigenaren mogen blokkering maken in portaal"
        Me.chkOwnerCanCreateBlocks.Size = New System.Drawing.Size(250, 20)
        Me.chkOwnerCanCreateBlocks.TabIndex = 55
        '
        'chkOptiesGoedkeuren
        '
        Me.chkOptiesGoedkeuren.Location = New System.Drawing.Point(279, 110)
        Me.chkOptiesGoedkeuren.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkOptiesGoedkeuren.Name = "chkOptiesGoedkeuren"
        Me.chkOptiesGoedkeuren.Properties.Caption = "Eigenaren mogen opties accepteren/afwijzen"
        Me.chkOptiesGoedkeuren.Size = New System.Drawing.Size(247, 20)
        Me.chkOptiesGoedkeuren.TabIndex = 54
        '
        'LabelControl48
        '
        Me.LabelControl48.Location = New System.Drawing.Point(283, 40)
        Me.LabelControl48.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl48.Name = "LabelControl48"
        Me.LabelControl48.Size = New System.Drawing.Size(87, 13)
        Me.LabelControl48.TabIndex = 53
        Me.LabelControl48.Text = "Layout afrekening"
        '
        'cmbLayoutOwnerEndInvoices
        '
        Me.cmbLayoutOwnerEndInvoices.Location = New System.Drawing.Point(379, 37)
        Me.cmbLayoutOwnerEndInvoices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbLayoutOwnerEndInvoices.Name = "cmbLayoutOwnerEndInvoices"
        Me.cmbLayoutOwnerEndInvoices.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLayoutOwnerEndInvoices.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbLayoutOwnerEndInvoices.Size = New System.Drawing.Size(147, 20)
        Me.cmbLayoutOwnerEndInvoices.TabIndex = 52
        '
        'LabelControl46
        '
        Me.LabelControl46.Location = New System.Drawing.Point(283, 88)
        Me.LabelControl46.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl46.Name = "LabelControl46"
        Me.LabelControl46.Size = New System.Drawing.Size(92, 13)
        Me.LabelControl46.TabIndex = 51
        Me.LabelControl46.Text = "Layout aanvullend."
        '
        'cmbLayoutOwnerExtraInvoices
        '
        Me.cmbLayoutOwnerExtraInvoices.Location = New System.Drawing.Point(379, 85)
        Me.cmbLayoutOwnerExtraInvoices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbLayoutOwnerExtraInvoices.Name = "cmbLayoutOwnerExtraInvoices"
        Me.cmbLayoutOwnerExtraInvoices.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLayoutOwnerExtraInvoices.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbLayoutOwnerExtraInvoices.Size = New System.Drawing.Size(147, 20)
        Me.cmbLayoutOwnerExtraInvoices.TabIndex = 50
        '
        'LabelControl47
        '
        Me.LabelControl47.Location = New System.Drawing.Point(283, 64)
        Me.LabelControl47.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelControl47.Name = "LabelControl47"
        Me.LabelControl47.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl47.TabIndex = 49
        Me.LabelControl47.Text = "Layout factuur"
        '
        'cmbLayoutOwnerInvoices
        '
        Me.cmbLayoutOwnerInvoices.Location = New System.Drawing.Point(379, 61)
        Me.cmbLayoutOwnerInvoices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbLayoutOwnerInvoices.Name = "cmbLayoutOwnerInvoices"
        Me.cmbLayoutOwnerInvoices.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbLayoutOwnerInvoices.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbLayoutOwnerInvoices.Size = New System.Drawing.Size(147, 20)
        Me.cmbLayoutOwnerInvoices.TabIndex = 48
        '
        'chkOmzetDagbasis
        '
        Me.chkOmzetDagbasis.Location = New System.Drawing.Point(143, 61)
        Me.chkOmzetDagbasis.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkOmzetDagbasis.Name = "chkOmzetDagbasis"
        Me.chkOmzetDagbasis.Properties.Caption = "Omzet dagbasis"
        Me.chkOmzetDagbasis.Size = New System.Drawing.Size(122, 20)
        Me.chkOmzetDagbasis.TabIndex = 34
        '
        'chkBookingForOther
        '
        Me.chkBookingForOther.Location = New System.Drawing.Point(15, 135)
        Me.chkBookingForOther.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkBookingForOther.Name = "chkBookingForOther"
        Me.chkBookingForOther.Properties.Caption = "Eigenaren mogen boeking maken voor anderen"
        Me.chkBookingForOther.Size = New System.Drawing.Size(258, 20)
        Me.chkBookingForOther.TabIndex = 31
        '
        'chkCanCreateBookingOwner
        '
        Me.chkCanCreateBookingOwner.Location = New System.Drawing.Point(15, 109)
        Me.chkCanCreateBookingOwner.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkCanCreateBookingOwner.Name = "chkCanCreateBookingOwner"
        Me.chkCanCreateBookingOwner.Properties.Caption = "Eigenaren mogen boeking maken in portaal"
        Me.chkCanCreateBookingOwner.Size = New System.Drawing.Size(250, 20)
        Me.chkCanCreateBookingOwner.TabIndex = 17
        '
        'chkOmzetTonen
        '
        Me.chkOmzetTonen.Location = New System.Drawing.Point(15, 37)
        Me.chkOmzetTonen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkOmzetTonen.Name = "chkOmzetTonen"
        Me.chkOmzetTonen.Properties.Caption = "Omzet tonen aan eigenaren"
        Me.chkOmzetTonen.Size = New System.Drawing.Size(176, 20)
        Me.chkOmzetTonen.TabIndex = 12
        '
        'chkOmzetHelePark
        '
        Me.chkOmzetHelePark.Location = New System.Drawing.Point(15, 60)
        Me.chkOmzetHelePark.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkOmzetHelePark.Name = "chkOmzetHelePark"
        Me.chkOmzetHelePark.Properties.Caption = "Omzet over hele park"
        Me.chkOmzetHelePark.Size = New System.Drawing.Size(158, 20)
        Me.chkOmzetHelePark.TabIndex = 33
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(427, 619)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 24)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "&Ok"
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.Location = New System.Drawing.Point(508, 619)
        Me.btnAnnuleren.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(75, 24)
        Me.btnAnnuleren.TabIndex = 4
        Me.btnAnnuleren.Text = "&Annuleren"
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'frmOnlineInstellingen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 654)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("frmOnlineInstellingen.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmOnlineInstellingen"
        Me.Text = "Online reserveringen instellingen"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabConfiguratie.ResumeLayout(False)
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.GroupControl3.PerformLayout()
        CType(Me.txtBabyWithoutBed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBookHoursBefore.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpinEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPreferNotConnectedOnSundays.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSkipInclusiveCosts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBellVillaCommissie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBookNightsBefore.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSendBooking.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumberOfNights.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeZoneEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDirectBijwerken.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBoekenPerGroep.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBoekenTot.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBoekenTot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage1.ResumeLayout(False)
        Me.tabOnlineBetalen.ResumeLayout(False)
        CType(Me.grpOnlineBetalen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOnlineBetalen.ResumeLayout(False)
        Me.grpOnlineBetalen.PerformLayout()
        CType(Me.txtFailedUrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuccessUrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBetaalwijze.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIncasso.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBelfius.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSoFort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPaypal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBitcoin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCreditcard.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRegistreerAlsBetaling.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOnlineBetalenBedrag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOverboeken.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDirectEBanking.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMrCash.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIdeal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOnlinebetalenLogin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOnlineBetalenActief.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAccount.ResumeLayout(False)
        Me.tabAccount.PerformLayout()
        CType(Me.txtGarrofenLayer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KlantportaalUrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAfbeeldingen.ResumeLayout(False)
        CType(Me.grpGroot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGroot.ResumeLayout(False)
        Me.grpGroot.PerformLayout()
        CType(Me.LargeWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LargeHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpMiddel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMiddel.ResumeLayout(False)
        Me.grpMiddel.PerformLayout()
        CType(Me.MediumHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediumWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpKlein, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpKlein.ResumeLayout(False)
        Me.grpKlein.PerformLayout()
        CType(Me.SmallHeight.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmallWidth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPlatform.ResumeLayout(False)
        Me.tabPlatform.PerformLayout()
        CType(Me.txtGarrofenPlatformAPIKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGarrofenPlatformLoginName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSyncGarrofenPlatform.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.cmbValidatees.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbValidatefr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbValidateen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbValidatede.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbValidatenl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPasswordes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPasswordfr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPassworden.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPasswordde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPasswordnl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.chkReservationNoRecalculate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit10.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLayoutCustomerExtraInvoices.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLayoutCustomerInvoices.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCurrency.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit9.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit8.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit7.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkReizigersAanpassenViaPortal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBetalingenViaMijnOmgeving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpEigenaren, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEigenaren.ResumeLayout(False)
        Me.grpEigenaren.PerformLayout()
        CType(Me.chkContentUpdates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOwnerCanCreateBlocks.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOptiesGoedkeuren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLayoutOwnerEndInvoices.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLayoutOwnerExtraInvoices.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLayoutOwnerInvoices.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOmzetDagbasis.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBookingForOther.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCanCreateBookingOwner.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOmzetTonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOmzetHelePark.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
