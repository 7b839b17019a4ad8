' Edits a Klant record in a user control that observes several models and forwards the user's
' edits to varController. Every forwarding handler checks varInViewupdate first, so a change made
' while that flag is set never reaches the controller. The name and address handlers also rebuild
' read-only summary boxes from their parts. When the history or accommodation grid gets a new data
' source, its columns are given a fixed order, captions and widths. Double-click or Enter opens
' the chosen item, and the attachment count and last memo tab are reflected in the layout and
' settings.
Option Compare Text

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Utils

Partial Public Class usrKlantEditor
    Inherits System.Windows.Forms.UserControl
    Implements IObserver(Of Klant, ViewUpdateArgs)
    Implements IObserver(Of List(Of Taal), ViewUpdateArgs)
    Implements IObserver(Of List(Of Land), ViewUpdateArgs)
    Implements IObserver(Of Instelling, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    ''' <summary>
    ''' Runs each time the history grid's data source is replaced. Each field listed below gets a
    ''' fixed visible position from 0 to 17, a caption and a width, and any other field is hidden.
    ''' Widths are given as base pixels, 80 or 120, and passed through DrawingUtils.PixelsToScreen.
    ''' Currency fields get the shared editor from UIHelper.getCurrencyCalcEdit.
    ''' </summary>
    Private Sub GridViewHistorie_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewHistorie.DataSourceChanged


        For Each lGridColumn As GridColumn In GridViewHistorie.Columns
            With CType(lGridColumn, GridColumn)
                ' Option Compare Text makes this Select Case compare without regard to case. A
                ' field named "status" therefore matches "Status" just as well.
                Select Case .FieldName
                    Case "Status"
                        .VisibleIndex = 0
                        .AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Contactpersoon"
                        .VisibleIndex = 1
                        .Caption = ResourceStrings.ContactpersoonLabel
                        .Width = DrawingUtils.PixelsToScreen(120)
                    Case "Tag"
                        .VisibleIndex = 2
                        .Caption = "Accommodatie(s)"
                        .Caption = ResourceStrings.Accommodaties1
                        .Width = DrawingUtils.PixelsToScreen(120)
                    Case "Aankomstdatum"
                        .VisibleIndex = 3
                        .Caption = ResourceStrings.Aankomst
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Vertrekdatum"
                        .VisibleIndex = 4
                        .Caption = ResourceStrings.Vertrek
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Nummer"
                        .VisibleIndex = 5
                        .Caption = ResourceStrings.Number
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Personen"
                        .VisibleIndex = 6
                        .Caption = ResourceStrings.AantalPersonenLabel
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "TotaalInclusiefBtw"
                        .VisibleIndex = 7
                        .Caption = ResourceStrings.TotaalIncBtw
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Width = DrawingUtils.PixelsToScreen(80)
                    ' No caption is set here, so this column keeps whatever caption the grid gave
                    ' it.
                    Case "TotaalBtw"
                        .VisibleIndex = 8
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "TotaalExclusiefBtw"
                        .VisibleIndex = 9
                        .Caption = ResourceStrings.TotalExcludingVAT
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Betaald"
                        .VisibleIndex = 10
                        .Caption = ResourceStrings.Payments
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Openstaand"
                        .VisibleIndex = 11
                        .Caption = ResourceStrings.OpenstaandLabel
                        .ColumnEdit = UIHelper.getCurrencyCalcEdit
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Datum"
                        .VisibleIndex = 12
                        .Caption = ResourceStrings.DatumLabel
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Factuurdatum"
                        .VisibleIndex = 13
                        .Caption = ResourceStrings.InvoiceDate
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "BevestigingDatum"
                        .VisibleIndex = 14
                        .Caption = My.Resources.UIStrings.Bevestigingsdatum
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "AnnuleringDatum"
                        .VisibleIndex = 15
                        .Caption = My.Resources.UIStrings.Annuleringsdatum
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Vervaldatum"
                        .VisibleIndex = 16
                        .Caption = My.Resources.UIStrings.Vervaldatum
                        .Width = DrawingUtils.PixelsToScreen(80)
                    Case "Factuurnummer"
                        .VisibleIndex = 17
                        .Caption = My.Resources.UIStrings.Factuurnummer
                        .Width = DrawingUtils.PixelsToScreen(80)
                    ' Hidden columns stay listed in the grid's customization form, unlike the
                    ' accommodation grid, which removes them from it.
                    Case Else
                        lGridColumn.Visible = False
                End Select
            End With

        Next
    End Sub

    ''' <summary>
    ''' Enter opens the focused item only when the focused row handle is zero or more. With no row
    ''' or a group row focused, the handle is negative and the key is ignored.
    ''' </summary>
    Private Sub GridViewHistorie_KeyUp(sender As Object, e As KeyEventArgs) Handles GridViewHistorie.KeyUp
        If GridViewHistorie.FocusedRowHandle >= 0 Then
            If e.KeyCode = Keys.Enter Then
                OpenItem()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any click count above one, such as a double-click, opens the item. A single click only moves
    ''' the focus.
    ''' </summary>
    Private Sub GridViewHistorie_RowClick(sender As Object, e As RowClickEventArgs) Handles GridViewHistorie.RowClick
        If e.Clicks > 1 Then
            OpenItem()
        End If

    End Sub

    ''' <summary>
    ''' Each observer interface has its own DisableNotify backed by its own field. Turning off
    ''' notifications for one model type leaves the others unchanged.
    ''' </summary>
    Private Property DisableNotifyLand As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Land), ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyLand
        End Get
        Set(value As Boolean)
            _DisableNotifyLand = value
        End Set
    End Property

    Private Property DisableNotifyInstelling As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of Instelling, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyInstelling
        End Get
        Set(value As Boolean)
            _DisableNotifyInstelling = value
        End Set
    End Property

    Private Property DisableNotifyReserveringen As Boolean Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyReserveringen
        End Get
        Set(value As Boolean)
            _DisableNotifyReserveringen = value
        End Set
    End Property

    ''' <summary>
    ''' Every Instelling notification refills the letters, whatever viewUpdateArgs holds.
    ''' </summary>
    Sub UpdateViewInstelling(observable As Garrofen.Data.Models.Instelling, viewUpdateArgs As ViewUpdateArgs) Implements Garrofen.ReserveringsProgramma.IObserver(Of Instelling, ViewUpdateArgs).UpdateView
        Me.ReFillBrieven()
    End Sub

    ''' <summary>
    ''' Each handler below follows the same rule: when varInViewupdate is True, the new control
    ''' value is not passed to varController. Values set on controls while that flag is True are
    ''' therefore not written back.
    ''' </summary>
    Private Sub chkMailen_CheckedChanged(sender As Object, e As EventArgs) Handles chkMailen.CheckedChanged
        If Not varInViewupdate Then varController.WijzigMailen(chkMailen.Checked)
    End Sub

    ''' <summary>
    ''' Here the full name is rebuilt before the controller call, while the other name handlers call
    ''' the controller first. Either way, both steps run.
    ''' </summary>
    Private Sub txtAanhef_EditValueChanged(sender As Object, e As EventArgs) Handles txtAanhef.EditValueChanged
        If Not varInViewupdate Then
            WijzigVolledigeNaam()
            varController.WijzigAanhef(txtAanhef.Text)
        End If
    End Sub

    Private Sub txtVoornaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtVoornaam.EditValueChanged
        If Not varInViewupdate Then
            varController.WijzigVoornaam(txtVoornaam.Text)
            Call WijzigVolledigeNaam()
        End If
    End Sub

    Private Sub txtTussenvoegsel_EditValueChanged(sender As Object, e As EventArgs) Handles txtTussenvoegsel.EditValueChanged
        If Not varInViewupdate Then
            varController.WijzigTussenvoegsel(txtTussenvoegsel.Text)
            Call WijzigVolledigeNaam()
        End If
    End Sub

    Private Sub txtAchternaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtAchternaam.EditValueChanged
        If Not varInViewupdate Then
            varController.WijzigAchternaam(txtAchternaam.Text)
            Call WijzigVolledigeNaam()
        End If
    End Sub
    ''' <summary>
    ''' Joins salutation, first name, infix and surname with single spaces, skipping parts that are
    ''' Nothing or empty. For example, "X", "Y", "" and "Z" give "X Y Z". A part that holds only
    ''' spaces is not skipped and is kept as is.
    ''' </summary>
    Private Sub WijzigVolledigeNaam()
        txtContactpersoon.Text = String.Join(" ", {txtAanhef.Text, txtVoornaam.Text, txtTussenvoegsel.Text, txtAchternaam.Text}.Where(Function(s) Not String.IsNullOrEmpty(s)))
    End Sub
    Private Sub txtBedrijfsnaam_EditValueChanged(sender As Object, e As EventArgs) Handles txtBedrijfsnaam.EditValueChanged
        If Not varInViewupdate Then varController.WijzigBedrijfsnaam(txtBedrijfsnaam.Text)
    End Sub

    Private Sub txtAlert_EditValueChanged(sender As Object, e As EventArgs) Handles txtAlert.EditValueChanged
        If Not varInViewupdate Then varController.WijzigAlert(txtAlert.Text)
    End Sub

    ''' <summary>
    ''' Each of the five free fields goes to its own controller method, and none of them affects a
    ''' derived box.
    ''' </summary>
    Private Sub txtVrijveld1_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld1.EditValueChanged
        If Not varInViewupdate Then varController.WijzigVrijveld1(txtVrijveld1.Text)
    End Sub

    Private Sub txtVrijveld2_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld2.EditValueChanged
        If Not varInViewupdate Then varController.WijzigVrijveld2(txtVrijveld2.Text)
    End Sub

    Private Sub txtVrijveld3_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld3.EditValueChanged
        If Not varInViewupdate Then varController.WijzigVrijveld3(txtVrijveld3.Text)
    End Sub

    Private Sub txtVrijveld4_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld4.EditValueChanged
        If Not varInViewupdate Then varController.WijzigVrijveld4(txtVrijveld4.Text)
    End Sub

    Private Sub txtVrijveld5_EditValueChanged(sender As Object, e As EventArgs) Handles txtVrijveld5.EditValueChanged
        If Not varInViewupdate Then varController.WijzigVrijveld5(txtVrijveld5.Text)
    End Sub

    ''' <summary>
    ''' Gives known accommodation fields a fixed order and a caption. Any other field is hidden and
    ''' also removed from the customization form, so the user cannot show it again from there.
    ''' </summary>
    Private Sub GridControlAccommodaties_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControlAccommodaties.DataSourceChanged
        For Each lGridColumn As GridColumn In GridViewAccommodaties.Columns
            With lGridColumn
                Select Case .FieldName
                    Case "Naam"
                        .VisibleIndex = 0
                        .Caption = My.Resources.UIStrings.Naam
                    Case "Slaapplaatsen"
                        .VisibleIndex = 1
                        .Caption = My.Resources.UIStrings.MaxPers
                    Case "MinAantalPersonen"
                        .VisibleIndex = 2
                        .Caption = My.Resources.UIStrings.MinPers
                    Case "HuisdierenToegestaan"
                        .VisibleIndex = 3
                        .Caption = My.Resources.UIStrings.Huisdieren

                    Case "OnlineBeschikbaar"
                        .VisibleIndex = 4
                        .Caption = My.Resources.UIStrings.Online

                    Case "PrijsPerPersoon"
                        .VisibleIndex = 5
                        .Caption = My.Resources.UIStrings.PrijsPP

                    Case "Adres"
                        .VisibleIndex = 6
                        .Caption = My.Resources.UIStrings.Adres
                    Case "Postcode"
                        .VisibleIndex = 7
                        .Caption = My.Resources.UIStrings.Postcode
                    Case "Plaats"
                        .VisibleIndex = 8
                        .Caption = My.Resources.UIStrings.Plaats
                    Case Else
                        lGridColumn.Visible = False
                        lGridColumn.OptionsColumn.ShowInCustomizationForm = False

                End Select

            End With

        Next
        ' Best-fit runs only after visibility and order are settled, so the sizing covers the
        ' final layout. Refresh then redraws the grid.
        GridViewAccommodaties.BestFitColumns()
        GridControlAccommodaties.Refresh()
    End Sub

    ''' <summary>
    ''' Opens the accommodation editor only on exactly two clicks. If a frmAccommodatie with the
    ''' same Id is already open, that window is brought forward instead of opening a second one.
    ''' </summary>
    Private Sub GridViewAccommodaties_RowClick(sender As Object, e As RowClickEventArgs) Handles GridViewAccommodaties.RowClick
        Dim id As Integer
        Dim oAccommodatieEditor As frmAccommodatie

        If (e.Clicks = 2) Then
            ' The clicked row is cast to Accommodatie, so every row in this grid's data source
            ' must be of that type.
            id = CType(GridViewAccommodaties.GetRow(e.RowHandle), Accommodatie).ID

            ' Scans every open form and checks each frmAccommodatie by its Id. The first match is
            ' activated, restored if it is minimized, and the method returns.
            For Each form As Object In My.Application.OpenForms
                oAccommodatieEditor = TryCast(form, frmAccommodatie)
                If (Not oAccommodatieEditor Is Nothing AndAlso oAccommodatieEditor.Id = id) Then
                    oAccommodatieEditor.BringToFront()
                    oAccommodatieEditor.Activate()
                    If oAccommodatieEditor.WindowState = FormWindowState.Minimized Then
                        oAccommodatieEditor.WindowState = FormWindowState.Normal
                    End If
                    Return
                End If
            Next

            ' The new editor's constructor receives the row's IsObject flag, and Read loads the
            ' record by id before the form is shown.
            oAccommodatieEditor = New frmAccommodatie(CType(GridViewAccommodaties.GetRow(e.RowHandle), Accommodatie).IsObject)
            oAccommodatieEditor.Read(id)

            ' The start position is set before Show, since it only takes effect when the form
            ' first appears.
            oAccommodatieEditor.StartPosition = FormStartPosition.CenterParent

            oAccommodatieEditor.Show()
        End If
    End Sub

    ''' <summary>
    ''' Each address part first updates the controller, then rebuilds the combined address box shown
    ''' to the user.
    ''' </summary>
    Private Sub txtStraat_TextChanged(sender As Object, e As EventArgs) Handles txtStraat.TextChanged
        If Not varInViewupdate Then
            varController.WijzigStraat(txtStraat.Text)
            Call WijzigVolledigeAdres()
        End If
    End Sub

    Private Sub txtHuisnummer_TextChanged(sender As Object, e As EventArgs) Handles txtHuisnummer.TextChanged
        If Not varInViewupdate Then
            varController.WijzigHuisnummer(txtHuisnummer.Text)
            Call WijzigVolledigeAdres()
        End If
    End Sub

    ''' <summary>
    ''' Joins street, house number and addition with single spaces, dropping empty parts. For
    ''' example, "S", "12" and "" give "S 12", and adding "a" gives "S 12 a".
    ''' </summary>
    Private Sub WijzigVolledigeAdres()
        txtAdres.Text = String.Join(" ", {txtStraat.Text, txtHuisnummer.Text, txtHuisnummerToevoeging.Text}.Where(Function(s) Not String.IsNullOrEmpty(s)))
    End Sub

    Private Sub txtHuisnummerToevoeging_EditValueChanged(sender As Object, e As EventArgs) Handles txtHuisnummerToevoeging.EditValueChanged
        If Not varInViewupdate Then
            varController.WijzigHuisnummerToevoeging(txtHuisnummerToevoeging.Text)
            Call WijzigVolledigeAdres()
        End If
    End Sub

    ''' <summary>
    ''' The button unlocks the customer number for typing and then removes all buttons. After one
    ''' click, the field stays editable and this handler cannot run again through the button.
    ''' </summary>
    Private Sub txtKlantnummer_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles txtKlantnummer.ButtonClick
        txtKlantnummer.Properties.ReadOnly = False
        txtKlantnummer.Properties.Buttons.Clear()

    End Sub

    Private Sub chkOmzetTonen_CheckedChanged(sender As Object, e As EventArgs) Handles chkOmzetTonen.CheckedChanged
        If Not varInViewupdate Then varController.WijzigOmzetTonen(chkOmzetTonen.Checked)
    End Sub

    Private Sub chkpersoonsgegevens_CheckedChanged(sender As Object, e As EventArgs) Handles chkpersoonsgegevens.CheckedChanged
        If Not varInViewupdate Then varController.WijzigPersoonsgegevensTonen(chkpersoonsgegevens.Checked)
    End Sub

    Private Sub chkGevalideerd_CheckedChanged(sender As Object, e As EventArgs) Handles chkGevalideerd.CheckedChanged
        If Not varInViewupdate Then varController.WijzigMailGevalideerd(chkGevalideerd.Checked)
    End Sub

    ''' <summary>
    ''' The check state of CheckEdit2 is passed as the customer type, with True and False as the
    ''' only two values sent.
    ''' </summary>
    Private Sub CheckEdit2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit2.CheckedChanged
        If Not varInViewupdate Then varController.WijzigKlantType(CheckEdit2.Checked)
    End Sub

    ''' <summary>
    ''' Updates the attachments tab header after the attachment control reads its rows. With 3 rows,
    ''' the header becomes the Attachments text plus "(3)" with no space between, shown in bold.
    ''' With none, it shows the plain text in regular style.
    ''' </summary>
    Private Sub BijlagenControl1_AfterRead(sender As Object, e As EventArgs) Handles BijlagenControl1.AfterRead
        Try
            If BijlagenControl1.GridView1.RowCount > 0 Then
                LayoutControlGroup10.Text = ResourceStrings.Attachments & String.Format("({0})", BijlagenControl1.GridView1.RowCount)
                LayoutControlGroup10.AppearanceTabPage.Header.FontStyleDelta = FontStyle.Bold
            Else
                LayoutControlGroup10.Text = ResourceStrings.Attachments
                LayoutControlGroup10.AppearanceTabPage.Header.FontStyleDelta = FontStyle.Regular
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The copy, cut and paste menu items always act on txtMemo, whichever control holds the focus.
    ''' </summary>
    Private Sub CopyItem_Click(sender As Object, e As EventArgs) Handles CopyItem.Click
        txtMemo.Copy()
    End Sub

    Private Sub CutItem_Click(sender As Object, e As EventArgs) Handles CutItem.Click
        txtMemo.Cut()
    End Sub

    Private Sub PasteItem_Click(sender As Object, e As EventArgs) Handles PasteItem.Click
        txtMemo.Paste()
    End Sub

    ''' <summary>
    ''' Stores the index of the selected memo tab in My.Settings.LastKltTab on every page change, so
    ''' the latest choice is the one kept.
    ''' </summary>
    Private Sub tabMemo_SelectedPageChanged(sender As Object, e As DevExpress.XtraLayout.LayoutTabPageChangedEventArgs) Handles tabMemo.SelectedPageChanged
        My.Settings.LastKltTab = tabMemo.SelectedTabPageIndex
    End Sub
End Class
