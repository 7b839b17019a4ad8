' Option Compare Text makes every string "=" in this file ignore case, so the Type lookups in
' FillColors and the Fixedkey check in SimpleButton1_Click also match "factuur" or "FALSE". This
' part of the settings form turns editor edits into calls on varController, and most handlers
' return early while varInViewUpdate is set so that filling the form does not write values back.
' The colour override lives as an XML string in the observable object's Colors. The checkbox
' handler, the import button and FillColors pass that string between them, guarded by
' _inFillInstellingen. CAT card types are fetched on demand and written back through the combo's
' change handler.
Option Compare Text

Imports CatControlSystems
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Garrofen.Data.Models
Imports Garrofen.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports System.IO
Imports Garrofen.Gateways.Interfaces

Partial Public Class frmInstellingen
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Rebuilds every colour editor from the Colors string. The flag is raised first because
    ''' setting chkKleurenOverschrijven.Checked here would otherwise re-enter its CheckedChanged
    ''' handler. A blank string means no override: the group is disabled and every editor is
    ''' cleared.
    ''' </summary>
    Private Sub FillColors()
        _inFillInstellingen = True

        Try
            If String.IsNullOrWhiteSpace(varController.GetObservableObject.Colors) Then
                chkKleurenOverschrijven.Checked = False
                GroupControl12.Enabled = False

                ReserveringBetaaldColor.EditValue = Nothing
                BevestigingBetaaldColor.EditValue = Nothing
                FactuurBetaaldColor.EditValue = Nothing
                DeelfactuurBetaaldColor.EditValue = Nothing
                IngecheckedBetaaldColor.EditValue = Nothing
                ReserveringDeelsBetaaldColor.EditValue = Nothing
                BevestigingDeelsBetaaldColor.EditValue = Nothing
                FactuurDeelsBetaaldColor.EditValue = Nothing
                DeelFactuurDeelsBetaaldColor.EditValue = Nothing
                IngecheckedDeelsBetaaldColor.EditValue = Nothing

                ReserveringOpenstaandColor.EditValue = Nothing
                BevestigingOpenstaandColor.EditValue = Nothing
                FactuurOpenstaandColor.EditValue = Nothing
                DeelFactuurOpenstaandColor.EditValue = Nothing
                IngecheckedOpenstaandColor.EditValue = Nothing

                BlokkeringColor.EditValue = Nothing
                ColorPickEigenaar.EditValue = Nothing
                KeyplanAvailableColor.EditValue = Nothing
                KeyplanNotAvailableColor.EditValue = Nothing
                Exit Sub
            End If

            GroupControl12.Enabled = True
            chkKleurenOverschrijven.Checked = True

            ' Any parse or colour error is swallowed here. Editors assigned before the failure
            ' keep their new values and the rest keep what they had, so the form can show a mix of
            ' old and new colours.
            Try
                Dim colorxml = StringUtils.FromXmlString(Of ColorsXml)(varController.GetObservableObject().Colors)
                ' A missing Type entry gives Nothing through FirstOrDefault and ?., and GetColor
                ' turns that into Transparent. If the Reservering collection itself is Nothing,
                ' the call throws and the inner Catch ends the fill.
                ReserveringBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Reservering").FirstOrDefault()?.Betaald)
                BevestigingBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Bevestiging").FirstOrDefault()?.Betaald)
                FactuurBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Factuur").FirstOrDefault()?.Betaald)
                DeelfactuurBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "DeelFactuur").FirstOrDefault()?.Betaald)
                IngecheckedBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Ingechecked").FirstOrDefault()?.Betaald)

                ReserveringDeelsBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Reservering").FirstOrDefault()?.Deelsbetaald)
                BevestigingDeelsBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Bevestiging").FirstOrDefault()?.Deelsbetaald)
                FactuurDeelsBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Factuur").FirstOrDefault()?.Deelsbetaald)
                DeelFactuurDeelsBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "DeelFactuur").FirstOrDefault()?.Deelsbetaald)
                IngecheckedDeelsBetaaldColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Ingechecked").FirstOrDefault()?.Deelsbetaald)

                ReserveringOpenstaandColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Reservering").FirstOrDefault()?.Openstaand)
                BevestigingOpenstaandColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Bevestiging").FirstOrDefault()?.Openstaand)
                FactuurOpenstaandColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Factuur").FirstOrDefault()?.Openstaand)
                DeelFactuurOpenstaandColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "DeelFactuur").FirstOrDefault()?.Openstaand)
                IngecheckedOpenstaandColor.EditValue = GetColor(colorxml.Reservering.Where(Function(r) r.Type = "Ingechecked").FirstOrDefault()?.Openstaand)

                BlokkeringColor.EditValue = GetColor(colorxml.Blokkering?.Color)
                ColorPickEigenaar.EditValue = GetColor(colorxml.Eigenaar?.Color)
                KeyplanAvailableColor.EditValue = GetColor(colorxml.Keyplan?.Available)
                KeyplanNotAvailableColor.EditValue = GetColor(colorxml.Keyplan?.Notavailable)
            Catch ex As Exception

            End Try
        Finally
            ' Runs on the early Exit Sub as well as on errors, so the checkbox handler is never
            ' left blocked.
            _inFillInstellingen = False
        End Try
    End Sub

    ''' <summary>
    ''' Blank or Nothing becomes Transparent rather than an error. Other text goes through
    ''' ColorTranslator.FromHtml, so "#FF0000" and "Red" both give red, while unreadable text throws
    ''' to the caller.
    ''' </summary>
    Private Function GetColor(color As String) As Drawing.Color
        If String.IsNullOrWhiteSpace(color) Then Return Drawing.Color.Transparent
        Return Drawing.ColorTranslator.FromHtml(color)
    End Function

    ''' <summary>
    ''' ColorTranslator.ToHtml drops alpha. Named colours come back as their name, for example
    ''' "Red", and custom ones as "#RRGGBB".
    ''' </summary>
    Private Function GetColorName(Color As Drawing.Color) As String
        Return Drawing.ColorTranslator.ToHtml(Color)
    End Function

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Try
            ' Without colors.xml in Documents\Garrofen the current colours stay, and read errors are
            ' swallowed. The editors are refilled either way.
            If File.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Garrofen\colors.xml") Then
                varController.GetObservableObject.Colors = File.ReadAllText(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\Garrofen\colors.xml")
            End If
        Catch ex As Exception

        End Try

        ' Refilling after the import also sets the checkbox and group state to match the loaded
        ' string.
        FillColors
    End Sub

    Private Sub chkKleurenOverschrijven_CheckedChanged(sender As Object, e As EventArgs) Handles chkKleurenOverschrijven.CheckedChanged
        ' FillColors changes Checked itself. Without this guard, loading settings would overwrite
        ' Colors with the defaults or with an empty string.
        If _inFillInstellingen Then Exit Sub

        If chkKleurenOverschrijven.Checked Then
            ' Switching the override on starts from the bundled standard colours. Switching it off
            ' empties the string, which FillColors treats as no override.
            varController.GetObservableObject.Colors = My.Resources.standardcolors
        Else
            varController.GetObservableObject.colors = ""
        End If

        Me.FillColors()
    End Sub

    Private Sub txtvrij1_EditValueChanged(sender As Object, e As EventArgs) Handles txtvrij1.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' The controller gets the current print-field value, the selected tab's Tag and the text,
        ' and returns the updated value, which replaces _Printfields. Which tab is selected
        ' therefore decides which entry the text lands in. The same pattern holds for txtvrij2 to
        ' txtvrij5.
        _Printfields = varController.WijzigPrintField1(_Printfields, tabOmschrijvingen.SelectedTabPage.Tag, txtvrij1.Text)
    End Sub

    Private Sub txtvrij2_EditValueChanged(sender As Object, e As EventArgs) Handles txtvrij2.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _Printfields = varController.WijzigPrintField2(_Printfields, tabOmschrijvingen.SelectedTabPage.Tag, txtvrij2.Text)
    End Sub

    Private Sub txtvrij3_EditValueChanged(sender As Object, e As EventArgs) Handles txtvrij3.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _Printfields = varController.WijzigPrintField3(_Printfields, tabOmschrijvingen.SelectedTabPage.Tag, txtvrij3.Text)
    End Sub

    Private Sub txtvrij4_EditValueChanged(sender As Object, e As EventArgs) Handles txtvrij4.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _Printfields = varController.WijzigPrintField4(_Printfields, tabOmschrijvingen.SelectedTabPage.Tag, txtvrij4.Text)
    End Sub

    Private Sub txtvrij5_EditValueChanged(sender As Object, e As EventArgs) Handles txtvrij5.EditValueChanged
        If varInViewUpdate Then Exit Sub
        _Printfields = varController.WijzigPrintField5(_Printfields, tabOmschrijvingen.SelectedTabPage.Tag, txtvrij5.Text)
    End Sub

    Private Sub chkArrangementKeuze_CheckedChanged(sender As Object, e As EventArgs) Handles chkArrangementKeuze.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigArrangementKeuzeTonen(chkArrangementKeuze.Checked)
    End Sub

    Private Sub txtOptiePeriode_EditValueChanged(sender As Object, e As EventArgs) Handles txtOptiePeriode.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigOptieperiode(CInt(txtOptiePeriode.EditValue))
    End Sub

    Private Sub cmbOptieVoorNa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOptieVoorNa.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        ' Only the index is stored, so the order of the combo's items must match what the
        ' controller expects. The same holds for cmbOptieDatum and ComboBoxEdit6.
        varController.wijzigOptieVoorNa(cmbOptieVoorNa.SelectedIndex)
    End Sub

    Private Sub cmbOptieDatum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOptieDatum.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        varController.wijzigOptieDatumsoort(cmbOptieDatum.SelectedIndex)
    End Sub

    Private Sub txtIban_EditValueChanged(sender As Object, e As EventArgs) Handles txtIban.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigIban(txtIban.Text)
    End Sub

    Private Sub txtBic_EditValueChanged(sender As Object, e As EventArgs) Handles txtBic.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigBic(txtBic.Text)
    End Sub

    Private Sub ComboBoxEdit6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit6.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigCatPinType(ComboBoxEdit6.SelectedIndex)
    End Sub

    Private Sub chkOnlineSync_CheckedChanged(sender As Object, e As EventArgs) Handles chkCatOnlineSync.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigCatOnline(chkCatOnlineSync.Checked)
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        Try

            ' The URL and the API key are both required before the remote call. Or evaluates both
            ' checks, and a blank in either one shows the error.
            If txtCatUrl.Text.IsNullOrEmptyOrWhiteSpace Or txtCatRelationApiKey.Text.IsNullOrEmptyOrWhiteSpace Then
                XtraMessageBox.Show(Me, "CAT Control instellingen missen.", "Instellingen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim result = New CatControlSystemsController().GetCardTypes(txtCatUrl.Text, txtCatRelationApiKey.Text)

            ' The list is rebuilt from scratch on each click. Only card types whose Fixedkey is
            ' "false" are offered.
            cmbCatCardType.Properties.Items.Clear()
            Dim i = 0
            For Each cardtype In result.Commandresult.First.Cardtype
                If cardtype.Fixedkey = "false" Then
                    If varController.GetObservableObject().CatCardTypeId = cardtype.Id Then
                        ' Items.Add returns the new item's position, which lets the stored card
                        ' type be selected again. Example: with B and then C added and C matching
                        ' CatCardTypeId, Add returns 1 and C is selected. When nothing matches, i
                        ' stays 0 and the first item is selected.
                        i = cmbCatCardType.Properties.Items.Add(cardtype)
                    Else
                        cmbCatCardType.Properties.Items.Add(cardtype)
                    End If
                End If
            Next
            ' Setting SelectedIndex raises cmbCatCardType_SelectedIndexChanged, which saves the
            ' selection unless varInViewUpdate is set.
            cmbCatCardType.SelectedIndex = i
        Catch ex As Exception
            ' Errors from the CAT call or from an empty Commandresult (First throws) are reported
            ' to RayGun and then shown to the user.
            RayGun.SendException(ex)
            XtraMessageBox.Show(Me, ex.Message, "Fout", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbCatCardType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCatCardType.SelectedIndexChanged
        If varInViewUpdate Then Exit Sub

        ' An empty selection stores "" as the card type.
        If cmbCatCardType.EditValue() Is Nothing Then
            varController.WijzigCatCardType("")
            Exit Sub
        End If

        ' The items are Cardtype objects added in SimpleButton1_Click, which is what lets this
        ' cast succeed.
        Dim type As Cardtype = DirectCast(cmbCatCardType.EditValue, Cardtype)
        varController.WijzigCatCardType(type.Id)
    End Sub

    Private Sub TextEdit2_EditValueChanged_4(sender As Object, e As EventArgs) Handles txtStEnDUsername.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigStEndUsername(txtStEnDUsername.Text)
    End Sub

    Private Sub TextEdit1_EditValueChanged_5(sender As Object, e As EventArgs) Handles txtStEnDPassword.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigStEndPassword(txtStEnDPassword.Text)
    End Sub


    Private Sub txtStenDUrl_EditValueChanged(sender As Object, e As EventArgs) Handles txtStenDUrl.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigStenDUrl(txtStenDUrl.Text)
    End Sub

    Private Sub cmbTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTemplates.SelectedValueChanged
        If varInViewUpdate Then Exit Sub
        ' The TypeOf test keeps a blank or non-template value from reaching DirectCast. Such
        ' values store "" as the template id. cmbIdentifierTypes follows the same rule.
        If TypeOf (cmbTemplates.EditValue) Is Garrofen.StEnD.Template Then
            varController.WijzigStEndTemplate(DirectCast(cmbTemplates.EditValue, Garrofen.StEnD.Template).id.ToString)
        Else
            varController.WijzigStEndTemplate("")
        End If
    End Sub

    Private Sub cmbIdentifierTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbIdentifierTypes.SelectedValueChanged
        If varInViewUpdate Then Exit Sub
        If TypeOf (cmbIdentifierTypes.EditValue) Is Garrofen.StEnD.IdentifierType Then
            varController.WijzigStEndIdentifier(DirectCast(cmbIdentifierTypes.EditValue, Garrofen.StEnD.IdentifierType).id.ToString)
        Else
            varController.WijzigStEndIdentifier("")
        End If
    End Sub

    Private Sub txtJongeren_EditValueChanged(sender As Object, e As EventArgs) Handles txtJongeren.EditValueChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigJongeren(txtJongeren.EditValue)
        ' Called after the store, so WijzigLeeftijdLabels works from the new value.
        WijzigLeeftijdLabels()
    End Sub


    Private Sub chkPayonArrival_CheckedChanged(sender As Object, e As EventArgs) Handles chkPayonArrival.CheckedChanged
        If varInViewUpdate Then Exit Sub
        varController.WijzigPayOnArrivalVerdelen(chkPayonArrival.Checked)
    End Sub

    Private Sub txtApiKey_EditValueChanged(sender As Object, e As EventArgs) Handles txtApiKey.EditValueChanged
        If varInViewUpdate Then Exit Sub
        ' Each edit encrypts the current text with Cryptography.Encrypt before it is handed to the
        ' controller, so the controller receives the encrypted form from this handler.
        varController.WijzigSmartHotelApiKey(Cryptography.Encrypt(txtApiKey.Text, Nothing))
    End Sub

End Class
