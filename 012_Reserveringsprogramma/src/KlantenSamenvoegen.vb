' Finds groups of matching customers and merges them. The grid groups every loaded customer on a
' hidden key built from the fields whose checkboxes are ticked, so customers with equal values
' land in one group. Groups with more than one customer are expanded and shown white, single ones
' stay collapsed and grey, and two buttons move the focus between multi-customer groups. On
' confirmation each multi-customer group is passed to KlantLijstController.MergeKlanten, and the
' resulting merge actions are shown in a report preview. Several methods walk group rows by their
' negative handles, -1, -2 and so on, from the top down.
Option Compare Text

Imports DevExpress.XtraGrid.Views.Grid
Imports Garrofen.Data
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils
Imports System.Collections.Generic
Imports System.Linq
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Rows
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data

Public Class KlantenSamenvoegen
    Inherits XtraForm

    Sub New()
        Me.InitializeComponent()
        ' Loads only customers whose KlantType is 0 and whose IsDeleted has no value. ToList
        ' enumerates the query into a list before the unit of work is disposed at End Using.
        ' Assigning DataSource raises DataSourceChanged, which builds the key column.
        Using u As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Me.gridRelaties.DataSource = u.Klant.FindWhere(Function(k) k.KlantType.HasValue AndAlso k.KlantType.Value = 0 AndAlso k.IsDeleted Is Nothing).ToList()
        End Using

        Me.gpSamenvoegenWanneer.Text = My.Resources.UIStrings.SamenvoegRegels
        Me.chkHoofdletterGevoelig.Properties.Caption = My.Resources.UIStrings.Hoofdlettergevoelig
        Me.chkRekeningnummer.Properties.Caption = My.Resources.UIStrings.Rekeningnummer
        Me.chkRekeninghouder.Properties.Caption = My.Resources.UIStrings.Rekeninghouder
        Me.chkEmail.Properties.Caption = My.Resources.UIStrings.Email
        Me.chkFax.Properties.Caption = My.Resources.UIStrings.Fax
        ' The second phone checkbox reuses the Telefoon caption with " 2" appended.
        Me.chkTelefoon2.Properties.Caption = $"{My.Resources.UIStrings.Telefoon} 2"
        Me.chkTelefoon.Properties.Caption = My.Resources.UIStrings.Telefoon
        Me.chkLand.Properties.Caption = My.Resources.UIStrings.Land
        Me.chkBtwnummer.Properties.Caption = My.Resources.UIStrings.BtwNummer
        Me.chkPlaats.Properties.Caption = My.Resources.UIStrings.Plaats
        Me.chkPostcode.Properties.Caption = My.Resources.UIStrings.Postcode
        Me.chkAdres.Properties.Caption = My.Resources.UIStrings.Adres
        Me.chkNaam.Properties.Caption = My.Resources.UIStrings.Naam
        Me.btnAnnuleren.Text = My.Resources.UIStrings.Annuleren
        Me.btnSamenvoegen.Text = My.Resources.UIStrings.Samenvoegen
        Me.Text = My.Resources.UIStrings.KlantenSamenvoegen
    End Sub

    ''' <summary>
    ''' Supplies the hidden group key. For each ticked checkbox, in a fixed order, the row's value
    ''' and a space are appended, so two customers share a group only when every ticked field
    ''' matches. Example with Naam and Plaats ticked and case sensitivity off: Contactpersoon
    ''' "Jansen" and Woonplaats "Utrecht" give "jansen utrecht ". If nothing is ticked, every row
    ''' gets an empty key and all rows fall into one group.
    ''' </summary>
    Private Sub gridViewRelaties_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles gridViewRelaties.CustomUnboundColumnData
        If e.Column.FieldName = "GroupByRelatieColumn" Then
            If e.IsGetData Then
                Dim k = CType(e.Row, Garrofen.Data.Models.Klant)
                Dim s = ""
                ' A blank or whitespace-only field is replaced by a new GUID, so two customers
                ' that both lack a value do not match on that field.
                If Me.chkNaam.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Contactpersoon), Guid.NewGuid.ToString, k.Contactpersoon) & " "
                If Me.chkAdres.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Adres), Guid.NewGuid.ToString, k.Adres) & " "
                If Me.chkPostcode.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Postcode), Guid.NewGuid.ToString, k.Postcode) & " "
                If Me.chkPlaats.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Woonplaats), Guid.NewGuid.ToString, k.Woonplaats) & " "
                If Me.chkLand.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Land.ToString), Guid.NewGuid.ToString, k.Land.ToString) & " "
                If Me.chkTelefoon.Checked Then s &= If(String.IsNullOrWhiteSpace(k.TelefoonThuis), Guid.NewGuid.ToString, k.TelefoonThuis) & " "
                If Me.chkTelefoon2.Checked Then s &= If(String.IsNullOrWhiteSpace(k.TelefoonMobiel), Guid.NewGuid.ToString, k.TelefoonMobiel) & " "
                If Me.chkFax.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Fax), Guid.NewGuid.ToString, k.Fax) & " "
                If Me.chkEmail.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Email), Guid.NewGuid.ToString, k.Email) & " "
                If Me.chkRekeninghouder.Checked Then s &= If(String.IsNullOrWhiteSpace(k.NaamRekeninghouder), Guid.NewGuid.ToString, k.NaamRekeninghouder) & " "
                If Me.chkRekeningnummer.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Bankrekeningnummer), Guid.NewGuid.ToString, k.Bankrekeningnummer) & " "
                If Me.chkBtwnummer.Checked Then s &= If(String.IsNullOrWhiteSpace(k.Btwnr), Guid.NewGuid.ToString, k.Btwnr) & " "
                ' Lowercasing the whole key is what makes grouping ignore case. The grid compares
                ' the key values itself, so Option Compare Text does not apply here.
                If Not Me.chkHoofdletterGevoelig.Checked Then
                    s = s.ToLower()
                End If
                e.Value = s
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when the constructor assigns the customer list. It keeps and orders the known Klant
    ''' columns, removes every other column, then adds the hidden key column and groups by it.
    ''' </summary>
    Private Sub gridViewRelaties_DataSourceChanged(sender As Object, e As EventArgs) Handles gridViewRelaties.DataSourceChanged
        'Configure the known columns, remove the others
        For i = Me.gridViewRelaties.Columns.Count - 1 To 0 Step -1
            ' Columns are visited from the last index down, so RemoveAt in Case Else does not
            ' shift columns that have not been visited yet.
            Dim c = Me.gridViewRelaties.Columns(i)
            ' Under Option Compare Text these Case labels match field names regardless of case, so
            ' "BankrekeningNummer" still keeps the Bankrekeningnummer column.
            Select Case c.FieldName
                Case "Code"
                    c.VisibleIndex = 0
                    c.Caption = My.Resources.UIStrings.Nummer
                    ' Filtering and grouping use the display text, and the auto filter row matches
                    ' by substring. The columns below repeat this setup.
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "Contactpersoon"
                    c.VisibleIndex = 1
                    c.Caption = My.Resources.UIStrings.Contactpersoon
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "Adres"
                    c.VisibleIndex = 4
                    c.Caption = My.Resources.UIStrings.Adres
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "Postcode"
                    c.VisibleIndex = 6
                    c.Caption = My.Resources.UIStrings.Postcode
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "Woonplaats"
                    c.VisibleIndex = 7
                    c.Caption = My.Resources.UIStrings.Plaats
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "Land"
                    c.VisibleIndex = 8
                    c.Caption = My.Resources.UIStrings.Land
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "TelefoonThuis"
                    c.VisibleIndex = 9
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                    c.Caption = My.Resources.UIStrings.Telefoon
                Case "TelefoonMobiel"
                    c.VisibleIndex = 10
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                    c.Caption = My.Resources.UIStrings.Mobiel
                Case "Fax"
                    c.VisibleIndex = 11
                    c.Caption = My.Resources.UIStrings.Fax
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "Email"
                    c.VisibleIndex = 12
                    c.Caption = My.Resources.UIStrings.Email
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "NaamRekeninghouder"
                    c.VisibleIndex = 13
                    c.Caption = My.Resources.UIStrings.Rekeninghouder
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                Case "BankrekeningNummer"
                    c.VisibleIndex = 14
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                    c.Caption = My.Resources.UIStrings.Rekeningnummer
                Case "Btwnr"
                    c.VisibleIndex = 15
                    c.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
                    c.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                    c.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.DisplayText
                    c.Caption = My.Resources.UIStrings.BtwNummer
                Case Else
                    Me.gridViewRelaties.Columns.RemoveAt(i)
            End Select
        Next

        'Add groupby column
        Dim groupColumn As GridColumn = Me.gridViewRelaties.Columns.Add()
        ' CustomUnboundColumnData supplies values only for this field name.
        groupColumn.FieldName = "GroupByRelatieColumn"
        groupColumn.OptionsColumn.ShowCaption = False
        groupColumn.OptionsColumn.AllowShowHide = False
        groupColumn.Visible = True
        ' As an unbound string column, its values come only from CustomUnboundColumnData.
        groupColumn.UnboundType = DevExpress.Data.UnboundColumnType.String
        groupColumn.VisibleIndex = 0
        groupColumn.SortMode = DevExpress.XtraGrid.ColumnSortMode.Custom

        'Group by column
        groupColumn.Group()
    End Sub

    ''' <summary>
    ''' All checkboxes share this handler. Refreshing the data source makes the grid ask for the key
    ''' again under the new checkbox states and regroup, after which only multi-customer groups are
    ''' expanded again.
    ''' </summary>
    Private Sub chkHoofdletterGevoelig_CheckedChanged(sender As Object, e As EventArgs) Handles chkHoofdletterGevoelig.CheckedChanged, chkTelefoon2.CheckedChanged, chkTelefoon.CheckedChanged, chkRekeningnummer.CheckedChanged, chkRekeninghouder.CheckedChanged, chkPostcode.CheckedChanged, chkPlaats.CheckedChanged, chkNaam.CheckedChanged, chkLand.CheckedChanged, chkFax.CheckedChanged, chkEmail.CheckedChanged, chkBtwnummer.CheckedChanged, chkAdres.CheckedChanged
        Me.gridRelaties.RefreshDataSource()
        ExpandGroupRowsWithMoreItems()
    End Sub

    ''' <summary>
    ''' Also expands the groups again after grouping the grid performs on its own, such as when the
    ''' key column is first grouped.
    ''' </summary>
    Private Sub gridViewRelaties_EndGrouping(sender As Object, e As EventArgs) Handles gridViewRelaties.EndGrouping
        ExpandGroupRowsWithMoreItems()
    End Sub

    ''' <summary>
    ''' Collapses everything, then expands only groups with more than one child. Group row handles
    ''' run -1, -2, … from the top, so the loop steps down by one until it reaches a handle that is
    ''' not a valid group row. It ends with the first group row focused and scrolled into view.
    ''' </summary>
    Private Sub ExpandGroupRowsWithMoreItems()
        Me.gridViewRelaties.CollapseAllGroups()
        Dim enumerateRowHandle As Integer = -1
        While (Me.gridViewRelaties.IsGroupRow(enumerateRowHandle) AndAlso Me.gridViewRelaties.IsValidRowHandle(enumerateRowHandle))
            ' A group holding two customers is expanded; a group holding one stays collapsed.
            If Me.gridViewRelaties.GetChildRowCount(enumerateRowHandle) > 1 Then
                Me.gridViewRelaties.ExpandGroupRow(enumerateRowHandle)
            End If
            enumerateRowHandle -= 1
        End While
        Me.gridViewRelaties.FocusedRowHandle = -1
        Me.gridViewRelaties.MakeRowVisible(-1)
    End Sub

    ''' <summary>
    ''' Merges every multi-customer group after confirmation. Nothing is written here directly: each
    ''' group's customers go to KlantLijstController.MergeKlanten, and the MergeAction items it
    ''' returns are collected into one list for the report.
    ''' </summary>
    Private Sub btnSamenvoegen_Click(sender As Object, e As EventArgs) Handles btnSamenvoegen.Click
        Dim h = DevExpress.XtraEditors.XtraMessageBox.Show(Me, My.Resources.UIStrings.WiltUDeKlantenSamenvoegenDezeActieIsNietMe, My.Resources.UIStrings.KlantenSamenvoegen, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        ' Any answer other than No continues; with YesNo buttons, that means Yes.
        If h <> DialogResult.No Then
            Dim actions As New List(Of MergeAction)
            Dim groupRowHandle As Integer = -1
            ' Walks group rows from handle -1 downward and stops at the first handle that is not a
            ' group row.
            While (Me.gridViewRelaties.IsGroupRow(groupRowHandle))
                ' Single-customer groups are skipped, so MergeKlanten is called only for groups of
                ' two or more.
                If Me.gridViewRelaties.GetChildRowCount(groupRowHandle) > 1 Then
                    Dim childRows As New List(Of Garrofen.Data.Models.Klant)
                    getChildRows(Me.gridViewRelaties, groupRowHandle, childRows)
                    actions.AddRange(KlantLijstController.MergeKlanten(childRows))
                End If
                groupRowHandle -= 1
            End While

            'PRINT
            Using samenvoegActies As New SamenvoegActies()
                samenvoegActies.DataSource = actions
                samenvoegActies.CreateDocument()
                Using helper As New DevExpress.XtraReports.UI.ReportPrintTool(samenvoegActies, False)
                    ' The preview window has its quick access toolbar hidden and a blank 32x32
                    ' bitmap as its application icon.
                    helper.PreviewRibbonForm.RibbonControl.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
                    helper.PreviewRibbonForm.RibbonControl.ApplicationIcon = New Bitmap(32, 32)
                    helper.PreviewRibbonForm.AllowFormGlass = DevExpress.Utils.DefaultBoolean.False
                    helper.ShowRibbonPreviewDialog()
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Collects the data rows under a group into childRows, recursing into nested group rows, and
    ''' skips rows already in the list. A handle that is not a group row adds nothing. With the
    ''' single grouping level set up in this form, the children are data rows directly.
    ''' </summary>
    Public Sub getChildRows(ByVal View As GridView, ByVal groupRowHandle As Integer, ByVal childRows As List(Of Garrofen.Data.Models.Klant))
        ' Get child rows of a group row and add it to "childRows"
        If View.IsGroupRow(groupRowHandle) Then
            For i = 0 To View.GetChildRowCount(groupRowHandle) - 1
                Dim childRowHandle As Integer = View.GetChildRowHandle(groupRowHandle, i)
                ' If the child row is also a group row, get the child rows of the subgroup
                If View.IsGroupRow(childRowHandle) Then
                    getChildRows(View, childRowHandle, childRows)
                Else
                    ' Otherwise, add the child row to the list if it is not in the list yet
                    Dim rw = View.GetRow(childRowHandle)
                    If Not childRows.Contains(rw) Then
                        childRows.Add(rw)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub gridViewRelaties_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles gridViewRelaties.PopupMenuShowing
        ' Clearing the menu stops the grid from showing a context menu, so the grouping cannot be
        ' changed through a column or group menu.
        e.Menu = Nothing
    End Sub

    ''' <summary>
    ''' Colours group rows: white for groups with more than one customer and dark grey for groups of
    ''' one. Data rows keep their default style.
    ''' </summary>
    Private Sub gridViewRelaties_RowStyle(sender As Object, e As RowStyleEventArgs) Handles gridViewRelaties.RowStyle
        If Me.gridViewRelaties.IsGroupRow(e.RowHandle) AndAlso Me.gridViewRelaties.IsValidRowHandle(e.RowHandle) Then
            If Me.gridViewRelaties.GetChildRowCount(e.RowHandle) > 1 Then
                e.Appearance.BackColor = Color.White
            Else
                e.Appearance.BackColor = Color.DarkGray
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves focus to the next multi-customer group below the current position.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        SelectNextGroupRow()
    End Sub

    ''' <summary>
    ''' Works in group row handles. A focused data row (handle 0 or higher) is replaced by its
    ''' parent group, then the handle is lowered by one so the search starts at the group below.
    ''' Example: focus on a customer in group -3 starts the search at -4, then -5, and so on. If
    ''' there is no further multi-customer group, the focus stays where it was.
    ''' </summary>
    Private Sub SelectNextGroupRow()
        Dim rowHandle As Integer = Me.gridViewRelaties.FocusedRowHandle
        If rowHandle >= 0 Then
            rowHandle = Me.gridViewRelaties.GetParentRowHandle(rowHandle)
        End If
        If rowHandle < 0 Then
            rowHandle -= 1
        End If

        While Me.gridViewRelaties.IsGroupRow(rowHandle) AndAlso Me.gridViewRelaties.IsValidRowHandle(rowHandle)
            If Me.gridViewRelaties.GetChildRowCount(rowHandle) > 1 Then
                Me.gridViewRelaties.FocusedRowHandle = rowHandle
                Me.gridViewRelaties.MakeRowVisible(rowHandle)
                Exit Sub
            End If

            rowHandle -= 1
        End While
    End Sub

    ''' <summary>
    ''' Mirror of SelectNextGroupRow that raises the handle to search upward for the previous
    ''' multi-customer group. Example: from group -3 it tries -2, then -1. Handle 0 is a data row,
    ''' not a group row, so the loop ends there without moving focus.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim rowHandle As Integer = Me.gridViewRelaties.FocusedRowHandle
        If rowHandle >= 0 Then
            rowHandle = Me.gridViewRelaties.GetParentRowHandle(rowHandle)
        End If
        If rowHandle < 0 Then
            rowHandle += 1
        End If

        While Me.gridViewRelaties.IsGroupRow(rowHandle) AndAlso Me.gridViewRelaties.IsValidRowHandle(rowHandle)
            If Me.gridViewRelaties.GetChildRowCount(rowHandle) > 1 Then
                Me.gridViewRelaties.FocusedRowHandle = rowHandle
                Me.gridViewRelaties.MakeRowVisible(rowHandle)
                Exit Sub
            End If

            rowHandle += 1
        End While
    End Sub

    ''' <summary>
    ''' Holds the same customer fields that the group key reads, with Land typed as Integer.
    ''' </summary>
    Public Class KlantDTO
        Public Property Contactpersoon As String
        Public Property Adres As String
        Public Property Postcode As String
        Public Property Woonplaats As String
        Public Property Land As Integer
        Public Property TelefoonThuis As String
        Public Property TelefoonMobiel As String
        Public Property Fax As String
        Public Property Email As String
        Public Property NaamRekeninghouder As String
        Public Property Bankrekeningnummer As String
        Public Property Btwnr As String
    End Class

End Class
