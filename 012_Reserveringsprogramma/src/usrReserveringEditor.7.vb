' Handles the reservation editor's grid edits, grid column setup, alert popups, teardown and the
' per-subscription notify flags. Edits from the reservation-lines grid and its sub-lines grid are
' turned into a line index, checked against the user's rights, and passed to one controller
' mutation chosen by column field name. The payments and tour-operator grids are configured when
' their data source arrives. The flags varRegelsIsInitialized and varBetalingenIsInitialized make
' that setup run once, and varIsDisposed does the same for the bulk of Dispose. Option Compare
' Text makes the string comparisons below (view name, field names) case-insensitive.
Option Compare Text

Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports Garrofen
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Utils
Imports Kas = Garrofen.Data.Models.Kas
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ButtonPanel
Imports DevExpress.XtraEditors.Repository
Imports Garrofen.Data.Gateways
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraLayout
Imports DevExpress.Data.Helpers
Imports DevExpress.Office.PInvoke
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Reserveringen
Imports DevExpress.Snap.Extensions
Imports DevExpress.XtraPivotGrid.Customization
Imports DevExpress.RichEdit.Model.History
Imports DevExpress.Charts.ChartModel
Imports DevExpress.Charts.Design.ChartDesignerAppearance
Imports Garrofen.Reserveringsprogramma

Partial Public Class usrReserveringEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Reservering, ViewUpdateArgs)
    Implements IObserver(Of List(Of Klant), ViewUpdateArgs)
    Implements IObserver(Of BtwPercentage, ViewUpdateArgs)
    Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    'Required by the Windows Form Designer

    Private Sub GridViewReserveringRegels_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridViewReserveringRegels.CellValueChanged, GridViewSubregels.CellValueChanged
        ' Both the main lines view and the sub-lines view raise this handler, so sender decides
        ' how the row handle is turned into a line index.
        Dim View As GridView = sender
        Dim RegelNummer As Integer = e.RowHandle

        ' A negative handle is not a data row. -2147483647 is the grid's new-item row handle.
        ' Typing there adds a new Multiple line, but only with the add-cost-lines right, and that
        ' line's index is used. Otherwise RegelNummer stays negative.
        If RegelNummer < 0 Then
            If e.RowHandle = -2147483647 AndAlso GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_CostLinesAdd") Then
                RegelNummer = Controller.AddReserveringRegel(RegelSoort.Multiple)
            End If
            View.UpdateCurrentRow()
        Else
            ' For sub-lines the edited row object is looked up in the reservation's full line list
            ' with IndexOf. The value assigned from ViewRowHandleToDataSourceIndex just before is
            ' replaced by that result.
            If View.Name = "GridViewSubregels" Then
                RegelNummer = DirectCast(View, ColumnView).ViewRowHandleToDataSourceIndex(RegelNummer)
                Dim rrr As ReserveringRegel = DirectCast(View.GetRow(e.RowHandle), ReserveringRegel)
                RegelNummer = Controller.Reservering.ReserveringRegel.IndexOf(rrr)
            Else
                ' In the main view the data source index is the line number handed to the
                ' controller.
                RegelNummer = DirectCast(View, ColumnView).ViewRowHandleToDataSourceIndex(RegelNummer)
            End If


        End If

        ' This check comes after the new-item insertion. A user who may add but not edit still
        ' gets the new line, but the edited value itself is not applied.
        If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_CostLinesEdit") = False AndAlso GebruikerBeheerController.ActieToegestaanV2("_Reservations_NewEdit") = False Then
            Exit Sub
        End If

        ' Any exception from a controller call, a cast or the unknown-column branch is shown in a
        ' message box and not rethrown.
        Try
            Select Case e.Column.FieldName
                ' The custom code column holds a lookup whose selected Id means an accommodation,
                ' an extra-cost code or an object, depending on the row's RegelSoort.
                Case "custCodeColumn"
                    Dim Edit As SearchLookUpEdit = DirectCast(DirectCast(View, ColumnView).ActiveEditor, SearchLookUpEdit)
                    Dim soort As RegelSoort = View.GetRowCellValue(e.RowHandle, "RegelSoort")
                    Dim Selection As ReserveringComboItem = TryCast(Edit.EditValue, ReserveringComboItem)

                    ' With no selection nothing changes, and the Tab/F2 keystrokes below are not
                    ' sent either.
                    If Selection Is Nothing Then
                        Exit Sub
                    End If

                    Select Case soort
                        Case RegelSoort.Accommodatie
                            ' Moving an accommodation needs its own right. Without it the handler
                            ' exits silently.
                            If GebruikerBeheerController.ActieToegestaanV2("_Reservations_Limited_MoveAccommodation") = False Then
                                Exit Sub
                            End If
                            ' Id 0 clears the accommodation. A real Id sets it, may prompt for a
                            ' rate plan, reloads the object list and refreshes the grid so
                            ' dependent cells show new values.
                            If Selection.Id = 0 Then
                                Controller.WijzigAccommodatie(RegelNummer, Nothing)
                            Else
                                Controller.WijzigAccommodatie(RegelNummer, Selection.Id)
                                ShowChooseRateplanIfNeeded(True, False)
                                FillObjecten()
                                GridViewReserveringRegels.RefreshData()
                            End If

                        Case RegelSoort.Multiple
                            If Selection.Id = 0 Then
                                ' Casting Nothing to ExtraKosten picks the controller overload
                                ' that clears the code, rather than the Integer overload used for
                                ' a real Id.
                                Controller.WijzigCode(RegelNummer, CType(Nothing, ExtraKosten))
                            Else
                                Controller.WijzigCode(RegelNummer, DirectCast(Selection.Id, Integer))
                            End If
                        Case RegelSoort.Object
                            If Selection.Id = 0 Then
                                Controller.WijzigObject(RegelNummer, Nothing)
                            Else
                                Controller.WijzigObject(RegelNummer, Selection.Id)
                            End If
                    End Select
                    ' Tab moves to the next cell and F2 opens its editor, so keyboard entry
                    ' continues after a lookup choice.
                    SendKeys.Send("{TAB}")
                    SendKeys.Send("{F2}")

                Case "RegelSoort"
                    ' A new line kind makes the previous accommodation, code and object
                    ' meaningless, so all three are cleared right after the kind changes.
                    Controller.WijzigRegelSoort(RegelNummer, CType(e.Value, RegelSoort))
                    Controller.WijzigAccommodatie(RegelNummer, Nothing)
                    Controller.WijzigCode(RegelNummer, CType(Nothing, ExtraKosten))
                    Controller.WijzigObject(RegelNummer, Nothing)


                Case "Datum"
                    Controller.WijzigDatum(RegelNummer, e.Value)
                Case "ToegepasteActies"
                    ' The checked combo's EditValue is a comma-separated list of ids. For example
                    ' "3, 7" becomes [3, 7]. A blank value sends an empty list, which removes all
                    ' actions. A non-numeric part makes CInt throw, which ends in the message box.
                    Dim Edit As CheckedComboBoxEdit = DirectCast(DirectCast(View, ColumnView).ActiveEditor, CheckedComboBoxEdit)
                    If String.IsNullOrWhiteSpace(Edit.EditValue) = True Then
                        Controller.WijzigActies(RegelNummer, New List(Of Integer))
                    Else
                        Dim strings As List(Of String) = Edit.EditValue.ToString.Split(", ").ToList
                        Dim ints As List(Of Integer) = strings.ConvertAll(Function(id As String)
                                                                              Return CInt(id)
                                                                          End Function)
                        Controller.WijzigActies(RegelNummer, ints)
                    End If
                Case "ToegepasteRateplan"
                    ' Both a null value and 0 clear the rate plan. Any other value is passed
                    ' through as the rate plan id.
                    If CType(e.Value, Integer?).GetValueOrDefault(0) = 0 Then
                        Controller.WijzigRateplan(RegelNummer, Nothing)
                    Else
                        Controller.WijzigRateplan(RegelNummer, e.Value)
                    End If

                Case "Omschrijving"
                    Controller.WijzigOmschrijving(RegelNummer, e.Value)
                Case "Aantal"
                    Controller.WijzigAantal(RegelNummer, e.Value)
                Case "AantalNachten"
                    Controller.WijzigTermijn(RegelNummer, e.Value)
                Case "KostenVanaf"
                    Controller.WijzigKostenVanaf(RegelNummer, e.Value)
                Case "KostenTotEnMet"
                    Controller.WijzigKostenTotEnMet(RegelNummer, e.Value)
                Case "Korting"
                    Controller.WijzigKorting(RegelNummer, e.Value)
                Case "EenheidPrijs"
                    Controller.WijzigEenheidPrijs(RegelNummer, e.Value)
                Case "Btw"
                    Controller.WijzigBtw(RegelNummer, e.Value)
                Case Else
                    ' Columns without a mapping fail loudly instead of silently dropping the edit.
                    Throw New InvalidOperationException("Kolom niet geimplementeerd")
            End Select
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(Me, ex.ToString)
        End Try
    End Sub
    Private Sub GridViewReserveringRegels_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewReserveringRegels.DataSourceChanged
        ' Column registration must happen once, on the first data source, because later data
        ' source changes reuse the same columns.
        If varRegelsIsInitialized = False Then
            varRegelsIsInitialized = True
            RegisterColumns(Me.GridViewReserveringRegels)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every data source change. Every column becomes non-editable, four address columns
    ''' get fixed order and widths, and the rest are hidden and kept out of the customization form.
    ''' </summary>
    Private Sub GridView3_DataSourceChanged(sender As Object, e As EventArgs) Handles GridView3.DataSourceChanged
        Dim bTouroperator As New Touroperator
        For Each c As DevExpress.XtraGrid.Columns.GridColumn In GridView3.Columns
            With c

                .OptionsColumn.AllowEdit = False
                Select Case c.FieldName
                    Case "Naam"
                        .VisibleIndex = 1
                        .Width = DrawingUtils.PixelsToScreen(200)
                        .OptionsColumn.ReadOnly = True
                    Case "Adres"
                        .VisibleIndex = 2
                        .Width = DrawingUtils.PixelsToScreen(120)
                        .OptionsColumn.ReadOnly = True
                    Case "Postcode"
                        .VisibleIndex = 3
                        .Width = DrawingUtils.PixelsToScreen(120)
                        .OptionsColumn.ReadOnly = True
                    Case "Plaats"
                        .VisibleIndex = 4
                        .Width = DrawingUtils.PixelsToScreen(120)
                        .OptionsColumn.ReadOnly = True
                    Case Else
                        .Visible = False
                        .OptionsColumn.ShowInCustomizationForm = False
                End Select
            End With
        Next
        ' Best-fit runs after the explicit widths and may override them.
        GridView3.BestFitColumns()
    End Sub
    Private Sub GridViewBetalingen_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewBetalingen.DataSourceChanged
        ' The payments columns are set up only the first time a data source arrives.
        If varBetalingenIsInitialized = False Then
            varBetalingenIsInitialized = True
            For Each c As DevExpress.XtraGrid.Columns.GridColumn In GridViewBetalingen.Columns
                With c
                    .OptionsColumn.AllowEdit = False
                    Select Case c.FieldName
                        Case "Datum"
                            .VisibleIndex = 0
                            .Width = DrawingUtils.PixelsToScreen(70)
                            .OptionsColumn.FixedWidth = True
                            .Caption = My.Resources.UIStrings.Betaaldatum
                        Case "Bedrag"
                            .VisibleIndex = 1
                            .OptionsColumn.FixedWidth = True
                            .ColumnEdit = UIHelper.getCurrencyCalcEdit()
                            .Width = DrawingUtils.PixelsToScreen(90)
                            .Caption = My.Resources.UIStrings.Bedrag
                        Case "Via"
                            .VisibleIndex = 2
                            .OptionsColumn.FixedWidth = True
                            .Width = DrawingUtils.PixelsToScreen(120)
                            .Caption = My.Resources.UIStrings.Betaalwijze
                        Case "Referentie"
                            .VisibleIndex = 3
                            .Caption = My.Resources.UIStrings.Referentie
                        Case Else
                            .Visible = False
                    End Select
                End With
            Next
            ' Focus changes are followed through the binding manager's CurrentChanged for this
            ' data source. Dispose removes this handler using the same lookup.
            AddHandler Me.GridControlBetalingen.BindingContext(Me.GridViewBetalingen.DataSource).CurrentChanged, AddressOf GridViewBetalingen_FocusedRowChanged

            ' Called once by hand so dependent UI reflects the initially current payment before
            ' any focus change happens.
            GridViewBetalingen_FocusedRowChanged(Me, EventArgs.Empty)
        End If
    End Sub

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The outer Try/Finally makes sure base Dispose runs whatever fails in between.
        Try
            ' The flag is set before anything is torn down.
            varInViewupdate = True
            StopTimer()
            ' The server-mode sources are disposed on every call, including repeated ones, because
            ' this happens before the varIsDisposed check.
            _GarrofenServerModeSource?.Dispose()
            _GarrofenServerModeSourceF?.Dispose()
            _GarrofenServerModeSourceE?.Dispose()
            Try
                RemoveHandler txtMemo.ContentChanged, AddressOf txtMemo_LinkClicked
                RemoveHandler txtMemoIntern.ContentChanged, AddressOf txtMemoIntern_LinkClicked
            Catch ex As Exception
            End Try

            Try
                ' The code column width is stored in unscaled pixels, so the next session can
                ' convert it back for its own screen scaling. Failures are ignored.
                My.Settings.ReserveringRegelCodeWidth = DrawingUtils.ScreenToPixels(GridViewReserveringRegels.Columns(CustomCodeColumn).Width)
            Catch ex As Exception
            End Try

            ' The components container is disposed before the varIsDisposed guard, so a second
            ' Dispose call repeats this step but skips everything below.
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
            If varIsDisposed Then Exit Sub

            Try
                ' Each data source is detached in its own Try, so a failure on one control does
                ' not stop the others from being released.
                cmbTouroperator.Properties.DataSource = Nothing
            Catch ex As Exception
            End Try
            Try
                cmbKlant.Properties.DataSource = Nothing
            Catch ex As Exception
            End Try
            Try
                edtFactuurNaar.Properties.DataSource = Nothing
            Catch ex As Exception
            End Try
            Try
                cmbAangebrachtDoor.Properties.DataSource = Nothing
            Catch ex As Exception
            End Try
            Try
                ArrangementenCombo.Properties.DataSource = Nothing
            Catch ex As Exception
            End Try

            ' This control owns the objects combo, so it is detached, disposed and set to Nothing
            ' here.
            If _objectenCombo IsNot Nothing Then
                _objectenCombo.DataSource = Nothing
                _objectenCombo.Dispose()
                _objectenCombo = Nothing
            End If

            ' Handlers were attached to the repository editors of columns in every view of the
            ' lines grid. Each column is detached separately, and a column may be absent from a
            ' view.
            For Each view As GridView In GridControlReserveringRegels.Views
                Try
                    If view IsNot Nothing AndAlso view.Columns("ToegepasteActies") IsNot Nothing Then
                        RemoveHandler view.Columns("ToegepasteActies").ColumnEdit.KeyDown, AddressOf ComboKeyDown
                        RemoveHandler view.Columns("ToegepasteActies").ColumnEdit.EditValueChanged, AddressOf ComboEditValueChanged
                    End If
                Catch ex As Exception
                End Try
                Try
                    If view IsNot Nothing AndAlso view.Columns("KostenVanaf") IsNot Nothing Then
                        ' These editors are cast to date editors to reach BeforePopup. A wrong
                        ' editor type only throws inside this column's own Try.
                        RemoveHandler CType(view.Columns("KostenVanaf").ColumnEdit, RepositoryItemDateEdit).BeforePopup, AddressOf BeforeShowKostenVanaf
                    End If
                Catch ex As Exception
                End Try
                Try
                    If view IsNot Nothing AndAlso view.Columns("KostenTotEnMet") IsNot Nothing Then
                        RemoveHandler CType(view.Columns("KostenTotEnMet").ColumnEdit, RepositoryItemDateEdit).BeforePopup, AddressOf BeforeShowKostenTotEnMet
                    End If
                Catch ex As Exception
                End Try
                Try
                    If view IsNot Nothing AndAlso view.Columns("ToegepasteRateplan") IsNot Nothing Then
                        RemoveHandler view.Columns("ToegepasteRateplan").ColumnEdit.KeyDown, AddressOf ComboKeyDown
                        RemoveHandler view.Columns("ToegepasteRateplan").ColumnEdit.EditValueChanged, AddressOf ComboEditValueChanged
                    End If
                Catch ex As Exception
                End Try
                Try
                    If view IsNot Nothing AndAlso view.Columns("RegelSoort") IsNot Nothing Then
                        RemoveHandler view.Columns("RegelSoort").ColumnEdit.KeyDown, AddressOf ComboKeyDown
                        ' RegelSoort uses a combo box editor whose Closed event posts the editor.
                        ' It is unhooked together with its KeyDown handler.
                        RemoveHandler CType(view.Columns("RegelSoort").ColumnEdit, RepositoryItemComboBox).Closed, AddressOf PostEditor
                    End If
                Catch ex As Exception
                End Try
            Next

            Try
                If GridControlReserveringRegels IsNot Nothing Then RemoveHandler GridControlReserveringRegels.EmbeddedNavigator.ButtonClick, AddressOf gridControl1_EmbeddedNavigator_ButtonClick
            Catch ex As Exception
            End Try
            Try
                If GridControlInformational IsNot Nothing Then RemoveHandler GridControlInformational.EmbeddedNavigator.ButtonClick, AddressOf GridControlInformational_EmbeddedNavigator_ButtonClick
            Catch ex As Exception
            End Try
            Try
                If GridControlBetalingen IsNot Nothing Then
                    ' The handler is removed through the same BindingContext lookup that added it,
                    ' and only when a data source is still bound.
                    If GridViewBetalingen.DataSource IsNot Nothing AndAlso GridControlBetalingen.BindingContext(GridViewBetalingen.DataSource) IsNot Nothing Then
                        RemoveHandler GridControlBetalingen.BindingContext(GridViewBetalingen.DataSource).CurrentChanged, AddressOf GridViewBetalingen_FocusedRowChanged
                    End If
                    If GridControlBetalingen.EmbeddedNavigator IsNot Nothing Then RemoveHandler GridControlBetalingen.EmbeddedNavigator.ButtonClick, AddressOf GridControlBetalingen_EmbeddedNavigator_ButtonClick
                End If
                If gridReizigers?.EmbeddedNavigator IsNot Nothing Then RemoveHandler gridReizigers.EmbeddedNavigator.ButtonClick, AddressOf gridReizigers_EmbeddedNavigator_ButtonClick
            Catch ex As Exception
            End Try
            Try
                ' The controller is disposed and unregistered before the reference is dropped.
                ' This control is also removed from the BTW-percentage and reservation-list
                ' observables, which come from InstanceGet rather than from this control.
                Controller?.Dispose()
                DirectCast(Controller, Observable(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs))?.RemoveObserver(Me)
                Controller = Nothing
                DirectCast(BtwPercentageBeheerController.InstanceGet(), Observable(Of Garrofen.Data.Models.BtwPercentage, ViewUpdateArgs))?.RemoveObserver(Me)
                DirectCast(ReserveringLijstController.InstanceGet(), Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs))?.RemoveObserver(Me)
            Catch ex As Exception
            End Try
            ' This is reached only when nothing above escaped to the outer Catch, so a failed
            ' teardown can run again on a later call.
            varIsDisposed = True
        Catch
        Finally
            ' Errors from the base Dispose are swallowed as well.
            Try
                MyBase.Dispose(disposing)
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub AlertControl1_AlertClick(sender As Object, e As DevExpress.XtraBars.Alerter.AlertClickEventArgs) Handles AlertControl1.AlertClick
        ' The alert's Tag carries the accommodation id. Clicking it opens that accommodation in a
        ' new form and closes the alert.
        Dim acc As Integer = e.Info.Tag
        Dim f As New frmAccommodatie(False)
        f.Read(acc)
        f.Show()
        e.AlertForm.Close()
    End Sub

    Private Sub AlertControl1_BeforeFormShow(sender As Object, e As DevExpress.XtraBars.Alerter.AlertFormEventArgs) Handles AlertControl1.BeforeFormShow
        ' Only one alert is shown at a time. A new one is cancelled while any is open, and
        ' otherwise placed at the bottom-right corner of the parent form.
        If AlertControl1.AlertFormList.Count > 0 Then
            e.Cancel = True
        Else
            e.Location = New Point(Me.ParentForm.Right - e.AlertForm.Width, Me.ParentForm.Bottom - e.AlertForm.Height)
        End If
    End Sub

    ''' <summary>
    ''' Each observer interface has its own DisableNotify backed by a separate field, so
    ''' notifications for reservations, customer lists and BTW percentages can be muted
    ''' independently.
    ''' </summary>
    Private Property DisableNotifyReservering As Boolean Implements IObserver(Of Reservering, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyReservering
        End Get
        Set(value As Boolean)
            _DisableNotifyReservering = value
        End Set
    End Property

    Private Property DisableNotifyKlant As Boolean Implements IObserver(Of List(Of Klant), ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyKlant
        End Get
        Set(value As Boolean)
            _DisableNotifyKlant = value
        End Set
    End Property

    Private Property DisableNotifyBtw As Boolean Implements IObserver(Of BtwPercentage, ViewUpdateArgs).DisableNotify
        Get
            Return _DisableNotifyBtw
        End Get
        Set(value As Boolean)
            _DisableNotifyBtw = value
        End Set
    End Property


End Class
