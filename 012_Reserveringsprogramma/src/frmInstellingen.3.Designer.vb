Partial Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.LabelControl96.TabIndex = 10
        Me.LabelControl96.Text = "Vrije tekst 2:"
        '
        'LabelControl97
        '
        Me.LabelControl97.Location = New System.Drawing.Point(10, 138)
        Me.LabelControl97.Name = "LabelControl97"
        Me.LabelControl97.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl97.TabIndex = 12
        Me.LabelControl97.Text = "Vrije tekst 3:"
        '
        'txtvrij3
        '
        Me.txtvrij3.Location = New System.Drawing.Point(124, 135)
        Me.txtvrij3.Name = "txtvrij3"
        Me.txtvrij3.Properties.MaxLength = 255
        Me.txtvrij3.Size = New System.Drawing.Size(285, 56)
        Me.txtvrij3.TabIndex = 13
        '
        'tabOmschrijvingen
        '
        Me.tabOmschrijvingen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOmschrijvingen.HeaderAutoFill = DevExpress.Utils.DefaultBoolean.[False]
        Me.tabOmschrijvingen.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.tabOmschrijvingen.Location = New System.Drawing.Point(393, 157)
        Me.tabOmschrijvingen.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabOmschrijvingen.Name = "tabOmschrijvingen"
        Me.tabOmschrijvingen.SelectedTabPage = Me.XtraTabPage4
        Me.tabOmschrijvingen.Size = New System.Drawing.Size(633, 473)
        Me.tabOmschrijvingen.TabIndex = 2
        Me.tabOmschrijvingen.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage4})
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(631, 448)
        Me.XtraTabPage4.Text = "Nederland"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.picLogo)
        Me.GroupControl2.Controls.Add(Me.btnLeegmaken)
        Me.GroupControl2.Controls.Add(Me.btnKiesLogo)
        Me.GroupControl2.Location = New System.Drawing.Point(393, 3)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(370, 148)
        Me.GroupControl2.TabIndex = 1
        Me.GroupControl2.Text = "Logo"
        '
        'picLogo
        '
        Me.picLogo.Location = New System.Drawing.Point(102, 32)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Stretch
        Me.picLogo.Size = New System.Drawing.Size(263, 111)
        Me.picLogo.TabIndex = 2
        '
        'btnLeegmaken
        '
        Me.btnLeegmaken.Location = New System.Drawing.Point(21, 61)
        Me.btnLeegmaken.Name = "btnLeegmaken"
        Me.btnLeegmaken.Size = New System.Drawing.Size(75, 23)
        Me.btnLeegmaken.TabIndex = 1
        Me.btnLeegmaken.Text = "Maak leeg"
        '
        'btnKiesLogo
        '
        Me.btnKiesLogo.Location = New System.Drawing.Point(21, 32)
        Me.btnKiesLogo.Name = "btnKiesLogo"
        Me.btnKiesLogo.Size = New System.Drawing.Size(75, 23)
        Me.btnKiesLogo.TabIndex = 0
        Me.btnKiesLogo.Text = "Logo kiezen"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtBic)
        Me.GroupControl1.Controls.Add(Me.LabelControl104)
        Me.GroupControl1.Controls.Add(Me.txtIban)
        Me.GroupControl1.Controls.Add(Me.LabelControl103)
        Me.GroupControl1.Controls.Add(Me.txtVrijveld5)
        Me.GroupControl1.Controls.Add(Me.LabelControl11)
        Me.GroupControl1.Controls.Add(Me.txtVrijveld4)
        Me.GroupControl1.Controls.Add(Me.LabelControl10)
        Me.GroupControl1.Controls.Add(Me.txtVrijveld3)
        Me.GroupControl1.Controls.Add(Me.LabelControl9)
        Me.GroupControl1.Controls.Add(Me.txtVrijveld2)
        Me.GroupControl1.Controls.Add(Me.LabelControl8)
        Me.GroupControl1.Controls.Add(Me.txtVrijveld1)
        Me.GroupControl1.Controls.Add(Me.LabelControl7)
        Me.GroupControl1.Controls.Add(Me.txtPostcodePlaats)
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.txtAdres)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.txtNaam)
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Location = New System.Drawing.Point(7, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(380, 465)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Bedrijfsgegevens"
        '
        'txtBic
        '
        Me.txtBic.Location = New System.Drawing.Point(127, 130)
        Me.txtBic.Name = "txtBic"
        Me.txtBic.Properties.MaxLength = 255
        Me.txtBic.Size = New System.Drawing.Size(247, 20)
        Me.txtBic.TabIndex = 19
        '
        'LabelControl104
        '
        Me.LabelControl104.Location = New System.Drawing.Point(13, 133)
        Me.LabelControl104.Name = "LabelControl104"
        Me.LabelControl104.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl104.TabIndex = 18
        Me.LabelControl104.Text = "Bic:"
        '
        'txtIban
        '
        Me.txtIban.Location = New System.Drawing.Point(128, 106)
        Me.txtIban.Name = "txtIban"
        Me.txtIban.Properties.MaxLength = 255
        Me.txtIban.Size = New System.Drawing.Size(247, 20)
        Me.txtIban.TabIndex = 17
        '
        'LabelControl103
        '
        Me.LabelControl103.Location = New System.Drawing.Point(14, 109)
        Me.LabelControl103.Name = "LabelControl103"
        Me.LabelControl103.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl103.TabIndex = 16
        Me.LabelControl103.Text = "Iban:"
        '
        'txtVrijveld5
        '
        Me.txtVrijveld5.Location = New System.Drawing.Point(127, 257)
        Me.txtVrijveld5.Name = "txtVrijveld5"
        Me.txtVrijveld5.Properties.MaxLength = 255
        Me.txtVrijveld5.Size = New System.Drawing.Size(247, 20)
        Me.txtVrijveld5.TabIndex = 15
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(13, 261)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl11.TabIndex = 14
        Me.LabelControl11.Text = "Vrij veld 5:"
        '
        'txtVrijveld4
        '
        Me.txtVrijveld4.Location = New System.Drawing.Point(127, 231)
        Me.txtVrijveld4.Name = "txtVrijveld4"
        Me.txtVrijveld4.Properties.MaxLength = 255
        Me.txtVrijveld4.Size = New System.Drawing.Size(247, 20)
        Me.txtVrijveld4.TabIndex = 13
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(13, 235)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl10.TabIndex = 12
        Me.LabelControl10.Text = "Vrij veld 4:"
        '
        'txtVrijveld3
        '
        Me.txtVrijveld3.Location = New System.Drawing.Point(127, 205)
        Me.txtVrijveld3.Name = "txtVrijveld3"
        Me.txtVrijveld3.Properties.MaxLength = 255
        Me.txtVrijveld3.Size = New System.Drawing.Size(247, 20)
        Me.txtVrijveld3.TabIndex = 11
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(13, 209)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl9.TabIndex = 10
        Me.LabelControl9.Text = "Vrij veld 3:"
        '
        'txtVrijveld2
        '
        Me.txtVrijveld2.Location = New System.Drawing.Point(127, 179)
        Me.txtVrijveld2.Name = "txtVrijveld2"
        Me.txtVrijveld2.Properties.MaxLength = 255
        Me.txtVrijveld2.Size = New System.Drawing.Size(247, 20)
        Me.txtVrijveld2.TabIndex = 9
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(13, 183)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl8.TabIndex = 8
        Me.LabelControl8.Text = "Vrij veld 2:"
        '
        'txtVrijveld1
        '
        Me.txtVrijveld1.Location = New System.Drawing.Point(127, 153)
        Me.txtVrijveld1.Name = "txtVrijveld1"
        Me.txtVrijveld1.Properties.MaxLength = 255
        Me.txtVrijveld1.Size = New System.Drawing.Size(247, 20)
        Me.txtVrijveld1.TabIndex = 7
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(13, 157)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl7.TabIndex = 6
        Me.LabelControl7.Text = "Vrij veld 1:"
        '
        'txtPostcodePlaats
        '
        Me.txtPostcodePlaats.Location = New System.Drawing.Point(128, 81)
        Me.txtPostcodePlaats.Name = "txtPostcodePlaats"
        Me.txtPostcodePlaats.Properties.MaxLength = 255
        Me.txtPostcodePlaats.Size = New System.Drawing.Size(247, 20)
        Me.txtPostcodePlaats.TabIndex = 5
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(14, 84)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(83, 13)
        Me.LabelControl6.TabIndex = 4
        Me.LabelControl6.Text = "Postcode / plaats"
        '
        'txtAdres
        '
        Me.txtAdres.Location = New System.Drawing.Point(128, 55)
        Me.txtAdres.Name = "txtAdres"
        Me.txtAdres.Properties.MaxLength = 255
        Me.txtAdres.Size = New System.Drawing.Size(247, 20)
        Me.txtAdres.TabIndex = 3
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(14, 58)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl5.TabIndex = 2
        Me.LabelControl5.Text = "Adres:"
        '
        'txtNaam
        '
        Me.txtNaam.Location = New System.Drawing.Point(128, 29)
        Me.txtNaam.Name = "txtNaam"
        Me.txtNaam.Properties.MaxLength = 255
        Me.txtNaam.Size = New System.Drawing.Size(247, 20)
        Me.txtNaam.TabIndex = 1
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(14, 32)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl4.TabIndex = 0
        Me.LabelControl4.Text = "Naam:"
        '
        'tabReserveringen
        '
        Me.tabReserveringen.Controls.Add(Me.gpVrijveldNamen)
        Me.tabReserveringen.Name = "tabReserveringen"
        Me.tabReserveringen.Size = New System.Drawing.Size(1114, 647)
        Me.tabReserveringen.Text = "Reserveringen"
        '
        'gpVrijveldNamen
        '
        Me.gpVrijveldNamen.Controls.Add(Me.txtHousekeeping5)
        Me.gpVrijveldNamen.Controls.Add(Me.LabelControl71)
        Me.gpVrijveldNamen.Controls.Add(Me.txtHousekeeping4)
        Me.gpVrijveldNamen.Controls.Add(Me.LabelControl78)
        Me.gpVrijveldNamen.Controls.Add(Me.txtHousekeeping3)
        Me.gpVrijveldNamen.Controls.Add(Me.LabelControl79)
        Me.gpVrijveldNamen.Controls.Add(Me.txtHousekeeping2)
        Me.gpVrijveldNamen.Controls.Add(Me.LabelControl80)
        Me.gpVrijveldNamen.Controls.Add(Me.txtHousekeeping1)
        Me.gpVrijveldNamen.Controls.Add(Me.LabelControl81)
        Me.gpVrijveldNamen.Controls.Add(Me.LabelControl49)
        Me.gpVrijveldNamen.Controls.Add(Me.txtVrijveld5Naam)
        Me.gpVrijveldNamen.Controls.Add(Me.lblVrijveld5)
        Me.gpVrijveldNamen.Controls.Add(Me.txtVrijveld4Naam)
        Me.gpVrijveldNamen.Controls.Add(Me.lblVrijveld4)
        Me.gpVrijveldNamen.Controls.Add(Me.txtVrijveld3Naam)
        Me.gpVrijveldNamen.Controls.Add(Me.lblVrijveld3)
        Me.gpVrijveldNamen.Controls.Add(Me.txtVrijveld2Naam)
        Me.gpVrijveldNamen.Controls.Add(Me.lblVrijveld2)
        Me.gpVrijveldNamen.Controls.Add(Me.txtVrijveld1Naam)
        Me.gpVrijveldNamen.Controls.Add(Me.lblVrijveld1)
        Me.gpVrijveldNamen.Controls.Add(Me.txtTemplateText)
        Me.gpVrijveldNamen.Location = New System.Drawing.Point(22, 20)
        Me.gpVrijveldNamen.Name = "gpVrijveldNamen"
        Me.gpVrijveldNamen.Size = New System.Drawing.Size(910, 554)
        Me.gpVrijveldNamen.TabIndex = 0
        Me.gpVrijveldNamen.Text = "Namen vrije velden"
        '
        'txtHousekeeping5
        '
        Me.txtHousekeeping5.Location = New System.Drawing.Point(483, 155)
        Me.txtHousekeeping5.Name = "txtHousekeeping5"
        Me.txtHousekeeping5.Size = New System.Drawing.Size(228, 20)
        Me.txtHousekeeping5.TabIndex = 21
        '
        'LabelControl71
        '
        Me.LabelControl71.Location = New System.Drawing.Point(400, 158)
        Me.LabelControl71.Name = "LabelControl71"
        Me.LabelControl71.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl71.TabIndex = 20
        Me.LabelControl71.Text = "Housekeeping5:"
        '
        'txtHousekeeping4
        '
        Me.txtHousekeeping4.Location = New System.Drawing.Point(483, 129)
        Me.txtHousekeeping4.Name = "txtHousekeeping4"
        Me.txtHousekeeping4.Size = New System.Drawing.Size(228, 20)
        Me.txtHousekeeping4.TabIndex = 19
        '
        'LabelControl78
        '
        Me.LabelControl78.Location = New System.Drawing.Point(400, 132)
        Me.LabelControl78.Name = "LabelControl78"
        Me.LabelControl78.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl78.TabIndex = 18
        Me.LabelControl78.Text = "Housekeeping4:"
        '
        'txtHousekeeping3
        '
        Me.txtHousekeeping3.Location = New System.Drawing.Point(483, 103)
        Me.txtHousekeeping3.Name = "txtHousekeeping3"
        Me.txtHousekeeping3.Size = New System.Drawing.Size(228, 20)
        Me.txtHousekeeping3.TabIndex = 17
        '
        'LabelControl79
        '
        Me.LabelControl79.Location = New System.Drawing.Point(400, 106)
        Me.LabelControl79.Name = "LabelControl79"
        Me.LabelControl79.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl79.TabIndex = 16
        Me.LabelControl79.Text = "Housekeeping3:"
        '
        'txtHousekeeping2
        '
        Me.txtHousekeeping2.Location = New System.Drawing.Point(483, 77)
        Me.txtHousekeeping2.Name = "txtHousekeeping2"
        Me.txtHousekeeping2.Size = New System.Drawing.Size(228, 20)
        Me.txtHousekeeping2.TabIndex = 15
        '
        'LabelControl80
        '
        Me.LabelControl80.Location = New System.Drawing.Point(400, 80)
        Me.LabelControl80.Name = "LabelControl80"
        Me.LabelControl80.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl80.TabIndex = 14
        Me.LabelControl80.Text = "Housekeeping2:"
        '
        'txtHousekeeping1
        '
        Me.txtHousekeeping1.Location = New System.Drawing.Point(483, 51)
        Me.txtHousekeeping1.Name = "txtHousekeeping1"
        Me.txtHousekeeping1.Size = New System.Drawing.Size(228, 20)
        Me.txtHousekeeping1.TabIndex = 13
        '
        'LabelControl81
        '
        Me.LabelControl81.Location = New System.Drawing.Point(400, 54)
        Me.LabelControl81.Name = "LabelControl81"
        Me.LabelControl81.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl81.TabIndex = 12
        Me.LabelControl81.Text = "Housekeeping1:"
        '
        'LabelControl49
        '
        Me.LabelControl49.Location = New System.Drawing.Point(17, 200)
        Me.LabelControl49.Name = "LabelControl49"
        Me.LabelControl49.Size = New System.Drawing.Size(75, 13)
        Me.LabelControl49.TabIndex = 10
        Me.LabelControl49.Text = "Template tekst:"
        '
        'txtVrijveld5Naam
        '
        Me.txtVrijveld5Naam.Location = New System.Drawing.Point(96, 155)
        Me.txtVrijveld5Naam.Name = "txtVrijveld5Naam"
        Me.txtVrijveld5Naam.Size = New System.Drawing.Size(241, 20)
        Me.txtVrijveld5Naam.TabIndex = 9
        '
        'lblVrijveld5
        '
        Me.lblVrijveld5.Location = New System.Drawing.Point(26, 158)
        Me.lblVrijveld5.Name = "lblVrijveld5"
        Me.lblVrijveld5.Size = New System.Drawing.Size(45, 13)
        Me.lblVrijveld5.TabIndex = 8
        Me.lblVrijveld5.Text = "Vrijveld5:"
        '
        'txtVrijveld4Naam
        '
        Me.txtVrijveld4Naam.Location = New System.Drawing.Point(96, 129)
        Me.txtVrijveld4Naam.Name = "txtVrijveld4Naam"
        Me.txtVrijveld4Naam.Size = New System.Drawing.Size(241, 20)
        Me.txtVrijveld4Naam.TabIndex = 7
        '
        'lblVrijveld4
        '
        Me.lblVrijveld4.Location = New System.Drawing.Point(26, 132)
        Me.lblVrijveld4.Name = "lblVrijveld4"
        Me.lblVrijveld4.Size = New System.Drawing.Size(45, 13)
        Me.lblVrijveld4.TabIndex = 6
        Me.lblVrijveld4.Text = "Vrijveld4:"
        '
        'txtVrijveld3Naam
        '
        Me.txtVrijveld3Naam.Location = New System.Drawing.Point(96, 103)
        Me.txtVrijveld3Naam.Name = "txtVrijveld3Naam"
        Me.txtVrijveld3Naam.Size = New System.Drawing.Size(241, 20)
        Me.txtVrijveld3Naam.TabIndex = 5
        '
        'lblVrijveld3
        '
        Me.lblVrijveld3.Location = New System.Drawing.Point(26, 106)
        Me.lblVrijveld3.Name = "lblVrijveld3"
        Me.lblVrijveld3.Size = New System.Drawing.Size(45, 13)
        Me.lblVrijveld3.TabIndex = 4
        Me.lblVrijveld3.Text = "Vrijveld3:"
        '
        'txtVrijveld2Naam
        '
        Me.txtVrijveld2Naam.Location = New System.Drawing.Point(96, 77)
        Me.txtVrijveld2Naam.Name = "txtVrijveld2Naam"
        Me.txtVrijveld2Naam.Size = New System.Drawing.Size(241, 20)
        Me.txtVrijveld2Naam.TabIndex = 3
        '
        'lblVrijveld2
        '
        Me.lblVrijveld2.Location = New System.Drawing.Point(26, 80)
        Me.lblVrijveld2.Name = "lblVrijveld2"
        Me.lblVrijveld2.Size = New System.Drawing.Size(45, 13)
        Me.lblVrijveld2.TabIndex = 2
        Me.lblVrijveld2.Text = "Vrijveld2:"
        '
        'txtVrijveld1Naam
        '
        Me.txtVrijveld1Naam.Location = New System.Drawing.Point(96, 51)
        Me.txtVrijveld1Naam.Name = "txtVrijveld1Naam"
        Me.txtVrijveld1Naam.Size = New System.Drawing.Size(241, 20)
        Me.txtVrijveld1Naam.TabIndex = 1
        '
        'lblVrijveld1
        '
        Me.lblVrijveld1.Location = New System.Drawing.Point(26, 54)
        Me.lblVrijveld1.Name = "lblVrijveld1"
        Me.lblVrijveld1.Size = New System.Drawing.Size(45, 13)
        Me.lblVrijveld1.TabIndex = 0
        Me.lblVrijveld1.Text = "Vrijveld1:"
        '
        'txtTemplateText
        '
        Me.txtTemplateText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTemplateText.Location = New System.Drawing.Point(96, 197)
        Me.txtTemplateText.Name = "txtTemplateText"
        Me.txtTemplateText.Size = New System.Drawing.Size(809, 352)
        Me.txtTemplateText.TabIndex = 11
        '
        'tabTalen
        '
        Me.tabTalen.Controls.Add(Me.gridControlLanden)
        Me.tabTalen.Name = "tabTalen"
        Me.tabTalen.Size = New System.Drawing.Size(1114, 647)
        Me.tabTalen.Text = "Talen"
        '
        'gridControlLanden
        '
        '
        '
        '
        Me.gridControlLanden.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.gridControlLanden.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.gridControlLanden.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.gridControlLanden.Location = New System.Drawing.Point(3, 3)
        Me.gridControlLanden.MainView = Me.GridViewLanden
        Me.gridControlLanden.Name = "gridControlLanden"
        Me.gridControlLanden.Size = New System.Drawing.Size(760, 371)
        Me.gridControlLanden.TabIndex = 0
        Me.gridControlLanden.UseEmbeddedNavigator = True
        Me.gridControlLanden.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewLanden})
        '
        'GridViewLanden
        '
        Me.GridViewLanden.DetailHeight = 239
        Me.GridViewLanden.FixedLineWidth = 1
        Me.GridViewLanden.GridControl = Me.gridControlLanden
        Me.GridViewLanden.Name = "GridViewLanden"
        Me.GridViewLanden.NewItemRowText = "Klik hier om een nieuw land toe te voegen"
        Me.GridViewLanden.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewLanden.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridViewLanden.OptionsCustomization.AllowFilter = False
        Me.GridViewLanden.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridViewLanden.OptionsView.ShowGroupPanel = False
        '
        'tabLanden
        '
        Me.tabLanden.Controls.Add(Me.UsrLanden1)
        Me.tabLanden.Name = "tabLanden"
        Me.tabLanden.Size = New System.Drawing.Size(1114, 647)
        Me.tabLanden.Text = "Landen"
        '
        'UsrLanden1
        '
        Me.UsrLanden1.DisableNotify = False
        Me.UsrLanden1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UsrLanden1.Location = New System.Drawing.Point(0, 0)
        Me.UsrLanden1.Margin = New System.Windows.Forms.Padding(4)
        Me.UsrLanden1.Name = "UsrLanden1"
        Me.UsrLanden1.Size = New System.Drawing.Size(1114, 647)
        Me.UsrLanden1.TabIndex = 0
        '
        'XtraTabPage6
        '
        Me.XtraTabPage6.Controls.Add(Me.tabBtwTarieven)
        Me.XtraTabPage6.Controls.Add(Me.chkBtwPlichtig)
        Me.XtraTabPage6.Controls.Add(Me.cmbBtwTarief)
        Me.XtraTabPage6.Controls.Add(Me.LabelControl3)
        Me.XtraTabPage6.Controls.Add(Me.chkPrijzen)
        Me.XtraTabPage6.Name = "XtraTabPage6"
        Me.XtraTabPage6.Size = New System.Drawing.Size(1114, 647)
        Me.XtraTabPage6.Text = "Btw"
        '
        'tabBtwTarieven
        '
        Me.tabBtwTarieven.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Me.tabBtwTarieven.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.tabBtwTarieven.Location = New System.Drawing.Point(172, 105)
        Me.tabBtwTarieven.Name = "tabBtwTarieven"
        Me.tabBtwTarieven.SelectedTabPage = Me.XtraTabPage9
        Me.tabBtwTarieven.Size = New System.Drawing.Size(732, 359)
        Me.tabBtwTarieven.TabIndex = 0
        Me.tabBtwTarieven.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage9, Me.XtraTabPage10})
        '
        'XtraTabPage9
        '
        Me.XtraTabPage9.Name = "XtraTabPage9"
        Me.XtraTabPage9.Size = New System.Drawing.Size(641, 357)
        Me.XtraTabPage9.Text = "XtraTabPage9"
        '
        'XtraTabPage10
        '
        Me.XtraTabPage10.Name = "XtraTabPage10"
        Me.XtraTabPage10.Size = New System.Drawing.Size(641, 357)
        Me.XtraTabPage10.Text = "XtraTabPage10"
        '
        'chkBtwPlichtig
        '
        Me.chkBtwPlichtig.Location = New System.Drawing.Point(172, 17)
        Me.chkBtwPlichtig.Name = "chkBtwPlichtig"
        Me.chkBtwPlichtig.Properties.Caption = "Btw plichtig"
        Me.chkBtwPlichtig.Size = New System.Drawing.Size(171, 20)
        Me.chkBtwPlichtig.TabIndex = 6
        '
        'cmbBtwTarief
        '
        Me.cmbBtwTarief.Location = New System.Drawing.Point(172, 46)
        Me.cmbBtwTarief.Name = "cmbBtwTarief"
        Me.cmbBtwTarief.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbBtwTarief.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cmbBtwTarief.Size = New System.Drawing.Size(169, 20)
        Me.cmbBtwTarief.TabIndex = 7
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(24, 49)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(124, 13)
        Me.LabelControl3.TabIndex = 6
        Me.LabelControl3.Text = "Btw-tarief accommodaties"
        '
        'chkPrijzen
        '
        Me.chkPrijzen.Location = New System.Drawing.Point(172, 76)
        Me.chkPrijzen.Name = "chkPrijzen"
        Me.chkPrijzen.Properties.Caption = "Invoeren prijzen inclusief btw"
        Me.chkPrijzen.Size = New System.Drawing.Size(171, 20)
        Me.chkPrijzen.TabIndex = 5
        '
        'tabSnelStart
        '
        Me.tabSnelStart.Controls.Add(Me.GroupControl4)
        Me.tabSnelStart.Controls.Add(Me.gpSnelStart)
        Me.tabSnelStart.Name = "tabSnelStart"
        Me.tabSnelStart.Size = New System.Drawing.Size(1114, 647)
        Me.tabSnelStart.Text = "SnelStart"
        '
        'GroupControl4
        '
        Me.GroupControl4.Controls.Add(Me.txtMijnSnelStartWachtwoord)
        Me.GroupControl4.Controls.Add(Me.LabelControl13)
        Me.GroupControl4.Controls.Add(Me.LabelControl14)
        Me.GroupControl4.Controls.Add(Me.txtMijnSnelStartGebruikersnaam)
        Me.GroupControl4.Location = New System.Drawing.Point(7, 364)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(443, 159)
        Me.GroupControl4.TabIndex = 11
        Me.GroupControl4.Text = "Mijn SnelStart gegevens"
        '
        'txtMijnSnelStartWachtwoord
        '
        Me.txtMijnSnelStartWachtwoord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMijnSnelStartWachtwoord.Location = New System.Drawing.Point(138, 66)
        Me.txtMijnSnelStartWachtwoord.Name = "txtMijnSnelStartWachtwoord"
        Me.txtMijnSnelStartWachtwoord.Properties.MaxLength = 255
        Me.txtMijnSnelStartWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMijnSnelStartWachtwoord.Size = New System.Drawing.Size(289, 20)
        Me.txtMijnSnelStartWachtwoord.TabIndex = 15
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(15, 69)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl13.TabIndex = 14
        Me.LabelControl13.Text = "Wachtwoord"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(15, 43)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl14.TabIndex = 12
        Me.LabelControl14.Text = "Gebruikersnaam"
        '
        'txtMijnSnelStartGebruikersnaam
        '
        Me.txtMijnSnelStartGebruikersnaam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMijnSnelStartGebruikersnaam.Location = New System.Drawing.Point(138, 40)
        Me.txtMijnSnelStartGebruikersnaam.Name = "txtMijnSnelStartGebruikersnaam"
        Me.txtMijnSnelStartGebruikersnaam.Properties.MaxLength = 255
        Me.txtMijnSnelStartGebruikersnaam.Size = New System.Drawing.Size(289, 20)
        Me.txtMijnSnelStartGebruikersnaam.TabIndex = 13
        '
        'gpSnelStart
        '
        Me.gpSnelStart.Controls.Add(Me.LabelControl42)
        Me.gpSnelStart.Controls.Add(Me.cmbFacturenVanaf)
        Me.gpSnelStart.Controls.Add(Me.LabelControl45)
        Me.gpSnelStart.Controls.Add(Me.CheckEdit1)
        Me.gpSnelStart.Controls.Add(Me.btnSelectAdmi)
        Me.gpSnelStart.Controls.Add(Me.txtSnelStartWachtwoord)
        Me.gpSnelStart.Controls.Add(Me.LabelControl25)
        Me.gpSnelStart.Controls.Add(Me.LabelControl26)
        Me.gpSnelStart.Controls.Add(Me.txtSnelStartGebruiker)
        Me.gpSnelStart.Controls.Add(Me.txtAdministratie)
        Me.gpSnelStart.Controls.Add(Me.LabelControl27)
        Me.gpSnelStart.Controls.Add(Me.txtServer)
        Me.gpSnelStart.Controls.Add(Me.LabelControl28)
        Me.gpSnelStart.Controls.Add(Me.chkJetOfSQL)
        Me.gpSnelStart.Location = New System.Drawing.Point(7, 12)
        Me.gpSnelStart.Name = "gpSnelStart"
        Me.gpSnelStart.Size = New System.Drawing.Size(509, 235)
        Me.gpSnelStart.TabIndex = 10
        Me.gpSnelStart.Text = "SnelStart"
        '
        'LabelControl42
        '
        Me.LabelControl42.Location = New System.Drawing.Point(15, 203)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl42.TabIndex = 15
        Me.LabelControl42.Text = "Facturen vanaf:"
        '
        'cmbFacturenVanaf
        '
        Me.cmbFacturenVanaf.EditValue = Nothing
        Me.cmbFacturenVanaf.Location = New System.Drawing.Point(138, 200)
        Me.cmbFacturenVanaf.Name = "cmbFacturenVanaf"
        Me.cmbFacturenVanaf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbFacturenVanaf.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbFacturenVanaf.Size = New System.Drawing.Size(148, 20)
        Me.cmbFacturenVanaf.TabIndex = 14
        '
        'LabelControl45
        '
        Me.LabelControl45.Location = New System.Drawing.Point(132, 272)
        Me.LabelControl45.Name = "LabelControl45"
        Me.LabelControl45.Size = New System.Drawing.Size(306, 65)
        Me.LabelControl45.TabIndex = 13
        Me.LabelControl45.Text = "Let op: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Als u deze optie aan zet m" &
    "oet u boekingen in SnelStart " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "handmatig aan" &
    "passen nadat u deze in Garrofen heeft aangepast." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(136, 247)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "Facturen na toevoegen niet meer wijzigen in SnelStart."
        Me.CheckEdit1.Size = New System.Drawing.Size(291, 20)
        Me.CheckEdit1.TabIndex = 12
        '
        'btnSelectAdmi
        '
        Me.btnSelectAdmi.Location = New System.Drawing.Point(138, 171)
        Me.btnSelectAdmi.Name = "btnSelectAdmi"
        Me.btnSelectAdmi.Size = New System.Drawing.Size(268, 23)
        Me.btnSelectAdmi.TabIndex = 0
        Me.btnSelectAdmi.Text = "Selecteer administratie"
        '
        'txtSnelStartWachtwoord
        '
        Me.txtSnelStartWachtwoord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSnelStartWachtwoord.Location = New System.Drawing.Point(138, 135)
        Me.txtSnelStartWachtwoord.Name = "txtSnelStartWachtwoord"
        Me.txtSnelStartWachtwoord.Properties.MaxLength = 255
        Me.txtSnelStartWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSnelStartWachtwoord.Size = New System.Drawing.Size(355, 20)
        Me.txtSnelStartWachtwoord.TabIndex = 11
        '
        'LabelControl25
        '
        Me.LabelControl25.Location = New System.Drawing.Point(15, 138)
        Me.LabelControl25.Name = "LabelControl25"
        Me.LabelControl25.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl25.TabIndex = 10
        Me.LabelControl25.Text = "Wachtwoord"
        '
        'LabelControl26
        '
        Me.LabelControl26.Location = New System.Drawing.Point(15, 112)
        Me.LabelControl26.Name = "LabelControl26"
        Me.LabelControl26.Size = New System.Drawing.Size(77, 13)
        Me.LabelControl26.TabIndex = 8
        Me.LabelControl26.Text = "Gebruikersnaam"
        '
        'txtSnelStartGebruiker
        '
        Me.txtSnelStartGebruiker.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSnelStartGebruiker.Location = New System.Drawing.Point(138, 109)
        Me.txtSnelStartGebruiker.Name = "txtSnelStartGebruiker"
        Me.txtSnelStartGebruiker.Properties.MaxLength = 255
        Me.txtSnelStartGebruiker.Size = New System.Drawing.Size(355, 20)
        Me.txtSnelStartGebruiker.TabIndex = 9
        '
        'txtAdministratie
        '
        Me.txtAdministratie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdministratie.Location = New System.Drawing.Point(138, 83)
        Me.txtAdministratie.Name = "txtAdministratie"
        Me.txtAdministratie.Properties.MaxLength = 255
        Me.txtAdministratie.Size = New System.Drawing.Size(355, 20)
        Me.txtAdministratie.TabIndex = 7
        '
        'LabelControl27
        '
        Me.LabelControl27.Location = New System.Drawing.Point(15, 86)
        Me.LabelControl27.Name = "LabelControl27"
        Me.LabelControl27.Size = New System.Drawing.Size(62, 13)
        Me.LabelControl27.TabIndex = 6
        Me.LabelControl27.Text = "Administratie"
        '
        'txtServer
        '
        Me.txtServer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServer.Location = New System.Drawing.Point(138, 57)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Properties.MaxLength = 255
        Me.txtServer.Size = New System.Drawing.Size(355, 20)
        Me.txtServer.TabIndex = 5
        '
        'LabelControl28
        '
        Me.LabelControl28.Location = New System.Drawing.Point(15, 60)
        Me.LabelControl28.Name = "LabelControl28"
        Me.LabelControl28.Size = New System.Drawing.Size(76, 13)
        Me.LabelControl28.TabIndex = 4
        Me.LabelControl28.Text = "Server of folder"
        '
        'chkJetOfSQL
        '
        Me.chkJetOfSQL.Location = New System.Drawing.Point(136, 33)
        Me.chkJetOfSQL.Name = "chkJetOfSQL"
        Me.chkJetOfSQL.Properties.Caption = "Administratie op SQL server"
        Me.chkJetOfSQL.Size = New System.Drawing.Size(270, 20)
        Me.chkJetOfSQL.TabIndex = 0
        '
        'tabSmartHotel
        '
        Me.tabSmartHotel.Controls.Add(Me.GroupControl5)
        Me.tabSmartHotel.Name = "tabSmartHotel"
        Me.tabSmartHotel.Size = New System.Drawing.Size(1114, 647)
        Me.tabSmartHotel.Text = "SmartHOTEL"
        '
        'GroupControl5
        '
        Me.GroupControl5.Controls.Add(Me.txtApiKey)
        Me.GroupControl5.Controls.Add(Me.LabelControl114)
        Me.GroupControl5.Controls.Add(Me.txtSmartHotelUrl)
        Me.GroupControl5.Controls.Add(Me.LabelControl65)
        Me.GroupControl5.Controls.Add(Me.txtSmartHotelHotelcode)
        Me.GroupControl5.Controls.Add(Me.LabelControl64)
        Me.GroupControl5.Controls.Add(Me.txtSmartHotelWachtwoord)
        Me.GroupControl5.Controls.Add(Me.txtSmartHotelAgentSine)
        Me.GroupControl5.Controls.Add(Me.LabelControl62)
        Me.GroupControl5.Controls.Add(Me.LabelAgentSineWhiteLabel)
        Me.GroupControl5.Location = New System.Drawing.Point(40, 32)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.Size = New System.Drawing.Size(495, 182)
        Me.GroupControl5.TabIndex = 12
        Me.GroupControl5.Text = "Instellingen"
        '
        'txtApiKey
        '
        Me.txtApiKey.Location = New System.Drawing.Point(122, 61)
        Me.txtApiKey.Name = "txtApiKey"
        Me.txtApiKey.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtApiKey.Size = New System.Drawing.Size(343, 20)
        Me.txtApiKey.TabIndex = 20
        '
        'LabelControl114
        '
        Me.LabelControl114.Location = New System.Drawing.Point(20, 64)
        Me.LabelControl114.Name = "LabelControl114"
        Me.LabelControl114.Size = New System.Drawing.Size(38, 13)
        Me.LabelControl114.TabIndex = 19
        Me.LabelControl114.Text = "API Key"
        '
        'txtSmartHotelUrl
        '
        Me.txtSmartHotelUrl.Location = New System.Drawing.Point(122, 139)
        Me.txtSmartHotelUrl.Name = "txtSmartHotelUrl"
        Me.txtSmartHotelUrl.Size = New System.Drawing.Size(343, 20)
        Me.txtSmartHotelUrl.TabIndex = 18
        '
        'LabelControl65
        '
        Me.LabelControl65.Location = New System.Drawing.Point(20, 142)
        Me.LabelControl65.Name = "LabelControl65"
        Me.LabelControl65.Size = New System.Drawing.Size(17, 13)
        Me.LabelControl65.TabIndex = 17
        Me.LabelControl65.Text = "Url:"
        '
        'txtSmartHotelHotelcode
        '
        Me.txtSmartHotelHotelcode.Location = New System.Drawing.Point(122, 113)
        Me.txtSmartHotelHotelcode.Name = "txtSmartHotelHotelcode"
        Me.txtSmartHotelHotelcode.Size = New System.Drawing.Size(343, 20)
        Me.txtSmartHotelHotelcode.TabIndex = 16
        '
        'LabelControl64
        '
        Me.LabelControl64.Location = New System.Drawing.Point(20, 116)
        Me.LabelControl64.Name = "LabelControl64"
        Me.LabelControl64.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl64.TabIndex = 15
        Me.LabelControl64.Text = "Hotelcode:"
        '
        'txtSmartHotelWachtwoord
        '
        Me.txtSmartHotelWachtwoord.Location = New System.Drawing.Point(122, 87)
        Me.txtSmartHotelWachtwoord.Name = "txtSmartHotelWachtwoord"
        Me.txtSmartHotelWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSmartHotelWachtwoord.Size = New System.Drawing.Size(343, 20)
        Me.txtSmartHotelWachtwoord.TabIndex = 13
        '
        'txtSmartHotelAgentSine
        '
        Me.txtSmartHotelAgentSine.Location = New System.Drawing.Point(122, 35)
        Me.txtSmartHotelAgentSine.Name = "txtSmartHotelAgentSine"
        Me.txtSmartHotelAgentSine.Size = New System.Drawing.Size(343, 20)
        Me.txtSmartHotelAgentSine.TabIndex = 12
        '
        'LabelControl62
        '
        Me.LabelControl62.Location = New System.Drawing.Point(20, 90)
        Me.LabelControl62.Name = "LabelControl62"
        Me.LabelControl62.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl62.TabIndex = 11
        Me.LabelControl62.Text = "Wachtwoord"
        '
        'LabelAgentSineWhiteLabel
        '
        Me.LabelAgentSineWhiteLabel.Location = New System.Drawing.Point(20, 38)
        Me.LabelAgentSineWhiteLabel.Name = "LabelAgentSineWhiteLabel"
        Me.LabelAgentSineWhiteLabel.Size = New System.Drawing.Size(49, 13)
        Me.LabelAgentSineWhiteLabel.TabIndex = 10
        Me.LabelAgentSineWhiteLabel.Text = "AgentSine"
        '
        'tabCubilis
        '
        Me.tabCubilis.Controls.Add(Me.GrpCubilisInstellingen)
        Me.tabCubilis.Name = "tabCubilis"
        Me.tabCubilis.Size = New System.Drawing.Size(1114, 647)
        Me.tabCubilis.Text = "Cubilis"
        '
        'GrpCubilisInstellingen
        '
        Me.GrpCubilisInstellingen.Controls.Add(Me.chkCubilisVerwerkCancellations)
        Me.GrpCubilisInstellingen.Controls.Add(Me.chkCubilisVerwerkModifications)
        Me.GrpCubilisInstellingen.Controls.Add(Me.chkCubilis)
        Me.GrpCubilisInstellingen.Controls.Add(Me.txtCubilisWachtwoord)
        Me.GrpCubilisInstellingen.Controls.Add(Me.txtCubilisGebruiker)
        Me.GrpCubilisInstellingen.Controls.Add(Me.LabelControl53)
        Me.GrpCubilisInstellingen.Controls.Add(Me.LabelControl52)
        Me.GrpCubilisInstellingen.Location = New System.Drawing.Point(22, 29)
        Me.GrpCubilisInstellingen.Name = "GrpCubilisInstellingen"
        Me.GrpCubilisInstellingen.Size = New System.Drawing.Size(495, 490)
        Me.GrpCubilisInstellingen.TabIndex = 11
        Me.GrpCubilisInstellingen.Text = "Instellingen"
        '
        'chkCubilisVerwerkCancellations
        '
        Me.chkCubilisVerwerkCancellations.Location = New System.Drawing.Point(130, 151)
        Me.chkCubilisVerwerkCancellations.Name = "chkCubilisVerwerkCancellations"
        Me.chkCubilisVerwerkCancellations.Properties.Caption = "Cancellations verwerken"
        Me.chkCubilisVerwerkCancellations.Size = New System.Drawing.Size(309, 20)
        Me.chkCubilisVerwerkCancellations.TabIndex = 16
        '
        'chkCubilisVerwerkModifications
        '
        Me.chkCubilisVerwerkModifications.Location = New System.Drawing.Point(129, 129)
        Me.chkCubilisVerwerkModifications.Name = "chkCubilisVerwerkModifications"
        Me.chkCubilisVerwerkModifications.Properties.Caption = "Modifications verwerken"
        Me.chkCubilisVerwerkModifications.Size = New System.Drawing.Size(309, 20)
        Me.chkCubilisVerwerkModifications.TabIndex = 15
        '
        'chkCubilis
        '
        Me.chkCubilis.Location = New System.Drawing.Point(130, 108)
        Me.chkCubilis.Name = "chkCubilis"
        Me.chkCubilis.Properties.Caption = "Cubilis bijwerken bij Synchroniseren met Web"
        Me.chkCubilis.Size = New System.Drawing.Size(309, 20)
        Me.chkCubilis.TabIndex = 14
        '
        'txtCubilisWachtwoord
        '
        Me.txtCubilisWachtwoord.Location = New System.Drawing.Point(132, 72)
        Me.txtCubilisWachtwoord.Name = "txtCubilisWachtwoord"
        Me.txtCubilisWachtwoord.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCubilisWachtwoord.Size = New System.Drawing.Size(175, 20)
        Me.txtCubilisWachtwoord.TabIndex = 13
        '
        'txtCubilisGebruiker
        '
        Me.txtCubilisGebruiker.Location = New System.Drawing.Point(132, 46)
        Me.txtCubilisGebruiker.Name = "txtCubilisGebruiker"
        Me.txtCubilisGebruiker.Size = New System.Drawing.Size(175, 20)
        Me.txtCubilisGebruiker.TabIndex = 12
        '
        'LabelControl53
        '
        Me.LabelControl53.Location = New System.Drawing.Point(30, 75)
        Me.LabelControl53.Name = "LabelControl53"
        Me.LabelControl53.Size = New System.Drawing.Size(61, 13)
        Me.LabelControl53.TabIndex = 11
        Me.LabelControl53.Text = "Wachtwoord"
        '
        'LabelControl52
        '
        Me.LabelControl52.Location = New System.Drawing.Point(30, 49)
        Me.LabelControl52.Name = "LabelControl52"
        Me.LabelControl52.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl52.TabIndex = 10
        Me.LabelControl52.Text = "Gebruikersnaam:"
        '
        'tabYob
        '
        Me.tabYob.Controls.Add(Me.GroupControl3)
        Me.tabYob.Name = "tabYob"
        Me.tabYob.PageVisible = False
        Me.tabYob.Size = New System.Drawing.Size(1114, 647)
        Me.tabYob.Text = "Cash"
        '
        'GroupControl3
        '
        Me.GroupControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl3.Controls.Add(Me.LabelControl67)
        Me.GroupControl3.Controls.Add(Me.cmbBlokkeringCash)
        Me.GroupControl3.Controls.Add(Me.txtRekeningVerkoop)
        Me.GroupControl3.Controls.Add(Me.LabelControl50)
        Me.GroupControl3.Controls.Add(Me.txtDagboekVerkoop)
        Me.GroupControl3.Controls.Add(Me.LabelControl44)
        Me.GroupControl3.Controls.Add(Me.txtCashAdministratie)
        Me.GroupControl3.Controls.Add(Me.lblYobAdministratie)
        Me.GroupControl3.Controls.Add(Me.txtCashWachtwoord)
        Me.GroupControl3.Controls.Add(Me.LabelControl33)
        Me.GroupControl3.Controls.Add(Me.LabelControl34)
        Me.GroupControl3.Controls.Add(Me.txtCashEmail)
        Me.GroupControl3.Controls.Add(Me.txtCashRelatie)
        Me.GroupControl3.Controls.Add(Me.LabelControl36)
        Me.GroupControl3.Location = New System.Drawing.Point(7, 12)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(387, 302)
        Me.GroupControl3.TabIndex = 11
        Me.GroupControl3.Text = "CashWeb"
        '
        'LabelControl67
        '
        Me.LabelControl67.Location = New System.Drawing.Point(15, 237)
    End Sub

End Class
