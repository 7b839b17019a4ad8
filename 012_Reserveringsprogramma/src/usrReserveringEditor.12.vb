' Builds the reservation lines grid and handles the reservation editor's header fields and
' arrangement picker. RegisterColumns adds two unbound columns and then sets each column's
' position, width, caption, editor and visibility from the reservation status and the VAT setting.
' The display-text handlers turn stored ids into names. Housekeeping edits are sent to the
' controller only while varInViewupdate is False. The arrangement combo runs in this order:
' QueryPopUp fills the allowed arrangements, Popup checks the ones already on the reservation and
' attaches ItemCheck, ItemCheck disables conflicting choices on the same accommodation, CloseUp
' detaches ItemCheck, and QueryResultValue forwards the result.
Option Compare Text
Option Strict On

Imports System.ComponentModel
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.Utils.DrawingUtils

Imports DevExpress.Utils
Imports DevExpress.Utils.Win
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    'Custom column that is added to the gridview

    Private Sub RegisterColumns(view As GridView)
        'Aanvullen van de kolommen indien nodig
        If (CType(view, ColumnView)).Columns.ColumnByFieldName(CustomCodeColumn) Is Nothing Then
            ' The code column is added only if the view lacks it, so calling RegisterColumns again
            ' does not duplicate it. Both extra columns are inserted at position 0, but the
            ' VisibleIndex values set below decide the order on screen.
            Dim rlA As New GridColumn
            rlA.Caption = My.Resources.UIStrings.Code2
            rlA.FieldName = CustomCodeColumn
            rlA.Name = "Type"
            ' An unbound column has no matching field in the data source, so its values must be
            ' supplied by the view rather than read from the row objects.
            rlA.UnboundType = DevExpress.Data.UnboundColumnType.Object
            CType(view, ColumnView).Columns.Insert(0, rlA)
        End If
        If (CType(view, ColumnView)).Columns.ColumnByFieldName("ToegepasteActies") Is Nothing Then
            Dim rlA As New GridColumn
            rlA.Caption = My.Resources.UIStrings.Acties
            rlA.FieldName = "ToegepasteActies"
            rlA.Name = "Actie"
            rlA.UnboundType = DevExpress.Data.UnboundColumnType.Object
            CType(view, ColumnView).Columns.Insert(0, rlA)
        End If

        ' Any column whose field name has no case below falls into Case Else and is hidden, so a
        ' new model property stays invisible until it gets a case here.
        For Each col As GridColumn In (CType(view, ColumnView)).Columns
            Select Case col.FieldName
                Case "RegelSoort"
                    col.VisibleIndex = 0
                    col.Width = PixelsToScreen(100)
                    col.Caption = My.Resources.UIStrings.Soort2

                    ' A new repository item is built on each call, so its handlers and item list
                    ' always match the reservation's current status and licence.
                    Dim riiRegelSoort As New RepositoryItemImageComboBox
                    riiRegelSoort.AllowNullInput = DefaultBoolean.False
                    riiRegelSoort.NullText = ""
                    riiRegelSoort.Items.Add(My.Resources.UIStrings.Tekst, RegelSoort.Tekst, 0)
                    ' Accommodation lines, and object lines when the Facility module is licensed,
                    ' can only be chosen while the reservation is neither Verplaatst nor
                    ' Geschrapt. Text and cost lines can always be chosen.
                    If Controller.Reservering.Status <> ReserveringStatus.Verplaatst AndAlso Controller.Reservering.Status <> ReserveringStatus.Geschrapt Then
                        riiRegelSoort.Items.Add(My.Resources.UIStrings.Accommodatie, RegelSoort.Accommodatie, 0)

                        If LicentiecodeController.IsModuleActive(GarrofenModule.Facility) Then
                            riiRegelSoort.Items.Add(My.Resources.UIStrings.Objecten, RegelSoort.Object, 0)
                        End If
                    End If

                    riiRegelSoort.Items.Add(My.Resources.UIStrings.Kosten, RegelSoort.Kosten, 0)

                    AddHandler riiRegelSoort.KeyDown, AddressOf ComboKeyDown
                    ' Closing the dropdown calls PostEditor, so the chosen line type is committed
                    ' without the user leaving the cell.
                    AddHandler riiRegelSoort.Closed, AddressOf PostEditor
                    col.ColumnEdit = riiRegelSoort

                Case "Datum"
                    col.VisibleIndex = 1
                    col.Width = PixelsToScreen(100)
                    col.Caption = My.Resources.UIStrings.Datum
                    ' The date column is shown only in the Verplaatst, Geschrapt, Bevestiging and
                    ' Gedownload states. The actions and rateplan columns use the exact opposite
                    ' condition, so the grid shows either the date or those two columns, never
                    ' both.
                    col.Visible = Controller.Reservering.Status = ReserveringStatus.Verplaatst OrElse Controller.Reservering.Status = ReserveringStatus.Geschrapt OrElse Controller.Reservering.Status = ReserveringStatus.Bevestiging OrElse Controller.Reservering.Status = ReserveringStatus.Gedownload
                Case CustomCodeColumn
                    col.Caption = My.Resources.UIStrings.Code
                    col.VisibleIndex = 2
                    ' Unlike the fixed widths elsewhere, the code column width comes from a user
                    ' setting and is scaled by PixelsToScreen.
                    col.Width = PixelsToScreen(My.Settings.ReserveringRegelCodeWidth)
                    col.Visible = True
                    col.ColumnEdit = _objectenCombo
                    ' The objects list is refilled every time the columns are registered, so it
                    ' reflects the data at that moment.
                    FillObjecten()
                Case "ToegepasteActies"
                    col.Caption = My.Resources.UIStrings.Acties
                    col.VisibleIndex = 3
                    col.Width = PixelsToScreen(70)
                    col.Visible = Controller.Reservering.Status <> ReserveringStatus.Verplaatst AndAlso Controller.Reservering.Status <> ReserveringStatus.Geschrapt AndAlso Controller.Reservering.Status <> ReserveringStatus.Bevestiging AndAlso Controller.Reservering.Status <> ReserveringStatus.Gedownload
                    FillActies(view)

                Case "ToegepasteRateplan"
                    col.Caption = "Rateplan"
                    col.VisibleIndex = 4
                    col.Width = PixelsToScreen(70)
                    col.Visible = Controller.Reservering.Status <> ReserveringStatus.Verplaatst AndAlso Controller.Reservering.Status <> ReserveringStatus.Geschrapt AndAlso Controller.Reservering.Status <> ReserveringStatus.Bevestiging AndAlso Controller.Reservering.Status <> ReserveringStatus.Gedownload
                    FillRateplans(view)

                Case "Omschrijving"
                    col.VisibleIndex = 5
                    col.Width = PixelsToScreen(240)
                    col.Caption = My.Resources.UIStrings.Omschrijving

                Case "Aantal"
                    col.VisibleIndex = 6
                    col.Width = PixelsToScreen(60)
                    col.Caption = My.Resources.UIStrings.Aantal
                    col.ColumnEdit = getNumericCalcEdit("###,###,##0.00")
                Case "AantalNachten"
                    col.VisibleIndex = 7
                    col.Width = PixelsToScreen(60)
                    col.Caption = My.Resources.UIStrings.Termijn
                    col.ColumnEdit = getNumericCalcEdit("###,###,##0.00")
                Case "KostenVanaf"
                    col.VisibleIndex = 8
                    col.Width = PixelsToScreen(105)
                    col.Caption = My.Resources.UIStrings.Vanaf

                    ' Each date column gets its own editor, so the start and end dates can each
                    ' run their own BeforePopup logic.
                    Dim riiDateEdit As RepositoryItemDateEdit = GetDateTimeEdit()
                    AddHandler riiDateEdit.BeforePopup, AddressOf BeforeShowKostenVanaf
                    col.ColumnEdit = riiDateEdit
                Case "KostenTotEnMet"
                    col.VisibleIndex = 9
                    col.Width = PixelsToScreen(105)
                    col.Caption = My.Resources.UIStrings.Tot

                    Dim riiDateEdit As RepositoryItemDateEdit = GetDateTimeEdit()
                    AddHandler riiDateEdit.BeforePopup, AddressOf BeforeShowKostenTotEnMet
                    col.ColumnEdit = riiDateEdit

                Case "EenheidPrijs"
                    col.VisibleIndex = 10
                    col.Caption = My.Resources.UIStrings.EenhPrijs
                    col.Width = PixelsToScreen(80)
                    col.ColumnEdit = getCurrencyCalcEdit()
                Case "Korting"
                    col.VisibleIndex = 11
                    col.Caption = My.Resources.UIStrings.Korting
                    col.Width = PixelsToScreen(60)
                    ' The "P2" format shows a fraction as a percentage with two decimals, so a
                    ' stored 0.15 displays as 15.00 %.
                    col.ColumnEdit = getNumericCalcEdit("P2")
                Case "Btw"
                    col.VisibleIndex = 12
                    col.Width = PixelsToScreen(60)
                    col.Caption = My.Resources.UIStrings.Btw
                    ' The VAT and excluding-VAT columns appear only when BtwPlichtig is set. The
                    ' including-VAT column is always shown and, without VAT, is captioned as the
                    ' total.
                    col.Visible = InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPlichtig
                    FillBtwPercentages(view)
                Case "PrijsInclusief"
                    col.VisibleIndex = 13
                    If InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPlichtig Then
                        col.Caption = My.Resources.UIStrings.InclBtw
                    Else
                        col.Caption = My.Resources.UIStrings.Totaal
                    End If
                    col.Width = PixelsToScreen(80)
                    col.ColumnEdit = getCurrencyCalcEdit()
                    ' Both price totals are read-only because they are derived values, not typed
                    ' in by the user.
                    col.OptionsColumn.ReadOnly = True
                Case "PrijsExclusief"
                    col.VisibleIndex = 14
                    col.Caption = My.Resources.UIStrings.ExclBtw
                    col.Width = PixelsToScreen(80)
                    col.Visible = InstellingenBeheerController.InstanceGet.GetObservableObject.BtwPlichtig
                    col.ColumnEdit = getCurrencyCalcEdit()
                    col.OptionsColumn.ReadOnly = True
                Case Else
                    col.Visible = False
            End Select
        Next

    End Sub

    Private Sub GridView1_CustomColumnDisplayText(ByVal sender As Object, ByVal e As CustomColumnDisplayTextEventArgs) Handles GridView1.CustomColumnDisplayText
        ' The grid stores the accommodation id and shows the name found through
        ' AccommodatieLijstController.GetById.
        If e.Column.FieldName = "Accommodatie" AndAlso Not e.Value Is Nothing Then
            e.DisplayText = AccommodatieLijstController.InstanceGet.GetById(CInt(e.Value), Nothing).Naam
        End If


    End Sub
    Private Sub GridViewReserveringRegels_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewReserveringRegels.CustomColumnDisplayText, GridViewSubregels.CustomColumnDisplayText
        If e.Column.FieldName = "ToegepasteActies" AndAlso Not String.IsNullOrWhiteSpace(CStr(e.Value)) Then
            ' The actions value is a comma-separated id string, and every part must convert with
            ' CInt. For example, "3,7" becomes [3,7] and is shown as the two action names joined
            ' by a comma, in the order FetchAll returns them, not the order of the ids.
            Dim ids As List(Of Integer) = CStr(e.Value).Split(","c).ToList().ConvertAll(Function(id) CInt(id))


            e.DisplayText = String.Join(",", From a As Actie In ActieLijstController.InstanceGet.FetchAll() Where ids.Contains(a.ID) Select a.Naam)
        End If
    End Sub
    'Event handlers om de reservering-header bij te werken bij een wijziging van een veld.
    Private Sub TxtHousekeeping_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping.EditValueChanged
        ' Only edits made while varInViewupdate is False reach the controller, so filling the
        ' field from code does not write back.
        If Not varInViewupdate Then
            Me.Controller.WijzigHousekeepingText(txtHousekeeping.Text)
        End If
    End Sub

    Private Sub TxtHousekeeping1_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping1.EditValueChanged
        If Not varInViewupdate Then
            ' If EditValue holds Nothing, CType to Decimal gives 0, so clearing the field sends 0
            ' to the controller.
            Me.Controller.WijzigHousekeeping1(CType(txtHousekeeping1.EditValue, Decimal))
        End If
    End Sub

    Private Sub TxtHousekeeping2_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping2.EditValueChanged
        If Not varInViewupdate Then
            Me.Controller.WijzigHousekeeping2(CType(txtHousekeeping2.EditValue, Decimal))
        End If

    End Sub

    Private Sub TxtHousekeeping3_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping3.EditValueChanged
        If Not varInViewupdate Then
            Me.Controller.WijzigHousekeeping3(CType(txtHousekeeping3.EditValue, Decimal))
        End If

    End Sub

    Private Sub TxtHousekeeping4_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping4.EditValueChanged
        If Not varInViewupdate Then
            Me.Controller.WijzigHousekeeping4(CType(txtHousekeeping4.EditValue, Decimal))
        End If

    End Sub
    Private Sub TxtHousekeeping5_EditValueChanged(sender As Object, e As EventArgs) Handles txtHousekeeping5.EditValueChanged
        If Not varInViewupdate Then
            Me.Controller.WijzigHousekeeping5(CType(txtHousekeeping5.EditValue, Decimal))
        End If

    End Sub

    Private Sub BijlagenControl1_AfterRead(sender As Object, e As EventArgs) Handles BijlagenControl1.AfterRead
        Try
            ' The tab caption shows the attachment count, for example "Bijlage (3)". Any exception
            ' is swallowed and leaves the caption as it was.
            tabBijlagen.Text = My.Resources.UIStrings.Bijlage + $" ({BijlagenControl1.BijlagenCount})"
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Indien een item in de accommodatielijst wordt (de)aangevinkt
    ''' </summary>
    ''' <param name="sender">De categorie-list</param>
    ''' <param name="e">De ItemCheckEventArgs</param>
    ''' <remarks>Indien een item al is aangevinkt, dan kunnen we geen andere arrangement selecteren op dezelfde accommodatie.</remarks>
    Private Sub ArrangementenCombo_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs)
        Dim lb As DevExpress.XtraEditors.CheckedListBoxControl = TryCast(sender, CheckedListBoxControl)
        If Not lb Is Nothing Then
            ' The listbox item at e.Index is the one whose check state just changed, and the
            ' disable logic runs for that item.
            DisableArrangementItems(sender, lb.Items(e.Index))
        End If


    End Sub

    Private Sub DisableArrangementItems(sender As Object, item As CheckedListBoxItem)
        ' The flag is True only while Popup clears all checks, so the mass uncheck does not enable
        ' or disable items one at a time.
        If Not _skipDisableArrangementItems Then
            Dim lb As DevExpress.XtraEditors.CheckedListBoxControl = TryCast(sender, CheckedListBoxControl)

            If Not lb Is Nothing Then
                ' The current selection is every checked entry, read after the change. It is
                ' passed to CanCombineArrangement to judge whether other arrangements on the same
                ' accommodation can still be added.
                Dim huidigeselectie As New List(Of ArrangementAccommodatie)
                For Each action As CheckedListBoxItem In lb.Items
                    If action.CheckState = CheckState.Checked Then
                        huidigeselectie.Add(CType(action.Value, ArrangementAccommodatie))
                    End If
                Next

                For Each action As CheckedListBoxItem In lb.Items
                    If item IsNot action Then
                        Dim lookupAccommodatie As ArrangementAccommodatie = CType(item.Value, ArrangementAccommodatie)
                        Dim accommodatie = CType(action.Value, ArrangementAccommodatie)

                        ' Only entries that share the changed item's accommodation are affected.
                        ' For example, if A1 and A2 both use accommodation 5 and A1 is checked, A2
                        ' stays enabled only if it is already checked or the controller allows the
                        ' combination. Unchecking A1 enables A2 again.
                        If lookupAccommodatie.Accommodatie = accommodatie.Accommodatie Then 'Als we een similar accommodatie gebruiken

                            If item.CheckState <> CheckState.Checked Then 'Het enige reden dat we item kunnen de-aanvinken is S.O.A. de actie is gekozen of door onszelf (geselecteerd door rateplan)
                                action.Enabled = True
                            Else
                                action.Enabled = (action.CheckState = CheckState.Checked OrElse Controller.CanCombineArrangement(huidigeselectie, accommodatie))
                            End If
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub ArrangementenCombo_Popup(sender As Object, e As EventArgs) Handles ArrangementenCombo.Popup
        ' QueryPopUp sets this flag to True before the list is filled, and it is cleared here once
        ' the popup is open.
        _disableArrangementCombo = False
        ' The checked list is the active control of the popup window. If that chain does not yield
        ' a CheckedListBoxControl, no items are restored.
        Dim lb As DevExpress.XtraEditors.CheckedListBoxControl = TryCast(TryCast(TryCast(sender, IPopupControl).PopupWindow, CheckedPopupContainerForm).ActiveControl, CheckedListBoxControl)

        If Not lb Is Nothing Then

            _skipDisableArrangementItems = True
            ' Clearing all checks first means the list shows only what the reservation lines hold,
            ' not what was left from the last popup.
            lb.UnCheckAll()
            _skipDisableArrangementItems = False
            For Each arr As CheckedListBoxItem In lb.Items
                If TypeOf (arr.Value) Is ArrangementAccommodatie Then
                    AddHandler lb.ItemCheck, AddressOf ArrangementenCombo_ItemCheck

                    Dim found As Boolean = False
                    ' An entry is checked when any reservation line has both the same arrangement
                    ' id and the same accommodation id. Because the flag is already cleared, each
                    ' re-check goes through ItemCheck and updates which entries are enabled.
                    For Each action As ReserveringRegel In Controller.Reservering.ReserveringRegel
                        'Er is een mogelijkheid dat de Acties in de lb zijn ingevuld. Dan moeten we deze in de lb aanvinken
                        If action.ArrangementID = CType(arr.Value, ArrangementAccommodatie).Arrangement AndAlso action.ArrangementAccommodatieID = CType(arr.Value, ArrangementAccommodatie).Accommodatie Then
                            'Aanvinken
                            found = True
                        End If
                    Next
                    If found Then
                        arr.CheckState = CheckState.Checked
                    End If
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' The closed combo shows a comma-separated list of the arrangement names matched by
    ''' reservation lines. One name appears once for each matching line, and items without an
    ''' accommodation are skipped.
    ''' </summary>
    Private Sub ArrangementenCombo_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs) Handles ArrangementenCombo.CustomDisplayText
        If Not Controller Is Nothing Then
            Try
                Dim checklist As New List(Of String)
                ' If the data source is not yet a List(Of ArrangementItem), the cast throws and
                ' the catch below shows empty text.
                Dim lijst As List(Of ArrangementItem) = CType(ArrangementenCombo.Properties.DataSource, List(Of ArrangementItem))
                If lijst Is Nothing Then
                    Exit Sub 'Source not finished loading yet
                End If
                For Each item As ArrangementItem In lijst
                    If Not item.Accommodatie Is Nothing Then

                        For Each action As ReserveringRegel In Controller.Reservering.ReserveringRegel
                            'Er is een mogelijkheid dat de Acties in de lb zijn ingevuld. Dan moeten we deze in de lb aanvinken
                            If action.ArrangementID = item.Arrangement.ID AndAlso action.ArrangementAccommodatieID = item.Accommodatie.ID Then
                                'Aanvinken
                                checklist.Add(item.Naam)
                            End If
                        Next
                    End If
                Next
                e.DisplayText = String.Join(",", checklist) 'We tonen alle geselecteerde termijnen, gescheiden door een comma
            Catch ex As Exception
                e.DisplayText = String.Empty 'Lijst niet geladen
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Als het popup-control (De combo) sluit
    ''' </summary>
    ''' <param name="sender">De Combo (PopupContainerEdit)</param>
    ''' <param name="e">De CloseUpEventArgs</param>
    Private Sub ArrangementenCombo_CloseUp(sender As Object, e As CloseUpEventArgs) Handles ArrangementenCombo.CloseUp
        Dim lb As DevExpress.XtraEditors.CheckedListBoxControl = TryCast(TryCast(TryCast(sender, IPopupControl).PopupWindow, CheckedPopupContainerForm).ActiveControl, CheckedListBoxControl)
        If Not lb Is Nothing Then
            ' Detaching ItemCheck on close-up keeps checks made outside an open popup from running
            ' the disable logic.
            RemoveHandler lb.ItemCheck, AddressOf ArrangementenCombo_ItemCheck
        End If
    End Sub

    Private Sub ArrangementenCombo_QueryPopUp(sender As Object, e As CancelEventArgs) Handles ArrangementenCombo.QueryPopUp
        _disableArrangementCombo = True
        Dim reserveringRegels As List(Of ReserveringRegel) = Controller.Reservering.ReserveringRegel

        ' Only accommodation lines that have an accommodation and are not hidden on print decide
        ' which arrangements are offered.
        Dim accommodaties As IEnumerable(Of ReserveringRegel) = From r As ReserveringRegel In reserveringRegels Where r.Accommodatie IsNot Nothing AndAlso r.RegelSoort = RegelSoort.Accommodatie AndAlso Not r.HideOnPrint


        If accommodaties.Count > 0 Then 'We hebben enkel arrangementen op K-reservering
            ' Allowed arrangements are computed from the arrival and departure dates, those
            ' accommodation lines, the number of persons and _outstandingCosts.Value. With no
            ' qualifying lines, the list is filled with Nothing.
            Dim allowedArrangementen As List(Of ArrangementItem) = GetValid(Controller.Reservering.Aankomstdatum, Controller.Reservering.Vertrekdatum, accommodaties.ToArray(), Controller.Reservering.AantalPersonen, _outstandingCosts.Value)

            FillArrangementen(allowedArrangementen)
        Else
            FillArrangementen(Nothing)
        End If


    End Sub

    Private Sub ArrangementenCombo_QueryResultValue(sender As Object, e As QueryResultValueEventArgs) Handles ArrangementenCombo.QueryResultValue
        ' The chosen checks are handled by ArrangementEditValueChanged when the combo asks for its
        ' result value.
        ArrangementEditValueChanged()
    End Sub
End Class
