' Part of a price editor control that turns user edits into controller calls. The arrival-day and
' active-day checklists are OR-ed into DagenVanDeWeek flags and passed to the controller. The
' accommodations grid gets read-only name and group columns, an editable selection checkbox and
' seven editable per-day price columns. Ticking a row's checkbox is applied for each day set in
' the price's active days. Editing a day cell parses the text into a price for that weekday. The
' editable columns are built when the grid's data source changes, so they exist only once data has
' been assigned.
Option Compare Text
Option Strict On
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils.DrawingUtils
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Container
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Partial Public Class usrPrijsEditor
    Inherits XtraUserControl

    ''' <summary>
    ''' Rebuilds the whole arrival-day mask from every checked item on each check event, rather than
    ''' adjusting it by the single item in e.
    ''' </summary>
    Private Sub chkAankomstdagen_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles chkAankomstdagen.ItemCheck
        ' While varInViewUpdate is True nothing is sent, so checks raised during a view update
        ' don't reach the controller.
        If Not varInViewUpdate Then
            ' Starts with no flag bits set, so with nothing checked the controller receives an
            ' empty mask.
            Dim dagen As DagenVanDeWeek
            For Each item As CheckedListBoxItem In Me.chkAankomstdagen.CheckedItems
                ' Each item's Value is a single day flag; for example, Maandag and Vrijdag checked
                ' gives Maandag Or Vrijdag.
                dagen = dagen Or CType(item.Value, DagenVanDeWeek)
            Next
            varController.WijzigAankomstDagen(dagen)
        End If
    End Sub

    ''' <summary>
    ''' Same mask building as the arrival-day handler, but for the active days.
    ''' </summary>
    Private Sub chkActiefOp_ItemCheck(sender As Object, e As DevExpress.XtraEditors.Controls.ItemCheckEventArgs) Handles chkActiefOp.ItemCheck
        If Not varInViewUpdate Then
            Dim dagen As DagenVanDeWeek
            For Each item As CheckedListBoxItem In Me.chkActiefOp.CheckedItems
                dagen = dagen Or CType(item.Value, DagenVanDeWeek)
            Next
            ' WijzigArrangement and WijzigAccommodatie below read varController.Prijs.Actiefdagen
            ' to decide which weekdays a row checkbox affects.
            varController.WijzigActiefDagen(dagen)
        End If
    End Sub

    ''' <summary>
    ''' Shows a group's Naam in the ReserveringGroep column instead of the object's default text,
    ''' and an empty string when there is no group; other columns keep their default text.
    ''' </summary>
    Private Sub GridViewAccommodaties_CustomColumnDisplayText(sender As Object, e As CustomColumnDisplayTextEventArgs) Handles GridViewAccommodaties.CustomColumnDisplayText
        If e.Column.FieldName = NameOf(Accommodatie.ReserveringGroep) Then
            If CType(e.Value, ReserveringGroep) Is Nothing Then
                e.DisplayText = ""
            Else
                ' Takes the row from the data source list by ListSourceRowIndex, which indexes the
                ' source list even when the grid is sorted or grouped; this cast requires
                ' DataSource to be a List(Of Accommodatie).
                Dim value = CType(GridControlAccommodaties.DataSource, List(Of Accommodatie))(e.ListSourceRowIndex).ReserveringGroep
                If value IsNot Nothing Then
                    e.DisplayText = value.Naam
                Else
                    e.DisplayText = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out the grid whenever a new data source is bound: it hides or shows the generated
    ''' columns, then appends the selection and per-day price columns.
    ''' </summary>
    Private Sub GridViewAccommodaties_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAccommodaties.DataSourceChanged

        ' BeginUpdate batches the layout changes into one repaint, and the Finally makes sure
        ' EndUpdate runs even if a step throws.
        GridViewAccommodaties.BeginUpdate()
        Try
            ' This loop runs before the unbound columns are added, so its read-only settings don't
            ' override their AllowEdit = True.
            For Each column As DevExpress.XtraGrid.Columns.GridColumn In GridViewAccommodaties.Columns
                column.OptionsColumn.AllowEdit = False
                column.OptionsColumn.ReadOnly = True
                column.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.True
                Select Case column.FieldName

                    Case NameOf(Accommodatie.Naam)
                        column.Visible = True
                        column.Caption = My.Resources.UIStrings.Naam
                        column.Width = PixelsToScreen(290)
                    Case NameOf(Accommodatie.ReserveringGroep)
                        column.Visible = True
                        column.Caption = My.Resources.UIStrings.Groep
                        column.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Near
                        column.AppearanceCell.Options.UseTextOptions = True
                        ' Filtering uses the display text, which is the group name set in
                        ' CustomColumnDisplayText, so the Contains auto-filter matches on that
                        ' name.
                        column.FilterMode = ColumnFilterMode.DisplayText
                        column.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                        column.GroupInterval = ColumnGroupInterval.Value
                        column.OptionsFilter.FilterPopupMode = FilterPopupMode.CheckedList
                        column.FieldNameSortGroup = NameOf(Accommodatie.ReserveringGroep)

                        column.Width = PixelsToScreen(145)
                    Case Else
                        ' Every generated column other than Naam and ReserveringGroep is hidden,
                        ' including ID, which ChangeAccommodatiePrijs still reads through
                        ' GetRowCellValue.
                        column.Visible = False
                End Select

            Next
            ' Checkbox editor for the selection column; it is registered with the grid's
            ' repository before a column uses it.
            Dim chkEdit = TryCast(GridControlAccommodaties.RepositoryItems.Add("CheckEdit"), DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit)

            With GridViewAccommodaties.Columns.AddVisible("CheckMarkSelection")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 0
                .FieldName = "CheckMarkSelection"
                .Caption = My.Resources.UIStrings.Toepassen
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                ' Unbound Boolean column: its value has no field in the data objects, so a tick is
                ' only acted on through CellValueChanging.
                .UnboundType = DevExpress.Data.UnboundColumnType.Boolean
                .Width = PixelsToScreen(70)
                .ColumnEdit = chkEdit
            End With

            ' Each day column gets its own currency calc editor added to the grid's repository;
            ' the variable is reused for the next day's new instance.
            Dim ceDrinks As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit = UIHelper.getCurrencyCalcEdit()
            GridControlAccommodaties.RepositoryItems.Add(ceDrinks)

            With GridViewAccommodaties.Columns.AddVisible("Ma.")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                ' Day columns take visible positions 3 to 9, leaving position 0 for the selection
                ' checkbox.
                .VisibleIndex = 3
                .FieldName = "Ma."
                .Caption = Garrofen.Dto.Resources.ResourceStrings.MondayShort
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                ' Unbound Decimal column; a typed price reaches the controller only through
                ' CellValueChanging and ChangeAccommodatiePrijs.
                .UnboundType = UnboundColumnType.Decimal
                .Width = PixelsToScreen(74)
                .ColumnEdit = ceDrinks
            End With

            ceDrinks = UIHelper.getCurrencyCalcEdit()
            GridControlAccommodaties.RepositoryItems.Add(ceDrinks)

            With GridViewAccommodaties.Columns.AddVisible("Di.")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 4
                .FieldName = "Di."
                .Caption = Garrofen.Dto.Resources.ResourceStrings.TuesdayShort
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                .UnboundType = UnboundColumnType.Decimal
                .Width = PixelsToScreen(74)
                .ColumnEdit = ceDrinks
            End With

            ceDrinks = UIHelper.getCurrencyCalcEdit()
            GridControlAccommodaties.RepositoryItems.Add(ceDrinks)

            With GridViewAccommodaties.Columns.AddVisible("Wo.")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 5
                .FieldName = "Wo."
                .Caption = Garrofen.Dto.Resources.ResourceStrings.WednesdayShort
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                .UnboundType = UnboundColumnType.Decimal
                .Width = PixelsToScreen(74)
                .ColumnEdit = ceDrinks
            End With

            ceDrinks = UIHelper.getCurrencyCalcEdit()
            GridControlAccommodaties.RepositoryItems.Add(ceDrinks)

            With GridViewAccommodaties.Columns.AddVisible("Do.")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 6
                .FieldName = "Do."
                .Caption = Garrofen.Dto.Resources.ResourceStrings.ThursdayShort
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                .UnboundType = UnboundColumnType.Decimal
                .Width = PixelsToScreen(74)
                .ColumnEdit = ceDrinks
            End With


            ceDrinks = UIHelper.getCurrencyCalcEdit()
            GridControlAccommodaties.RepositoryItems.Add(ceDrinks)

            With GridViewAccommodaties.Columns.AddVisible("Vr.")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 7
                .FieldName = "Vr."
                .Caption = Garrofen.Dto.Resources.ResourceStrings.FridayShort
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                .UnboundType = UnboundColumnType.Decimal
                .Width = PixelsToScreen(74)
                .ColumnEdit = ceDrinks
            End With

            ceDrinks = UIHelper.getCurrencyCalcEdit()
            GridControlAccommodaties.RepositoryItems.Add(ceDrinks)

            With GridViewAccommodaties.Columns.AddVisible("Za.")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 8
                .FieldName = "Za."
                .Caption = Garrofen.Dto.Resources.ResourceStrings.SaturdayShort
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                .UnboundType = UnboundColumnType.Decimal
                .Width = PixelsToScreen(74)
                .ColumnEdit = ceDrinks
            End With

            ceDrinks = UIHelper.getCurrencyCalcEdit()
            GridControlAccommodaties.RepositoryItems.Add(ceDrinks)

            With GridViewAccommodaties.Columns.AddVisible("Zo.")
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 9
                .FieldName = "Zo."
                .Caption = Garrofen.Dto.Resources.ResourceStrings.SundayShort
                .OptionsColumn.ShowCaption = True
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False
                .UnboundType = UnboundColumnType.Decimal
                .Width = PixelsToScreen(74)
                .ColumnEdit = ceDrinks
            End With
        Finally
            ' Ends the batch begun above and applies all column changes at once.
            GridViewAccommodaties.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Applies a row tick for an arrangement once for each active day, passing the arrangement's ID
    ''' to the controller's WijzigAccommodatie with the matching DayOfWeek.
    ''' </summary>
    Private Sub WijzigArrangement(gekozenArrangement As Arrangement, enabled As Boolean)
        ' Walks every value defined in DagenVanDeWeek and keeps those set in the price's
        ' active-day mask.
        For Each enumVal In System.Enum.GetValues(GetType(DagenVanDeWeek))
            Dim day As DagenVanDeWeek = CType(enumVal, DagenVanDeWeek)
            ' A day passes when all its bits are in the mask; with Actiefdagen = Maandag Or
            ' Woensdag, two calls are made, for Monday and Wednesday. An enum value not listed in
            ' the Select Case passes or fails without causing a call.
            If (varController.Prijs.Actiefdagen And day) = day Then
                Select Case day
                    Case DagenVanDeWeek.Maandag
                        varController.WijzigAccommodatie(gekozenArrangement.ID, enabled, DayOfWeek.Monday)
                    Case DagenVanDeWeek.Dinsdag
                        varController.WijzigAccommodatie(gekozenArrangement.ID, enabled, DayOfWeek.Tuesday)
                    Case DagenVanDeWeek.Woensdag
                        varController.WijzigAccommodatie(gekozenArrangement.ID, enabled, DayOfWeek.Wednesday)
                    Case DagenVanDeWeek.Donderdag
                        varController.WijzigAccommodatie(gekozenArrangement.ID, enabled, DayOfWeek.Thursday)
                    Case DagenVanDeWeek.Vrijdag
                        varController.WijzigAccommodatie(gekozenArrangement.ID, enabled, DayOfWeek.Friday)
                    Case DagenVanDeWeek.Zaterdag
                        varController.WijzigAccommodatie(gekozenArrangement.ID, enabled, DayOfWeek.Saturday)
                    Case DagenVanDeWeek.Zondag
                        varController.WijzigAccommodatie(gekozenArrangement.ID, enabled, DayOfWeek.Sunday)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same per-active-day loop as WijzigArrangement, but passes the accommodation's ID.
    ''' </summary>
    Private Sub WijzigAccommodatie(gekozenAccommodatie As Accommodatie, enabled As Boolean)
        For Each enumVal In System.Enum.GetValues(GetType(DagenVanDeWeek))
            Dim day As DagenVanDeWeek = CType(enumVal, DagenVanDeWeek)
            If (varController.Prijs.Actiefdagen And day) = day Then
                Select Case day
                    Case DagenVanDeWeek.Maandag
                        varController.WijzigAccommodatie(gekozenAccommodatie.ID, enabled, DayOfWeek.Monday)
                    Case DagenVanDeWeek.Dinsdag
                        varController.WijzigAccommodatie(gekozenAccommodatie.ID, enabled, DayOfWeek.Tuesday)
                    Case DagenVanDeWeek.Woensdag
                        varController.WijzigAccommodatie(gekozenAccommodatie.ID, enabled, DayOfWeek.Wednesday)
                    Case DagenVanDeWeek.Donderdag
                        varController.WijzigAccommodatie(gekozenAccommodatie.ID, enabled, DayOfWeek.Thursday)
                    Case DagenVanDeWeek.Vrijdag
                        varController.WijzigAccommodatie(gekozenAccommodatie.ID, enabled, DayOfWeek.Friday)
                    Case DagenVanDeWeek.Zaterdag
                        varController.WijzigAccommodatie(gekozenAccommodatie.ID, enabled, DayOfWeek.Saturday)
                    Case DagenVanDeWeek.Zondag
                        varController.WijzigAccommodatie(gekozenAccommodatie.ID, enabled, DayOfWeek.Sunday)
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs while a cell is being edited, before the value is committed, so e.Value is the editor's
    ''' current value.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridViewAccommodaties.CellValueChanging
        ' Under Option Compare Text this field-name test ignores case.
        If e.Column.FieldName = "CheckMarkSelection" Then
            ' The price checkbox decides how the row object is cast: Arrangement when checked,
            ' Accommodatie otherwise.
            If chkIsArrangementPrijs.Checked Then
                Dim gekozenArrangement = CType(GridViewAccommodaties.GetRow(e.RowHandle), Arrangement)
                ' CBool turns the tick into the enabled flag applied for each active day.
                WijzigArrangement(gekozenArrangement, CBool(e.Value))
            Else
                Dim gekozenAccommodatie = CType(GridViewAccommodaties.GetRow(e.RowHandle), Accommodatie)
                WijzigAccommodatie(gekozenAccommodatie, CBool(e.Value))
            End If
        End If
        ' Called for every edited column; for the selection column the field name matches no day,
        ' so no price is changed.
        ChangeAccommodatiePrijs(e.RowHandle, e.Value, e.Column.FieldName)
        ' Refreshes the rows so cells showing controller-side values are redrawn after the change.
        Me.GridViewAccommodaties.RefreshData()
    End Sub

    ''' <summary>
    ''' Maps a day column's short name to a DayOfWeek and sends the entered price for that
    ''' accommodation and day to the controller.
    ''' </summary>
    Private Sub ChangeAccommodatiePrijs(rowhandle As Integer, rowvalue As Object, fieldname As String)
        Dim day As String() = {"Ma.", "Di.", "Wo.", "Do.", "Vr.", "Za.", "Zo."}
        ' The accommodation ID is read from the row's ID cell, which is present even though that
        ' column is hidden.
        Dim AccommodatieId = CInt(GridViewAccommodaties.GetRowCellValue(rowhandle, "ID"))
        ' An emptied cell sends Nothing as the price for that day.
        If rowvalue Is Nothing Then
            Select Case fieldname
                Case "Ma."
                    varController.WijzigAccommodatiePrijs(AccommodatieId, CType(Nothing, Decimal?), DayOfWeek.Monday)
                Case "Di."
                    varController.WijzigAccommodatiePrijs(AccommodatieId, CType(Nothing, Decimal?), DayOfWeek.Tuesday)
                Case "Wo."
                    varController.WijzigAccommodatiePrijs(AccommodatieId, CType(Nothing, Decimal?), DayOfWeek.Wednesday)
                Case "Do."
                    varController.WijzigAccommodatiePrijs(AccommodatieId, CType(Nothing, Decimal?), DayOfWeek.Thursday)
                Case "Vr."
                    varController.WijzigAccommodatiePrijs(AccommodatieId, CType(Nothing, Decimal?), DayOfWeek.Friday)
                Case "Za."
                    varController.WijzigAccommodatiePrijs(AccommodatieId, CType(Nothing, Decimal?), DayOfWeek.Saturday)
                Case "Zo."
                    varController.WijzigAccommodatiePrijs(AccommodatieId, CType(Nothing, Decimal?), DayOfWeek.Sunday)
            End Select
        Else
            ' Strips both comma and period, so the digits are handled without needing to know
            ' which one is the decimal separator.
            Dim stringValue As String = CStr(rowvalue).Replace(",", "").Replace(".", "")
            Dim decimalval As Decimal = 0
            ' Input that doesn't parse once the separators are removed, such as letters, makes no
            ' controller call.
            If Decimal.TryParse(stringValue, decimalval) Then
                ' If a separator was removed, the digits are divided by 100, so two decimals are
                ' assumed: "12,50" becomes "1250" and then 12.50, and "1.234,56" becomes 1234.56.
                ' Without a separator, "12" is parsed as is and gives 12.
                Dim value = New System.Nullable(Of Decimal)(If(stringValue <> CType(rowvalue, String), CType(stringValue, Decimal) / 100, CType(CStr(rowvalue), Decimal)))
                ' A field name that isn't a day column, such as the selection column, matches no
                ' case and sends nothing.
                Select Case fieldname
                    Case "Ma."
                        varController.WijzigAccommodatiePrijs(AccommodatieId, value, DayOfWeek.Monday)
                    Case "Di."
                        varController.WijzigAccommodatiePrijs(AccommodatieId, value, DayOfWeek.Tuesday)
                    Case "Wo."
                        varController.WijzigAccommodatiePrijs(AccommodatieId, value, DayOfWeek.Wednesday)
                    Case "Do."
                        varController.WijzigAccommodatiePrijs(AccommodatieId, value, DayOfWeek.Thursday)
                    Case "Vr."
                        varController.WijzigAccommodatiePrijs(AccommodatieId, value, DayOfWeek.Friday)
                    Case "Za."
                        varController.WijzigAccommodatiePrijs(AccommodatieId, value, DayOfWeek.Saturday)
                    Case "Zo."
                        varController.WijzigAccommodatiePrijs(AccommodatieId, value, DayOfWeek.Sunday)
                End Select
            End If
        End If
    End Sub

End Class
