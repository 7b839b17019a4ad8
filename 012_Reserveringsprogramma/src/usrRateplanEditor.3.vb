' Keeps a rate-plan editor in step with a Rateplan: as an observer it loads the plan's values into
' the editors, and each editor's change handler sends user edits back through varController. The
' shared flag varInViewUpdate is set while the code writes to editors, so the change and ItemCheck
' handlers fired by those writes return early instead of echoing values back to the controller.
' Each update refreshes masks, grids and visibility, but field values are reloaded only for CRUD
' actions or multi-property changes. Per-language descriptions come from the RateplanLand entry
' whose TaalID matches the selected tab's Tag. Rate-code choices come from the Hotek or Cubilis
' module, whichever is licensed.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList.Nodes
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.Classes
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraTab
Imports ServiceStack

Partial Public Class usrRateplanEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
	Implements Garrofen.ReserveringsProgramma.IObserver(Of Rateplan, ViewUpdateArgs)

    ''' <summary>
    ''' Observer callback for the plan and its update arguments. The whole body runs with
    ''' varInViewUpdate set, and the Finally clears it on every exit, including the early Returns.
    ''' </summary>
    Public Sub UpdateView(observable As Rateplan, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of Rateplan, ViewUpdateArgs).UpdateView
		Dim rateplan As Rateplan = observable
        varInViewUpdate = True
        Try

            ' A null plan clears only the description text; every other control keeps what it
            ' showed before.
            If rateplan Is Nothing Then
                txtOmschrijving.Text = String.Empty
                Return
            End If

            ' Read-only mode is applied on each update, before any values are loaded.
            If IsReadOnly Then
                SetReadOnly(Me)
            End If

            ' Masks are set on every update, not only on a reload, so switching the percentage
            ' flag changes all seven surcharge editors at once: "P" shows a percentage and "c2"
            ' shows currency with two decimals.
            If rateplan.IsPercentage Then
                DirectCast(txtToeslag.Properties, RepositoryItemTextEdit).Mask.EditMask = "P"
                DirectCast(txtSingleUse.Properties, RepositoryItemTextEdit).Mask.EditMask = "P"
                DirectCast(txtTripleUse.Properties, RepositoryItemTextEdit).Mask.EditMask = "P"
                DirectCast(txtQuadUse.Properties, RepositoryItemTextEdit).Mask.EditMask = "P"
                DirectCast(txtPerson.Properties, RepositoryItemTextEdit).Mask.EditMask = "P"
                DirectCast(txtChild.Properties, RepositoryItemTextEdit).Mask.EditMask = "P"
                DirectCast(txtSenior.Properties, RepositoryItemTextEdit).Mask.EditMask = "P"
            Else
                DirectCast(txtToeslag.Properties, RepositoryItemTextEdit).Mask.EditMask = "c2"
                DirectCast(txtSingleUse.Properties, RepositoryItemTextEdit).Mask.EditMask = "c2"
                DirectCast(txtTripleUse.Properties, RepositoryItemTextEdit).Mask.EditMask = "c2"
                DirectCast(txtQuadUse.Properties, RepositoryItemTextEdit).Mask.EditMask = "c2"
                DirectCast(txtPerson.Properties, RepositoryItemTextEdit).Mask.EditMask = "c2"
                DirectCast(txtChild.Properties, RepositoryItemTextEdit).Mask.EditMask = "c2"
                DirectCast(txtSenior.Properties, RepositoryItemTextEdit).Mask.EditMask = "c2"
            End If

            ' Accommodations are rebuilt only when the update comes from a CRUD action.
            If viewUpdateArgs.IsCrudActie Then
                FillRateplanAccommodations()
            End If

            ' If(p.RatePlanID, rateplan.ID) puts this plan's ID in place of a null RatePlanID.
            ' While plan 3 is edited, an unassigned list matches and is kept, and a list with
            ' RatePlanID 7 is dropped.
            If viewUpdateArgs.IsCrudActie Then
                ' The price lists of this rate plan and of none (to be ticked for it).
                GridControlPrijzen.DataSource = PrijsLijstController.InstanceGet().FetchAll().Where(Function(p) If(p.RatePlanID, rateplan.ID) = rateplan.ID).Select(Function(p) p).ToList
            Else
                ' The list is not fetched again here; the grid only redraws the rows already bound
                ' to it.
                GridControlPrijzen.RefreshDataSource()
            End If
            ' RefreshDataSource makes the grid redraw even when Costs is the same collection that
            ' is already bound.
            Me.gridAccommodatieKosten.DataSource = rateplan.Costs
            Me.gridAccommodatieKosten.RefreshDataSource()

            ' Plans for the own website show the online-availability and nights-ahead fields and
            ' hide the price tab and the rate-code picker. Other plans show the reverse.
            If rateplan.BeschikbaarEigenwebsite Then
                chkOnlineBeschikbaar.Visible = True
                txtNachtenVooraf.Visible = True
                lblNachtenVooraf.Visible = True

                tabPrice.PageVisible = False
                cmbRateCodes.Visible = False
                LabelControl19.Visible = False
            Else
                tabPrice.PageVisible = True
                chkOnlineBeschikbaar.Visible = False
                txtNachtenVooraf.Visible = False
                lblNachtenVooraf.Visible = False
                cmbRateCodes.Visible = True
                LabelControl19.Visible = True
            End If

            ' A change to a single property ends the update here, so the editors below are
            ' reloaded only for a CRUD action or when several properties changed.
            If (Not viewUpdateArgs.MeerderePropertiesGewijzigd) AndAlso (Not viewUpdateArgs.IsCrudActie) Then
                Return
            End If

            txtNaam.Text = rateplan.Naam
            txtActieStart.EditValue = rateplan.Vanaf
            txtActieEinde.EditValue = rateplan.TotenMet
            ' The end-date picker cannot go earlier than the start date.
            txtActieEinde.Properties.MinValue = rateplan.Vanaf
            txtToeslag.EditValue = rateplan.Toeslag
            chkToeslagIsPercentage.Checked = rateplan.IsPercentage
            chkBeschikbaarEigenWebsite.Checked = rateplan.BeschikbaarEigenwebsite
            txtAanbetalingspercentage.EditValue = rateplan.Aanbetalingspercentage
            txtAanbetalingsperiode.EditValue = rateplan.Aanbetalingsperiode
            txtBetalingPeriode.EditValue = rateplan.Betaalperiode
            ' GetValueOrDefault turns a null setting into index 0, the first entry of each combo.
            cmbAanbetalingVoorNa.SelectedIndex = rateplan.AanbetalingsVoorNa.GetValueOrDefault()
            cmbBetalingVoorNa.SelectedIndex = rateplan.BetaalVoorNa.GetValueOrDefault()
            cmbAanbetalingDatum.SelectedIndex = rateplan.AanbetalingsDatumsoort.GetValueOrDefault()
            cmbBetalingDatum.SelectedIndex = rateplan.BetaalDatumsoort.GetValueOrDefault()
            chkCanCombine.Checked = rateplan.CanCombine
            PictureEdit1.EditValue = rateplan.Afbeelding

            chkOnlineBeschikbaar.Checked = rateplan.OnlineAvailable


            txtNachtenVooraf.EditValue = rateplan.MinBookNightsBefore

            ' The numeric value of PolicyType is used directly as the combo index, so the combo
            ' items must stay in enum order.
            ComboBoxEdit1.SelectedIndex = CInt(rateplan.PolicyType)

            ' MealType is read as a set of flags. Each nonzero enum value fully contained in the
            ' plan's MealType is written as its integer, and the values are joined by commas, so
            ' flags 1 and 4 give "1,4". Zero is skipped because x And 0 = 0 would always match.
            Dim strList As New List(Of String)
            For Each val As MealType In [Enum].GetValues(GetType(MealType))
                If val <> 0% _
                    AndAlso (rateplan.MealType And val) = val Then
                    strList.Add(CInt(val).ToString)
                End If
            Next
            ComboBoxEdit2.EditValue = String.Join(",", strList.ToArray)
            ' Forces the checked combo to redisplay the comma list assigned just above.
            ComboBoxEdit2.RefreshEditValue()

            txtMinMa.EditValue = rateplan.MinStayMa
            txtMinDi.EditValue = rateplan.MinStayDi
            txtMinWo.EditValue = rateplan.MinStayWo
            txtMinDo.EditValue = rateplan.MinStayDo
            txtMinVr.EditValue = rateplan.MinStayVr
            txtMinZa.EditValue = rateplan.MinStayZa
            txtMinZo.EditValue = rateplan.MinStayZo

            txtMaxMa.EditValue = rateplan.MaxStayMa
            txtMaxDi.EditValue = rateplan.MaxStayDi
            txtMaxWo.EditValue = rateplan.MaxStayWo
            txtMaxDo.EditValue = rateplan.MaxStayDo
            txtMaxVr.EditValue = rateplan.MaxStayVr
            txtMaxZa.EditValue = rateplan.MaxStayZa
            txtMaxZo.EditValue = rateplan.MaxStayZo

            txtSingleUse.EditValue = rateplan.ToeslagSingle
            txtTripleUse.EditValue = rateplan.ToeslagTriple
            txtQuadUse.EditValue = rateplan.ToeslagQuad
            txtPerson.EditValue = rateplan.ToeslagExtraPerson
            txtChild.EditValue = rateplan.ToeslagExtraChild
            txtSenior.EditValue = rateplan.ToeslagExtraSenior

            ' Each item's Value is one bit. An item is checked when its bit is set in Actiefdagen,
            ' and a null mask counts as no days. For example, a mask of 5 checks the items with
            ' Value 1 and 4 and unchecks all others.
            For Each item As CheckedListBoxItem In chkActiefOp.Items
                item.CheckState = CheckState.Unchecked
                If (rateplan.Actiefdagen.GetValueOrDefault() And CInt(item.Value)) = CInt(item.Value) Then
                    item.CheckState = CheckState.Checked
                End If
            Next

            ' Arrival days use the same bit test against Aankomstdagen.
            For Each item As CheckedListBoxItem In chkAankomstdagen.Items
                item.CheckState = CheckState.Unchecked
                If (rateplan.Aankomstdagen.GetValueOrDefault() And CInt(item.Value)) = CInt(item.Value) Then
                    item.CheckState = CheckState.Checked
                End If
            Next

            ' Departure days use the same bit test against Vertrekdagen.
            For Each item As CheckedListBoxItem In chkVertrekDagen.Items
                item.CheckState = CheckState.Unchecked
                If (rateplan.Vertrekdagen.GetValueOrDefault() And CInt(item.Value)) = CInt(item.Value) Then
                    item.CheckState = CheckState.Checked
                End If
            Next

            ' The Booking.com tab appears only when that module is licensed and the plan is saved,
            ' meaning its ID is not 0.
            tabBookingCom.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.BookingCom) AndAlso rateplan.ID <> 0
            Dim rateplanChannelSettings = rateplan.RateplanChannelSettings
            ' The channel setting with ChannelType 1 supplies the code in the Booking.com field.
            ' If there is no such setting, the field keeps its previous text.
            Dim bcSetting = rateplanChannelSettings.Where(Function(x) x.ChannelType = 1).FirstOrDefault
            If bcSetting IsNot Nothing Then
                BookingComRateCodeTextEdit.Text = bcSetting.ChannelRateCode
            End If

            ' A new or copied plan in an editable view reloads the rate-code choices before
            ' selecting the stored code. Otherwise the stored code is assigned directly.
            If (viewUpdateArgs.CrudActie = CrudActie.Add OrElse viewUpdateArgs.CrudActie = CrudActie.Copy) AndAlso Not IsReadOnly Then
                FillCubulisAndRateCodes(rateplan.ChannelManagerCode)
            Else
                cmbRateCodes.EditValue = rateplan.ChannelManagerCode
            End If

            ' This must stay last: it resets varInViewUpdate to False itself rather than to its
            ' earlier value.
            SetOmschrijvingActiveTab(rateplan)
        Finally
            varInViewUpdate = False
        End Try
	End Sub


    ''' <summary>
    ''' Marks the navigator click as handled, so the grid does not delete the row on its own, and
    ''' has the controller remove the focused cost row instead.
    ''' </summary>
    Private Sub RowKostenDelete(sender As Object, e As NavigatorButtonClickEventArgs)
        e.Handled = True
        varController.RemoveKosten(GridViewAccommodatieKosten.GetFocusedRow)
    End Sub

    ''' <summary>
    ''' Chooses the rate-code source by licensed module, checking Hotek before Cubilis. With neither
    ''' module, the token editor accepts up to 100 typed codes and shows the stored code. With a
    ''' module, one token can be picked from the fetched list. A failed fetch shows the exception
    ''' chain and continues with an empty list.
    ''' </summary>
    Private Sub FillCubulisAndRateCodes(code As String)

        Dim list As New List(Of RateCode)

        If LicentiecodeController.IsModuleActive(GarrofenModule.Hotek) Then
            Try
                list = SmartHotelBeheerController.GetRateCodes(InstellingenBeheerController.InstanceGet().GetObservableObject())
            Catch ex As Exception
                XtraMessageBox.Show(Me, ReadException(ex))
            End Try
        ElseIf LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
            Try
                list = CubilisBeheerController.GetRateCodes(InstellingenBeheerController.InstanceGet().GetObservableObject)
            Catch ex As Exception
                XtraMessageBox.Show(Me, ReadException(ex))
            End Try
        Else
            cmbRateCodes.Properties.EditMode = TokenEditMode.Manual
            cmbRateCodes.Properties.MaxTokenCount = 100
            cmbRateCodes.EditValue = code
            Exit Sub
        End If

        cmbRateCodes.Properties.EditMode = TokenEditMode.TokenList
        cmbRateCodes.Properties.MaxTokenCount = 1

        ' Old tokens are cleared first so that repeated calls do not pile up duplicates.
        cmbRateCodes.Properties.Tokens.Clear()
        For Each item In list
            cmbRateCodes.Properties.Tokens.Add(New TokenEditToken(item.Name, item.Id))
        Next

        ' If assigning the stored code fails, the editor falls back to an empty value instead of
        ' passing the exception on.
        Try
            cmbRateCodes.EditValue = code
        Catch ex As Exception
            cmbRateCodes.EditValue = ""
        End Try
    End Sub

    ''' <summary>
    ''' Builds a message from the exception and, recursively, from each inner exception, with a
    ''' dashed line between them. An outer "A" wrapping "B" gives A, a newline, the dashes, a
    ''' newline and B.
    ''' </summary>
    Public Function ReadException(ex As Exception) As String

        Dim s = ex.Message

        If ex.InnerException IsNot Nothing Then
            s += ControlChars.NewLine & "---------" & ControlChars.NewLine & ReadException(ex.InnerException)
        End If

        Return s
    End Function

    ''' <summary>
    ''' Shows the Beschrijving of the RateplanLand whose TaalID equals the selected online tab's
    ''' Tag. It shows an empty value when there is no tab, no Tag or no match. It sets
    ''' varInViewUpdate itself because tab events also reach it, and its Finally leaves the flag
    ''' False even when called during UpdateView.
    ''' </summary>
    Private Sub SetOnlineOmschrijvingActiveTab(observable As Rateplan)
        If observable Is Nothing Then Return

        varInViewUpdate = True
        Try
            If tabLandOnline.SelectedTabPage Is Nothing OrElse tabLandOnline.SelectedTabPage.Tag Is Nothing Then
                OnlineOmschrijving.EditValue = String.Empty
                Return
            End If

            ' The tab Tag holds the language ID and is converted implicitly to Integer.
            Dim taalID As Integer = tabLandOnline.SelectedTabPage.Tag
            For Each rateplanLand As RateplanLand In observable.RateplanLand
                If taalID = rateplanLand.TaalID Then
                    OnlineOmschrijving.EditValue = rateplanLand.Beschrijving
                    Return
                End If
            Next

            ' No entry for this language yet, so the editor is cleared rather than left with
            ' another language's text.
            OnlineOmschrijving.EditValue = String.Empty
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    ''' <summary>
    ''' The fourteen min- and max-stay handlers share one pattern. They ignore writes made during a
    ''' view update, send Nothing when the editor is cleared, and otherwise send the value through
    ''' Convert.ToInt32, which rounds any fraction to the nearest integer.
    ''' </summary>
    Private Sub txtMinMa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinMa.EditValueChanged
        If varInViewUpdate Then Return

        If txtMinMa.EditValue Is Nothing Then
            varController.WijzigMinAantalNachtenMa(Nothing)
            Return
        End If

        varController.WijzigMinAantalNachtenMa(Convert.ToInt32(txtMinMa.Value))
    End Sub

    ''' <summary>
    ''' Tuesday minimum, same pattern as Monday.
    ''' </summary>
    Private Sub txtMinDi_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinDi.EditValueChanged
        If varInViewUpdate Then Return

        If txtMinDi.EditValue Is Nothing Then
            varController.WijzigMinAantalNachtenDi(Nothing)
            Return
        End If

        varController.WijzigMinAantalNachtenDi(Convert.ToInt32(txtMinDi.Value))
    End Sub

    ''' <summary>
    ''' Wednesday minimum, same pattern.
    ''' </summary>
    Private Sub txtMinWo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinWo.EditValueChanged
        If varInViewUpdate Then Return

        If txtMinWo.EditValue Is Nothing Then
            varController.WijzigMinAantalNachtenWo(Nothing)
            Return
        End If

        varController.WijzigMinAantalNachtenWo(Convert.ToInt32(txtMinWo.Value))
    End Sub

    ''' <summary>
    ''' Thursday minimum, same pattern.
    ''' </summary>
    Private Sub txtMinDo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinDo.EditValueChanged
        If varInViewUpdate Then Return

        If txtMinDo.EditValue Is Nothing Then
            varController.WijzigMinAantalNachtenDo(Nothing)
            Return
        End If

        varController.WijzigMinAantalNachtenDo(Convert.ToInt32(txtMinDo.Value))
    End Sub

    ''' <summary>
    ''' Friday minimum, same pattern.
    ''' </summary>
    Private Sub txtMinVr_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinVr.EditValueChanged
        If varInViewUpdate Then Return

        If txtMinVr.EditValue Is Nothing Then
            varController.WijzigMinAantalNachtenVr(Nothing)
            Return
        End If

        varController.WijzigMinAantalNachtenVr(Convert.ToInt32(txtMinVr.Value))
    End Sub

    ''' <summary>
    ''' Saturday minimum, same pattern.
    ''' </summary>
    Private Sub txtMinZa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinZa.EditValueChanged
        If varInViewUpdate Then Return

        If txtMinZa.EditValue Is Nothing Then
            varController.WijzigMinAantalNachtenZa(Nothing)
            Return
        End If

        varController.WijzigMinAantalNachtenZa(Convert.ToInt32(txtMinZa.Value))
    End Sub

    ''' <summary>
    ''' Sunday minimum, same pattern.
    ''' </summary>
    Private Sub txtMinZo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMinZo.EditValueChanged
        If varInViewUpdate Then Return

        If txtMinZo.EditValue Is Nothing Then
            varController.WijzigMinAantalNachtenZo(Nothing)
            Return
        End If

        varController.WijzigMinAantalNachtenZo(Convert.ToInt32(txtMinZo.Value))
    End Sub

    ''' <summary>
    ''' The maximum-stay handlers mirror the minimum ones day by day, calling the
    ''' WijzigMaxAantalNachten methods instead.
    ''' </summary>
    Private Sub txtMaxMa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxMa.EditValueChanged
        If varInViewUpdate Then Return

        If txtMaxMa.EditValue Is Nothing Then
            varController.WijzigMaxAantalNachtenMa(Nothing)
            Return
        End If

        varController.WijzigMaxAantalNachtenMa(Convert.ToInt32(txtMaxMa.Value))
    End Sub

    Private Sub txtMaxDi_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxDi.EditValueChanged
        If varInViewUpdate Then Return

        If txtMaxDi.EditValue Is Nothing Then
            varController.WijzigMaxAantalNachtenDi(Nothing)
            Return
        End If

        varController.WijzigMaxAantalNachtenDi(Convert.ToInt32(txtMaxDi.Value))
    End Sub

    Private Sub txtMaxWo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxWo.EditValueChanged
        If varInViewUpdate Then Return

        If txtMaxWo.EditValue Is Nothing Then
            varController.WijzigMaxAantalNachtenWo(Nothing)
            Return
        End If

        varController.WijzigMaxAantalNachtenWo(Convert.ToInt32(txtMaxWo.Value))
    End Sub

    Private Sub txtMaxDo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxDo.EditValueChanged
        If varInViewUpdate Then Return

        If txtMaxDo.EditValue Is Nothing Then
            varController.WijzigMaxAantalNachtenDo(Nothing)
            Return
        End If

        varController.WijzigMaxAantalNachtenDo(Convert.ToInt32(txtMaxDo.Value))
    End Sub

    Private Sub txtMaxVr_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxVr.EditValueChanged
        If varInViewUpdate Then Return

        If txtMaxVr.EditValue Is Nothing Then
            varController.WijzigMaxAantalNachtenVr(Nothing)
            Return
        End If

        varController.WijzigMaxAantalNachtenVr(Convert.ToInt32(txtMaxVr.Value))
    End Sub

    Private Sub txtMaxZa_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxZa.EditValueChanged
        If varInViewUpdate Then Return

        If txtMaxZa.EditValue Is Nothing Then
            varController.WijzigMaxAantalNachtenZa(Nothing)
            Return
        End If

        varController.WijzigMaxAantalNachtenZa(Convert.ToInt32(txtMaxZa.Value))
    End Sub

    ''' <summary>
    ''' Sunday maximum, the last of the fourteen day handlers.
    ''' </summary>
    Private Sub txtMaxZo_EditValueChanged(sender As Object, e As EventArgs) Handles txtMaxZo.EditValueChanged
        If varInViewUpdate Then Return

        If txtMaxZo.EditValue Is Nothing Then
            varController.WijzigMaxAantalNachtenZo(Nothing)
            Return
        End If

        varController.WijzigMaxAantalNachtenZo(Convert.ToInt32(txtMaxZo.Value))
    End Sub

    ''' <summary>
    ''' Rebuilds the whole departure-day mask from CheckedItems by OR-ing each checked item's bit,
    ''' and sends it to the controller. Items 2 and 8 checked give 10. With nothing checked, the
    ''' mask stays Nothing, which is zero.
    ''' </summary>
    Private Sub chkVertrekDagen_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkVertrekDagen.ItemCheck

        If varInViewUpdate Then Return
        Dim actieDagen As DagenVanDeWeek = Nothing
        For Each item As CheckedListBoxItem In chkVertrekDagen.CheckedItems
            actieDagen = actieDagen Or CInt(item.Value)
        Next
        varController.WijzigVertrekDagen(actieDagen)
    End Sub

    ''' <summary>
    ''' Same mask rebuild for arrival days.
    ''' </summary>
    Private Sub chkAankomstdagen_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkAankomstdagen.ItemCheck
        If varInViewUpdate Then Return
        Dim actieDagen As DagenVanDeWeek = Nothing
        For Each item As CheckedListBoxItem In chkAankomstdagen.CheckedItems
            actieDagen = actieDagen Or CInt(item.Value)
        Next
        varController.WijzigAankomstDagen(actieDagen)
    End Sub

    ''' <summary>
    ''' Same mask rebuild for active days.
    ''' </summary>
    Private Sub chkActiefOp_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkActiefOp.ItemCheck
        If varInViewUpdate Then Return
        Dim actieDagen As DagenVanDeWeek = Nothing
        For Each item As CheckedListBoxItem In chkActiefOp.CheckedItems
            actieDagen = actieDagen Or CInt(item.Value)
        Next
        varController.WijzigActiefDagen(actieDagen)
    End Sub

    ''' <summary>
    ''' Refreshes both description editors for the selected language tabs: first the online text,
    ''' then the Omschrijving of the matching RateplanLand, or an empty value when no entry matches.
    ''' </summary>
    Private Sub SetOmschrijvingActiveTab(observable As Rateplan)
        If observable Is Nothing Then Return

        SetOnlineOmschrijvingActiveTab(observable)

        ' The flag is set again here because the call above has already reset it to False.
        varInViewUpdate = True
        Try
            If tabOmschrijvingen.SelectedTabPage Is Nothing OrElse tabOmschrijvingen.SelectedTabPage.Tag Is Nothing Then
                txtOmschrijving.Text = String.Empty
                Return
            End If

            Dim taalID As Integer = tabOmschrijvingen.SelectedTabPage.Tag
            For Each rateplanLand As RateplanLand In observable.RateplanLand
                If taalID = rateplanLand.TaalID Then
                    txtOmschrijving.Text = rateplanLand.Omschrijving
                    Return
                End If
            Next

            txtOmschrijving.Text = String.Empty
        Finally
            varInViewUpdate = False
        End Try
    End Sub

    ''' <summary>
    ''' After the user switches language tab, the descriptions are read again from the controller's
    ''' current plan.
    ''' </summary>
    Private Sub tabOmschrijvingen_SelectedPageChanged(sender As Object, e As TabPageChangedEventArgs) Handles tabOmschrijvingen.SelectedPageChanged
        If varController Is Nothing Then Exit Sub
        SetOmschrijvingActiveTab(varController.GetObservableObject())
    End Sub

    ''' <summary>
    ''' Moves the one shared OmschrijvingenPanel onto the page about to be shown, so a single set of
    ''' editors serves every language tab.
    ''' </summary>
    Private Sub tabOmschrijvingen_SelectedPageChanging(sender As Object, e As TabPageChangingEventArgs) Handles tabOmschrijvingen.SelectedPageChanging
        If varController Is Nothing Then Exit Sub

        e.Page.Controls.Add(OmschrijvingenPanel)
    End Sub

    ''' <summary>
    ''' Switching the online language tab refreshes both description editors, reading the plan from
    ''' the controller's Rateplan property.
    ''' </summary>
    Private Sub tabLandOnline_SelectedPageChanged(sender As Object, e As TabPageChangedEventArgs) Handles tabLandOnline.SelectedPageChanged

        If varController Is Nothing Then Exit Sub

        SetOmschrijvingActiveTab(varController.Rateplan)
    End Sub

End Class
