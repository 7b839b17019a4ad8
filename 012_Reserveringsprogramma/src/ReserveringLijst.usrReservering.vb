' Shows one accommodation's reservations for a chosen year in two views: date ranges on a Planbord
' and rows in a grid. A read-only editor in the slave panel shows the focused reservation.
' SetAccommodatie, the year bar item and UpdateView notifications from ReserveringLijstController
' all reload data through FillMasterPanel, which feeds both views from one sorted list. Picking a
' range on the board focuses the matching grid row, and focusing a row reads that reservation into
' the editor's controller. Opening goes through the shared OpenItem and OpenByID, which check
' permissions and route statuses 11 and 15 to their own dialogs. Option Compare Text makes the
' Select Case on grid field names case-insensitive.
Option Compare Text

Imports Garrofen.Dto.Enums
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraTreeList.Nodes
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports Garrofen.Dto.Models

Public Class usrReservering
  Inherits MasterSlaveControl
  Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Variabels"
  ''' <summary>
  ''' The list currently shown. The same instance is the grid's data source and supplies the Tag of
  ''' every board range.
  ''' </summary>
  Private varReserveringen As List(Of ReserveringenGroupedView)
  ''' <summary>
  ''' Raised for the duration of the constructor and cleared in its Finally block.
  ''' </summary>
  Private varInViewupdate As Boolean
  Private varControl As usrReserveringEditor
  Private varController As ReserveringBeheerController
  Private varAccommodatie As Accommodatie
  ''' <summary>
  ''' Shared by all instances and created lazily by GetColor, only to look up label colours.
  ''' </summary>
  Private Shared varStorage As SchedulerStorage
  Private varDisableNotify As Boolean
  ''' <summary>
  ''' Guards the one-time creation of varStorage across threads.
  ''' </summary>
  Private Shared varLock As New Object
#End Region

  Sub New()
    Try
      varInViewupdate = True
      InitializeComponent()

      ' Restores the split orientation saved in user settings.
      SplitContainer1.Horizontal = My.Settings.frmResNavHorizontal

      ' observable van masterpanel toevoegen
      ReserveringLijstController.InstanceGet.AddObserver(Me)

      ' The editor is built on this same controller, so each ReadItem call changes what the
      ' read-only editor displays.
      varController = New ReserveringBeheerController
      varControl = New usrReserveringEditor(varController)
      varControl.IsReadOnly = True
      varControl.Dock = DockStyle.Fill
      pnlSlave.Controls.Add(varControl)

      Planbord.Overgang = Overgang.OpDeDag
      Planbord.DrawText = False
      Planbord.ContextMenuStrip = Nothing


      XtraTabPage1.Text = My.Resources.UIStrings.Planbord
      XtraTabPage2.Text = My.Resources.UIStrings.Grid

      ' A saved year of 0 means none was stored yet, so the current year is used. When EditValue
      ' changes, the handler runs SetJaar, but with no accommodation set yet RefreshData loads
      ' nothing.
      If My.Settings.jaar = 0 Then
        BarEditItem2.EditValue = DateTime.Now.Year
      Else
        BarEditItem2.EditValue = My.Settings.jaar
      End If

    Finally
      ' Runs even if initialisation throws, so the flag never stays raised.
      varInViewupdate = False
    End Try
  End Sub

  ''' <summary>
  ''' Moves the board to the new year and reloads. The saved setting is read back from
  ''' Planbord.Year, so it stores the year the board actually holds.
  ''' </summary>
  Private Sub BarEditItem2_EditValueChanged(sender As Object, e As EventArgs) Handles BarEditItem2.EditValueChanged
    SetJaar(CInt(BarEditItem2.EditValue))
    My.Settings.jaar = Me.Jaar
  End Sub

  Public Overrides Sub Delete()
    ' Button2 makes "No" the default answer.
    If XtraMessageBox.Show(Me, My.Resources.UIStrings.WeetUZekerDatUDezeReserveringWiltVerwijder,
                        My.Resources.UIStrings.ReserveringVerwijderen,
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                        MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
      Try
        ' note: Ik denk dat het beter is om een nieuwe controller te gebruiken zodat dat de verwijder actie niet via de hoofdform
        ' allemaal updates triggert?
        varController.Read(varController.GetObservableObject.ID)
        varController.Delete()
      Catch ex As Exception
      End Try
    End If
  End Sub

#Region "Navigatie"

  Public Overrides Sub Eerste()
    GridViewReserveringen.MoveFirst()
  End Sub

  Public Overrides Sub Laatste()
    GridViewReserveringen.MoveLast()
  End Sub

  Public Overrides Sub Vorige()
    GridViewReserveringen.MovePrev()
  End Sub

  Public Overrides Sub Volgende()
    GridViewReserveringen.MoveNext()
  End Sub

  Public Overrides Sub NaarItem(item As Integer)
    GridViewReserveringen.SelectRow(item)
  End Sub

  Public Overrides Function GetRowCount() As Integer
    Return GridViewReserveringen.RowCount
  End Function

  ''' <summary>
  ''' Returns a 1-based position with 0 meaning no selection. For example, a selected row at index 0
  ''' gives 1.
  ''' </summary>
  Public Overrides Function GetActiveRowNumber() As Integer
    If GridViewReserveringen.GetSelectedRows.Length = 0 Then
      Return 0
    Else
      Return GridViewReserveringen.GetSelectedRows()(0) + 1
    End If
  End Function

  ''' <summary>
  ''' The selected row is tried first as a Reservering and then as a ReserveringenGroupedView. Both
  ''' cases open by ID.
  ''' </summary>
  Public Overrides Sub OpenItem()
    If GridViewReserveringen.GetSelectedRows().Length <> 0 Then
      Dim reservering As Reservering = TryCast(GridViewReserveringen.GetRow(GridViewReserveringen.GetSelectedRows(0)), Reservering)
      If reservering IsNot Nothing Then
        OpenItem(reservering.ID, Me.ParentForm)
      Else
        Dim reserveringens As ReserveringenGroupedView = TryCast(GridViewReserveringen.GetRow(GridViewReserveringen.GetSelectedRows(0)), ReserveringenGroupedView)
        If reserveringens IsNot Nothing Then
          OpenItem(reserveringens.ID, Me.ParentForm)
        End If
      End If
    End If
  End Sub

#End Region

#Region "Jaar"

  ''' <summary>
  ''' The year lives only in the Planbord. No separate field is kept.
  ''' </summary>
  Public ReadOnly Property Jaar() As Integer
    Get
      Return Planbord.Year
    End Get
  End Property

  Public Sub SetJaar(jaar As Integer)
    Planbord.Year = jaar
    RefreshData()
  End Sub

  ''' <summary>
  ''' Does nothing until SetAccommodatie has stored an accommodation.
  ''' </summary>
  Private Sub RefreshData()
    If varAccommodatie IsNot Nothing Then
      Dim reserveringen As List(Of ReserveringenGroupedView) = ReserveringLijstController.ReserveringenVoorAccommodatie(varAccommodatie.ID, Me.Jaar)
      FillMasterPanel(reserveringen)
    End If
  End Sub

#End Region

  ''' <summary>
  ''' Stores the accommodation, so later year changes and notifications reload for it. The
  ''' accommodation must not be Nothing, since its ID is read at once. Tab visibility is
  ''' re-evaluated against the "_Reservations" permission on every call.
  ''' </summary>
  Public Sub SetAccommodatie(accommodatie As Accommodatie)
    varAccommodatie = accommodatie

    Dim reserveringen As List(Of ReserveringenGroupedView) = ReserveringLijstController.ReserveringenVoorAccommodatie(accommodatie.ID, Me.Jaar)
    FillMasterPanel(reserveringen)

    If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations") Then
      XtraTabPage1.PageVisible = False
      XtraTabPage2.PageVisible = False
    Else
      XtraTabPage1.PageVisible = True
      XtraTabPage2.PageVisible = True
    End If

  End Sub

  Private Sub FillMasterPanel(reserveringen As List(Of ReserveringenGroupedView))
    varReserveringen = reserveringen

    ' Old ranges are cleared first so that reloads do not stack duplicates on the board.
    Planbord.Ranges.Clear()
    ' Sorts in place by departure date. The sorted list is also the grid's data source, so grid
    ' rows follow the same order.
    varReserveringen.Sort(Function(a, b) a.Vertrekdatum.CompareTo(b.Vertrekdatum))
    For Each reservering As ReserveringenGroupedView In varReserveringen
      ' The view object is kept in Tag so that the draw, select and double-click handlers can cast
      ' back to it.
      Planbord.Ranges.Add(New DateRange(reservering.Aankomstdatum, reservering.Vertrekdatum) With {.Tag = reservering})
    Next

    GridControlReserveringen.DataSource = varReserveringen

    ' Lets the base class refresh navigation state for the new row count.
    MyBase.OnAfterRowCountChanged()
  End Sub

  Private Sub ReadItem(id As Integer)
    varController.Read(id)
  End Sub

#Region "Open..."

  ''' <summary>
  ''' Status 11 opens the final-settlement dialog for the customer and reservation. Status 15 opens
  ''' the collective-invoice dialog. Any other status goes to OpenItem. OpenItem sends only 11 and
  ''' 15 here, so the two methods do not call each other endlessly.
  ''' </summary>
  Public Shared Sub OpenByID(id As Integer, parent As Form)
    If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen") Then Exit Sub
    If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations") Then Exit Sub
    Dim res = ReserveringLijstController.FetchForOpen(id)
    If res.Status = 11 Then
      'Eindafrekening
      Using dlg As New Reserveringsprogramma.frmEindafrekening(res.KlantID, id)
        dlg.ShowDialog()
      End Using
    ElseIf res.Status = 15 Then
      Using dlg As New Reserveringsprogramma.frmVerzamelfactuur
        dlg.Read(res.ID)
        dlg.ShowDialog()
      End Using
    Else
      OpenItem(res.ID, parent)
    End If
  End Sub

  ''' <summary>
  ''' Both permission checks must pass, otherwise nothing opens.
  ''' </summary>
  Public Overloads Shared Sub OpenItem(id As Integer, parent As Form, Optional forceNew As Boolean = False)
    If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen") Then Exit Sub
    If Not GebruikerBeheerController.ActieToegestaanV2("_Reservations") Then Exit Sub
    Dim frm As Reserveringsprogramma.frmReservering
    Dim reserID As Integer = id
    Dim res = ReserveringLijstController.FetchForOpen(id)
    ' reservering met actueel status als Eindafrekening, VerzamelFactuur openen via optie "Open"
    If res.Status = 11 OrElse res.Status = 15 Then
      OpenByID(id, parent)
      Exit Sub
    End If
    ' Unless forceNew is set, an already open reservation form with the same ID is brought forward
    ' instead of opening a second one.
    If Not forceNew Then
      For Each frm_ In My.Application.OpenForms
        frm = TryCast(frm_, Reserveringsprogramma.frmReservering)
        If frm IsNot Nothing AndAlso frm.Id = reserID Then
          frm.BringToFront()
          frm.Activate()
          Exit Sub
        End If
      Next
    End If

    frm = New Reserveringsprogramma.frmReservering()

    ' When opened from another reservation form, that form's controller is passed to Read. From
    ' any other parent, Nothing is passed.
    If TypeOf parent Is Reserveringsprogramma.frmReservering Then
      frm.Read(reserID, CType(parent, frmReservering).varController)
    Else
      frm.Read(reserID, Nothing)
    End If

    ' The new form is centred on the parent and owned by it.
    frm.StartPosition = FormStartPosition.CenterParent
    frm.Owner = parent
    frm.Show()
    frm.BringToFront()
  End Sub

#End Region

  ''' <summary>
  ''' The observable list and the arguments are ignored. Data is always fetched again for the
  ''' current accommodation and year.
  ''' </summary>
  Public Sub UpdateView(observable As List(Of ReserveringLijstItem), viewUpdateArgs As ViewUpdateArgs) Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).UpdateView
    If varAccommodatie IsNot Nothing Then
      Dim reserveringen As List(Of ReserveringenGroupedView) = ReserveringLijstController.ReserveringenVoorAccommodatie(varAccommodatie.ID, Me.Jaar)
      FillMasterPanel(reserveringen)

      ' Re-applies the reservation held by the editor's controller so the editor stays in step
      ' with the reload.
      If varController.GetObservableObject IsNot Nothing Then
        varController.SetReservering(varController.GetObservableObject)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Every time the data source changes, columns are placed in a fixed order with localised
  ''' captions. Money columns get the currency editor, and any unlisted field is hidden. Text
  ''' comparison lets "TotaalInclusiefBtw" match the property Totaalinclusiefbtw.
  ''' </summary>
  Private Sub GridViewReserveringen_DataSourceChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridViewReserveringen.DataSourceChanged
    For Each column As GridColumn In GridViewReserveringen.Columns
      With column
        Select Case .FieldName
          Case "KlantRecord"
            .VisibleIndex = 0
            .Caption = My.Resources.UIStrings.Klant
          Case "Aankomstdatum"
            .VisibleIndex = 1
            .Caption = My.Resources.UIStrings.Aankomstdatum
          Case "Vertrekdatum"
            .VisibleIndex = 2
            .Caption = My.Resources.UIStrings.Vertrekdatum
          Case "Nummer"
            .VisibleIndex = 3
            .Caption = My.Resources.UIStrings.Nummer
          Case "Personen"
            .VisibleIndex = 4
            .Caption = My.Resources.UIStrings.Personen
          Case "TotaalInclusiefBtw"
            .VisibleIndex = 5
            .ColumnEdit = UIHelper.getCurrencyCalcEdit
            .Caption = My.Resources.UIStrings.TotaalInclBtw
          Case "TotaalBtw"
            .VisibleIndex = 6
            .ColumnEdit = UIHelper.getCurrencyCalcEdit
            .Caption = My.Resources.UIStrings.TotaalBtw
          Case "TotaalExclusiefBtw"
            .VisibleIndex = 7
            .ColumnEdit = UIHelper.getCurrencyCalcEdit
            .Caption = My.Resources.UIStrings.TotaalExclBtw
          Case "Betaald"
            .VisibleIndex = 8
            .ColumnEdit = UIHelper.getCurrencyCalcEdit
            .Caption = My.Resources.UIStrings.Betaald
          Case "Openstaand"
            .VisibleIndex = 9
            .ColumnEdit = UIHelper.getCurrencyCalcEdit
            .Caption = My.Resources.UIStrings.Openstaand
          Case "Datum"
            .VisibleIndex = 10
            .Caption = My.Resources.UIStrings.Datum
          Case "Vervaldatum"
            .VisibleIndex = 11
            .Caption = My.Resources.UIStrings.Vervaldatum
          Case "Factuurnummer"
            .VisibleIndex = 12
            .Caption = My.Resources.UIStrings.Factuurnummer
          Case Else
            column.Visible = False
        End Select
      End With
    Next
  End Sub

  Private Sub gridReserveringen_AfterRowActivate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridViewReserveringen.FocusedRowChanged
    ' Negative handles are not data rows, so they neither load the editor nor notify the base
    ' class.
    If e.FocusedRowHandle >= 0 Then
      Dim reservering As ReserveringenGroupedView = CType(GridViewReserveringen.GetRow(e.FocusedRowHandle), ReserveringenGroupedView)
      If reservering IsNot Nothing Then
        ReadItem(reservering.ID)
      End If
      MyBase.OnAfterActiveRowChanged()
    End If
  End Sub

  Private Sub Planbord_AfterDateRangeSelected(sender As Object, e As DateRangeEventArgs) Handles Planbord.AfterDateRangeSelected
    ' Finds the grid row with the range's reservation ID by a linear scan and focuses the first
    ' match. Focusing the row then loads the editor through FocusedRowChanged.
    Dim itemID As Integer = CType(Planbord.Ranges(e.Index).Tag, ReserveringenGroupedView).ID
    For i As Integer = 0 To GridViewReserveringen.RowCount - 1
      If CInt(GridViewReserveringen.GetRowCellValue(i, "ID")) = itemID Then
        GridViewReserveringen.FocusedRowHandle = i
        Exit For
      End If
    Next
  End Sub

  Private Sub UltraGrid1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridViewReserveringen.KeyUp
    ' Enter opens the focused row, but only when a data row is focused.
    If Me.GridViewReserveringen.FocusedRowHandle >= 0 Then
      If e.KeyCode = Keys.Enter Then
        OpenItem(CType(GridViewReserveringen.GetRow(GridViewReserveringen.FocusedRowHandle), ReserveringenGroupedView).ID, Me.ParentForm)
      End If
    End If
  End Sub

  Private Sub gridReserveringen_DoubleClickRow(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowClickEventArgs) Handles GridViewReserveringen.RowClick
    ' RowClick reports the click count, so a count of 2 is treated as a double click.
    If e.Clicks = 2 Then
      OpenItem(CType(GridViewReserveringen.GetRow(e.RowHandle), ReserveringenGroupedView).ID, Me.ParentForm)
    End If
  End Sub

  ''' <summary>
  ''' Adding a range on the board opens a new reservation form prefilled with this accommodation and
  ''' the dragged dates. Setting Cancel stops the board from adding the range itself.
  ''' </summary>
  Private Sub Planbord_BeforeDateRangeAdded(sender As Object, e As DateRangeEventArgs) Handles Planbord.BeforeDateRangeAdded
    Dim frmRes As New Reserveringsprogramma.frmReservering
    frmRes.StartPosition = FormStartPosition.CenterParent
    frmRes.Show()
    frmRes.Create(varAccommodatie.ID, e.Range.StartDate, e.Range.EndDate, varAccommodatie.IsObject, Nothing)
    e.Cancel = True
  End Sub

  Private Sub Planbord_CustomDrawCell(sender As Object, e As CustomDrawCellArgs) Handles Planbord.CustomDrawCell
    'Dat als reserveringsaanvaardersdatum groter is dan maak de cell 1 kleur doner
    If My.Settings.ReserveringenVanaf > e.CurrentDate Then
      e.CellColor = Color.Gray
    End If
  End Sub

  Private Shared Function GetColor(ByVal labelId As Integer) As Color
    ' Fast path once the storage exists. Otherwise the storage is created under the lock, with a
    ' second check so only one instance is ever made.
    If varStorage IsNot Nothing Then Return varStorage.GetLabelColor(labelId)
    SyncLock varLock
      If varStorage Is Nothing Then
        varStorage = New SchedulerStorage()
      End If
    End SyncLock
    Return varStorage.GetLabelColor(labelId)
  End Function

  Private Sub Planbord_CustomDrawRange(sender As Object, e As CustomDrawRangeArgs) Handles Planbord.CustomDrawRange
    Dim value As Color
    Dim res = DirectCast(e.Range.Tag, ReserveringenGroupedView)
    ' Picks a label colour from payment and invoice state. Unpaid and invoiced gives 1, unpaid and
    ' not invoiced gives 4, paid and invoiced gives 3, paid and not invoiced gives 2. For example,
    ' a total of 500 with 200 paid and an invoice number gives label 1. Payments equal to or above
    ' the total count as paid.
    If res.Totaalinclusiefbtw > res.Betaald Then
      If res.Factuurnummer.HasValue Then
        value = GetColor(1)
      Else
        value = GetColor(4)
      End If
    Else
      If res.Factuurnummer.HasValue Then
        value = GetColor(3)
      Else
        value = GetColor(2)
      End If
    End If
    e.Color = value
  End Sub

  Private Sub Planbord_DateRangeDoubleClick(sender As Object, e As DateRangeEventArgs) Handles Planbord.DateRangeDoubleClick
    ' Loads the reservation into the editor before opening its form.
    ReadItem(CType(e.Range.Tag, ReserveringenGroupedView).ID)
    OpenItem(CType(e.Range.Tag, ReserveringenGroupedView).ID, Me.ParentForm)
  End Sub

#Region "IObserver"
  ''' <summary>
  ''' Only stores the value in varDisableNotify. No code in this control reads it.
  ''' </summary>
  Public Property DisableNotify As Boolean Implements IObserver(Of List(Of ReserveringLijstItem), ViewUpdateArgs).DisableNotify
    Get
      Return varDisableNotify
    End Get
    Set(value As Boolean)
      varDisableNotify = value
    End Set
  End Property

#End Region

End Class
