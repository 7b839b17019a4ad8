Partial Class usrAccommodatieEditor
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub InitializeComponentPart5()
        CType(Me.txtCode.Properties, DevExpress.XtraEditors.Repository.RepositoryItemBaseSpinEdit).EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        CType(Me.txtCode.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.None
        Me.txtCode.Size = New System.Drawing.Size(62, 20)
        Me.txtCode.TabIndex = 20
        Me.cmbEigenaar.Location = New System.Drawing.Point(151, 138)
        Me.cmbEigenaar.Name = "cmbEigenaar"
        CType(Me.cmbEigenaar.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        CType(Me.cmbEigenaar.Properties, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        CType(Me.cmbEigenaar.Properties, DevExpress.XtraEditors.Repository.RepositoryItem).NullText = ""
        CType(Me.cmbEigenaar.Properties, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEditBase).PopupSizeable = False
        CType(Me.cmbEigenaar.Properties, DevExpress.XtraEditors.Repository.RepositoryItemGridLookUpEditBase).PopupView = Me.GridLookUpEdit1View
        Me.cmbEigenaar.Size = New System.Drawing.Size(173, 20)
        Me.cmbEigenaar.TabIndex = 19
        '
        'GridLookUpEdit1View
        '
        Me.GridLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridLookUpEdit1View.Name = "GridLookUpEdit1View"
        Me.GridLookUpEdit1View.OptionsFind.AlwaysVisible = True
        Me.GridLookUpEdit1View.OptionsFind.FindMode = DevExpress.XtraEditors.FindMode.Always
        Me.GridLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridLookUpEdit1View.OptionsView.ColumnAutoWidth = False
        Me.GridLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'OmschrijvingenPanel
        '
        Me.OmschrijvingenPanel.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.OmschrijvingenPanel.Controls.Add(Me.txtOmschrijving)
        Me.OmschrijvingenPanel.Controls.Add(Me.LabelOmschrijving)
        Me.OmschrijvingenPanel.Location = New System.Drawing.Point(116, 58)
        Me.OmschrijvingenPanel.Name = "OmschrijvingenPanel"
        Me.OmschrijvingenPanel.Size = New System.Drawing.Size(253, 64)
        Me.OmschrijvingenPanel.TabIndex = 0
        '
        'txtOmschrijving
        '
        Me.txtOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOmschrijving.Location = New System.Drawing.Point(82, 3)
        Me.txtOmschrijving.Name = "txtOmschrijving"
        Me.txtOmschrijving.Properties.MaxLength = 255
        Me.txtOmschrijving.Size = New System.Drawing.Size(150, 20)
        Me.txtOmschrijving.TabIndex = 1
        '
        'LabelOmschrijving
        '
        Me.LabelOmschrijving.Location = New System.Drawing.Point(6, 6)
        Me.LabelOmschrijving.Name = "LabelOmschrijving"
        Me.LabelOmschrijving.Size = New System.Drawing.Size(65, 13)
        Me.LabelOmschrijving.TabIndex = 0
        Me.LabelOmschrijving.Text = "Omschrijving:"
        '
        'DxErrorProvider1
        '
        Me.DxErrorProvider1.ContainerControl = Me
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "&Afbeelding toevoegen"
        Me.BarButtonItem2.Id = 34
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'GridControl2
        '
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.EmbeddedNavigator.Buttons.CancelEdit.Visible = False
        Me.GridControl2.EmbeddedNavigator.Buttons.Edit.Visible = False
        Me.GridControl2.EmbeddedNavigator.Buttons.EndEdit.Visible = False
        Me.GridControl2.Location = New System.Drawing.Point(0, 0)
        Me.GridControl2.MainView = Me.GridView1
        Me.GridControl2.MenuManager = Me.BarManager1
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(1295, 551)
        Me.GridControl2.TabIndex = 2
        Me.GridControl2.UseEmbeddedNavigator = True
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 239
        Me.GridView1.FixedLineWidth = 1
        Me.GridView1.GridControl = Me.GridControl2
        Me.GridView1.Name = "GridView1"
        Me.GridView1.NewItemRowText = "Kosten toevoegen"
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'usrAccommodatieEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.OmschrijvingenPanel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "usrAccommodatieEditor"
        Me.Size = New System.Drawing.Size(1308, 783)
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        CType(Me.tabIcal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabIcal.ResumeLayout(False)
        Me.tabTalen.ResumeLayout(False)
        CType(Me.tabOmschrijvingen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOmschrijvingen.ResumeLayout(False)
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        CType(Me.txtSortOrderRecommended.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUitgeschakeld.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBabyWithoutBed.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsMaster.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTeltMeeVanaf.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTeltMeeVanaf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAfrekenenUitPoule.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOmzetTonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBtwTarief.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOnlineTonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrijsPerPersoon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVertrektijd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAankomsttijd.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAanbetalingspercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAanbetalingsbedrag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbKleur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGrootboekrekeningen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecificatiecode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAdres.ResumeLayout(False)
        Me.tabAdres.PerformLayout()
        CType(Me.cmbLand.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocatie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGeoCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUrlWebsite.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPlaats.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdres.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMemo.ResumeLayout(False)
        CType(Me.GroupMemo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupMemo.ResumeLayout(False)
        Me.tabTor.ResumeLayout(False)
        Me.tabTor.PerformLayout()
        CType(Me.chkToeslagTor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTorToeslag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTorType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPass.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTorAccommodatie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCubilis.ResumeLayout(False)
        Me.tabCubilis.PerformLayout()
        CType(Me.cmbRateCodes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSyncWithChannelManager.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCubilis.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabVrijeVelden.ResumeLayout(False)
        Me.tabVrijeVelden.PerformLayout()
        CType(Me.txtSlagbomen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVrijveld1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBlokkering.ResumeLayout(False)
        CType(Me.GridControlBlokkering, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewBlokkering, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        CType(Me.tabSeoLanden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSeoLanden.ResumeLayout(False)
        Me.XtraTabPage7.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.txtMetaKeywords.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeoTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSocialDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMetaDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSocialTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage8.ResumeLayout(False)
        Me.XtraTabPage8.PerformLayout()
        CType(Me.chkHcontrolSendPlates.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHControlSendPhone.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHcontrolMarginDeparture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHcontrolPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHcontrolSecret.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHcontrolEmailLogin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHcontrolMarginArrival.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabpageIcal.ResumeLayout(False)
        Me.tabpageIcal.PerformLayout()
        CType(Me.txtIcalUrl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TokenEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLegionella.ResumeLayout(False)
        Me.tabLegionella.PerformLayout()
        CType(Me.txtLegionellaApiKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocationId.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabWebhotelier.ResumeLayout(False)
        Me.tabWebhotelier.PerformLayout()
        CType(Me.cmbWebhoteliers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAtLeisure.ResumeLayout(False)
        Me.tabAtLeisure.PerformLayout()
        CType(Me.chkToeslagAtl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAtlCommission.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAtlToeslag.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAtlPrijstype.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAtlWachtwoord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAtlGebruikersnaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAtlCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAtlPriceCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBookingCom.ResumeLayout(False)
        Me.tabBookingCom.PerformLayout()
        CType(Me.BookingComIsToeslagPercentageCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BookingComToeslagTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BookingComSyncPricesCheckEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BookingComRateCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BookingComRoomCodeTextEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTapkey.ResumeLayout(False)
        Me.tabTapkey.PerformLayout()
        CType(Me.txtTapKeyMargingArrival.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTapkeyMarginDeparture.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TokenEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabConnections.ResumeLayout(False)
        Me.tabConnections.PerformLayout()
        CType(Me.txtHotek.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHotekDoors.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAirbnb.ResumeLayout(False)
        Me.tabAirbnb.PerformLayout()
        CType(Me.chkAirbnbIsPercentage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAirbnbPrijsverhogenMet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAirbnbRoomid.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBedTypes.ResumeLayout(False)
        CType(Me.GridControlBedtypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewBedtypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabPrijzen.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.GridControlPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPrijzen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SchedulerStorage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabKosten.ResumeLayout(False)
        CType(Me.gridAccommodatieKosten, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccommodatieKosten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAfbeeldingen.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AccommodatieAfbeeldingBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TileView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOnline.ResumeLayout(False)
        CType(Me.tabLandOnline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLandOnline.ResumeLayout(False)
        Me.tabKamers.ResumeLayout(False)
        CType(Me.GridControlBedtypes2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewBedtypes2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRoomType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.searchKenmerkenRoom.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlRoomFacilities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabcontrolrooms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOrders.ResumeLayout(False)
        CType(Me.gridHistorie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewHistorie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage5.ResumeLayout(False)
        Me.XtraTabPage5.PerformLayout()
        CType(Me.GridControlAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewAccommodaties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAccommodatieExtra.ResumeLayout(False)
        CType(Me.GridControlEindafrekeningRegels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewEindafrekeningRegels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabcommissionagreements.ResumeLayout(False)
        CType(Me.GroupAccommodatie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupAccommodatie.ResumeLayout(False)
        Me.GroupAccommodatie.PerformLayout()
        CType(Me.chkBeschikbaarInEigenarenomgeving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelOnlineOmschrijving, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOnlineOmschrijving.ResumeLayout(False)
        CType(Me.txtHuisdierenMax.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHuisdieren.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxAantalPersonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaam.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinAantalPersonen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEigenaar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OmschrijvingenPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OmschrijvingenPanel.ResumeLayout(False)
        Me.OmschrijvingenPanel.PerformLayout()
        CType(Me.txtOmschrijving.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DxErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
