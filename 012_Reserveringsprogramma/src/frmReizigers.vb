' Runs a dialog for entering the travelers of a reservation in a master-detail grid, with one
' master row per accommodation and its travelers in the detail rows. The public constructor copies
' the reservation's person counts, binds BindingSource1 to the groups from AutoAssignTravelers,
' and limits both date editors to the stay. On load, a name combo is filled with the client's
' earlier travelers; picking one copies its fields into the focused detail row. Detail edits can
' trigger an address lookup by postcode or set Herbereken, and callers read Reizigers after an OK
' result. Option Compare Text makes string "=" comparisons in this file case-insensitive.
Option Compare Text

Imports Garrofen.Dto.Requests
Imports Garrofen.Dto.Responses
Imports Garrofen.Utils.DrawingUtils
Imports System.Text.RegularExpressions
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports Garrofen.Dto.Resources
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Reserveringsprogramma.My.Resources

Public Class frmReizigers
    ''' <summary>
    ''' Flattens the Travelers of every accommodation into one list, keeping accommodation order and
    ''' then traveler order; for example, groups of 2 and 3 travelers give 5. It casts
    ''' BindingSource1.DataSource directly, so it depends on the public constructor having bound a
    ''' List(Of AccommodationWithTravelers).
    ''' </summary>
    Public ReadOnly Property Reizigers As List(Of ReserveringReiziger)
        Get
            Dim i As List(Of AccommodationWithTravelers) = DirectCast(BindingSource1.DataSource, List(Of AccommodationWithTravelers))
            Dim out As New List(Of ReserveringReiziger)
            For Each row As AccommodationWithTravelers In i
                out.AddRange(row.Travelers)
            Next
            Return out
        End Get
    End Property
    ''' <summary>
    ''' Client id, possibly Nothing; Load passes it to FetchReizigers to find earlier travelers.
    ''' </summary>
    Private ReadOnly _klant As Integer?


    ''' <summary>
    ''' InitializeComponent must run before FillComboLanden, because the repository combo it
    ''' configures is created there; the country list is fetched once per dialog.
    ''' </summary>
    Private Sub New(klant As Integer?)
        InitializeComponent()
        _klant = klant
        FillComboLanden(LandLijstController.InstanceGet().FetchAll())
    End Sub
    ''' <summary>
    ''' The combo stores Id as the cell value and shows Landnaam; each country's LandOmschrijving
    ''' entries are joined with ", " into a second column. The popup width of 600 equals the two
    ''' column widths, 200 + 400, scaled the same way. Columns are cleared first so only these two
    ''' appear.
    ''' </summary>
    Private Sub FillComboLanden(landen As List(Of Land))
        RepositoryItemComboBox2.PopupWidth = PixelsToScreen(600)
        RepositoryItemComboBox2.ValueMember = "Id"
        RepositoryItemComboBox2.DisplayMember = "Landnaam"
        RepositoryItemComboBox2.DataSource = landen.Select(Function(l) New With {.Id = l.ID, .Landnaam = l.Landnaam, .Vertalingen = String.Join(", ", l.LandOmschrijving)})

        RepositoryItemComboBox2.Columns.Clear()
        RepositoryItemComboBox2.Columns.Add(New LookUpColumnInfo("Landnaam", PixelsToScreen(200)))
        RepositoryItemComboBox2.Columns.Add(New LookUpColumnInfo("Vertalingen", PixelsToScreen(400)))

    End Sub

    Public Sub New(reserveringcontroller As ReserveringBeheerController)
        Me.New(reserveringcontroller.Reservering.KlantID)
        _klant = reserveringcontroller.Reservering.KlantID
        txtAantalpersonen.EditValue = reserveringcontroller.Reservering.Volwassen
        txtKindAantal.EditValue = reserveringcontroller.Reservering.Kind
        txtBabyAantal.EditValue = reserveringcontroller.Reservering.Baby
        txtSeniorAantal.EditValue = reserveringcontroller.Reservering.Senior
        txtJongereAantal.EditValue = reserveringcontroller.Reservering.Jongeren
        ' Each age category is shown when the settings enable it or when the reservation already
        ' has people in it; for example, settings Kind 0 with reservation Kind 2 still shows the
        ' child field. Label and textbox use the same condition, so they appear together.
        lblKind.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Kind.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Kind.GetValueOrDefault() > 0
        txtKindAantal.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Kind.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Kind.GetValueOrDefault() > 0
        lblJongere.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Jongeren.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Jongeren.GetValueOrDefault() > 0
        txtJongereAantal.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Jongeren.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Jongeren.GetValueOrDefault() > 0
        lblBaby.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Baby.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Baby.GetValueOrDefault() > 0
        txtBabyAantal.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Baby.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Baby.GetValueOrDefault() > 0
        lblSr.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Senior.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Senior.GetValueOrDefault() > 0
        txtSeniorAantal.Visible = InstellingenBeheerController.InstanceGet().GetObservableObject().Senior.GetValueOrDefault() > 0 OrElse reserveringcontroller.Reservering.Senior.GetValueOrDefault() > 0

        ' Reizigers later reads this same list back, so the edits made in the grid are what the
        ' caller receives.
        BindingSource1.DataSource = reserveringcontroller.AutoAssignTravelers()

        ' Assign min and max dates so travelers aren't travelling before/after accommodation
        Dim aankomstdateEdit = UIHelper.GetDateEdit()
        aankomstdateEdit.MinValue = reserveringcontroller.Reservering.Aankomstdatum
        aankomstdateEdit.MaxValue = reserveringcontroller.Reservering.Vertrekdatum

        colAankomst.ColumnEdit = aankomstdateEdit

        ' Departure gets its own editor instance from GetDateEdit, with the same
        ' arrival-to-departure range as the arrival column.
        Dim vertrekDateEdit = UIHelper.GetDateEdit()
        vertrekDateEdit.MinValue = reserveringcontroller.Reservering.Aankomstdatum
        vertrekDateEdit.MaxValue = reserveringcontroller.Reservering.Vertrekdatum

        colVertrek.ColumnEdit = vertrekDateEdit

    End Sub

    ''' <summary>
    ''' Set to True by detail edits of birth date, arrival or departure; this class never resets it,
    ''' so it stays True once any such edit happens.
    ''' </summary>
    Public Property Herbereken As Boolean

    ''' <summary>
    ''' Expanding every master row creates the detail views, which then pass through
    ''' GridControl1_ViewRegistered. BeginUpdate/EndUpdate in Try/Finally keeps the grid from
    ''' repainting once per row and resumes painting even if an expansion throws.
    ''' </summary>
    Private Sub ExpandAll(ByVal view As GridView)
        view.BeginUpdate()
        Try
            For rowHandle As Integer = 0 To view.DataRowCount - 1
                view.SetMasterRowExpanded(rowHandle, True)
            Next rowHandle
        Finally
            view.EndUpdate()
        End Try
        view.RefreshData()
        view.BestFitColumns()

        Refresh()
    End Sub

    ''' <summary>
    ''' Shows edited cells at once in the master and detail grids.
    ''' </summary>
    Private Sub ForceRefresh()
        GridControl1.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Captions are set from UIStrings. The name combo then gets the client's earlier travelers
    ''' without duplicates.
    ''' </summary>
    Private Sub frmAddReiziger_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnAnnuleren.Text = UIStrings.Annuleren
        btnOk.Text = UIStrings.Ok
        Text = UIStrings.ReizigerToevoegen

        Dim namenByGeboortedatum As New List(Of ReserveringReiziger)
        For Each r In ReserveringLijstController.FetchReizigers(_klant)
            ' Two records count as the same person when name (case-insensitive), birth date (a
            ' missing date compares as DateTime.MinValue) and birth year all match. "Jan" and
            ' "JAN" with equal dates and years add one entry; the same name with no date but
            ' different years adds two.
            If Not namenByGeboortedatum.Exists(Function(o) o.Naam = r.Naam AndAlso o.Geboortedatum.GetValueOrDefault() = r.Geboortedatum.GetValueOrDefault() AndAlso o.Geboortejaar = r.Geboortejaar) Then
                RepositoryItemComboBox1.Items.Add(r)
                namenByGeboortedatum.Add(r)
            End If
        Next
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' DialogResult is set before Close so ShowDialog returns OK and the caller knows to read
        ' Reizigers.
        DialogResult = DialogResult.OK

        Close()
    End Sub

    Private Sub btnAnnuleren_Click(sender As Object, e As EventArgs) Handles btnAnnuleren.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Shows only the name when the editor holds a ReserveringReiziger object; any other value is
    ''' shown via CStr, and Nothing shows as an empty string.
    ''' </summary>
    Private Sub txtNaam_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs)
        Dim reiziger As ReserveringReiziger = TryCast(e.Value, ReserveringReiziger)
        If reiziger Is Nothing Then
            e.DisplayText = CStr(If(e.Value, ""))

            Exit Sub
        End If

        e.DisplayText = reiziger.Naam
    End Sub

    Private Sub frmAddReiziger_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Expansion happens on Shown, after the grid is laid out, so best-fit column widths are
        ' measured with the detail rows present.
        ExpandAll(GridView1)
        GridView1.BestFitColumns()
        lblVolw.Text = UIStrings.Volw
        lblKind.Text = UIStrings.Kind
        lblBaby.Text = UIStrings.Baby
        lblJongere.Text = UIStrings.Jongeren
        lblSr.Text = UIStrings.Sr
    End Sub

    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' A Persons edit re-expands the master rows so any detail rows are visible; every edit
        ' then refreshes the data source so both grid levels repaint.
        If e.Column.FieldName = "Persons" Then
            ExpandAll(GridView1)
        End If
        ForceRefresh()
    End Sub

    ''' <summary>
    ''' The combo's value is a whole ReserveringReiziger object from the list filled in Load; typed
    ''' text is a plain string and skips the copy.
    ''' </summary>
    Private Sub RepositoryItemComboBox1_SelectedValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemComboBox1.SelectedValueChanged
        Dim combobox = DirectCast(sender, ComboBoxEdit)
        If combobox.EditValue IsNot Nothing AndAlso TypeOf combobox.EditValue Is ReserveringReiziger Then
            Dim item As ReserveringReiziger = CType(combobox.EditValue, ReserveringReiziger)
            ' The editor's value is replaced with the name so the Naam cell stores a string, not
            ' the traveler object.
            combobox.EditValue = item.Naam
            ' FocusedView is the detail view whose cell opened the combo, so the copy goes to that
            ' view's focused traveler row.
            Dim grid As GridView = DirectCast(GridControl1.FocusedView, GridView)
            ' In DevExpress grids, each SetFocusedRowCellValue raises CellValueChanged, so the
            ' GridView2 handler also runs for copied values such as Postcode or Geboortedatum.
            grid.SetFocusedRowCellValue("Naam", item.Naam)
            grid.SetFocusedRowCellValue("Geboortejaar", item.Geboortejaar)
            grid.SetFocusedRowCellValue("Geboortedatum", item.Geboortedatum)
            grid.SetFocusedRowCellValue("Postcode", item.Postcode)
            grid.SetFocusedRowCellValue("Plaats", item.Plaats)
            grid.SetFocusedRowCellValue("Adres", item.Adres)
            grid.SetFocusedRowCellValue("Land", item.Land)
            grid.SetFocusedRowCellValue("Kenteken", item.Kenteken)
            grid.SetFocusedRowCellValue("IdKaart", item.IdKaart)
            grid.SetFocusedRowCellValue("Email", item.Email)
            grid.SetFocusedRowCellValue("Telefoon", item.Telefoon)
            grid.SetFocusedRowCellValue("Aankomst", item.Aankomst)
            grid.SetFocusedRowCellValue("Vertrek", item.Vertrek)
            grid.SetFocusedRowCellValue("IdKaartType", item.IdKaartType)
            grid.SetFocusedRowCellValue("IdKaartDatum", item.IdKaartDatum)
            grid.SetFocusedRowCellValue("Geslacht", item.Geslacht)


            grid.RefreshData()
        End If

        ForceRefresh()
    End Sub

    ''' <summary>
    ''' Re-applies the localized captions to the focused detail view before the dropdown opens. Only
    ''' the Naam column is checked, so the other named columns must exist whenever Naam does.
    ''' </summary>
    Private Sub RepositoryItemComboBox1_BeforePopup(sender As Object, e As EventArgs) Handles RepositoryItemComboBox1.BeforePopup
        Dim grid As GridView = DirectCast(GridControl1.FocusedView, GridView)
        If grid IsNot Nothing AndAlso grid.Columns("Naam") IsNot Nothing Then
            grid.Columns("Naam").Caption = UIStrings.Naam
            grid.Columns("Geboortedatum").Caption = UIStrings.Geboortedatum
            grid.Columns("Geslacht").Caption = ResourceStrings.GeslachtLabel
            grid.Columns("Postcode").Caption = UIStrings.Postcode
            grid.Columns("Plaats").Caption = UIStrings.Plaats
            grid.Columns("Adres").Caption = UIStrings.Adres
            grid.Columns("Land").Caption = UIStrings.Land
            grid.Columns("Kenteken").Caption = UIStrings.Kenteken
            grid.Columns("Email").Caption = UIStrings.Email
            grid.Columns("Telefoon").Caption = UIStrings.Telefoon
            grid.Columns("Aankomst").Caption = UIStrings.Aankomst
            grid.Columns("Vertrek").Caption = UIStrings.Vertrek
            grid.Columns("IdKaart").Caption = UIStrings.IdKaart
            grid.Columns("IdKaartType").Caption = UIStrings.IdKaartType
            grid.Columns("IdKaartDatum").Caption = UIStrings.IdKaartDatum
        End If
    End Sub

    ''' <summary>
    ''' Runs for each detail view the grid creates, including those from ExpandAll. It sets captions
    ''' and a fixed column order 0 to 14, always shows both scrollbars, and best-fits the widths;
    ''' Geboortejaar gets no position here.
    ''' </summary>
    Private Sub GridControl1_ViewRegistered(sender As Object, e As ViewOperationEventArgs) Handles GridControl1.ViewRegistered
        Dim grid As GridView = DirectCast(e.View, GridView)
        If grid IsNot Nothing AndAlso grid.Columns("Naam") IsNot Nothing Then
            grid.Columns("Naam").Caption = UIStrings.Naam
            grid.Columns("Naam").VisibleIndex = 0
            grid.Columns("Geboortedatum").Caption = UIStrings.Geboortedatum
            grid.Columns("Geboortedatum").VisibleIndex = 1
            grid.Columns("Geslacht").VisibleIndex = 2
            grid.Columns("Geslacht").Caption = ResourceStrings.GeslachtLabel
            grid.Columns("Aankomst").Caption = UIStrings.Aankomst
            grid.Columns("Aankomst").VisibleIndex = 3
            grid.Columns("Vertrek").Caption = UIStrings.Vertrek
            grid.Columns("Vertrek").VisibleIndex = 4
            grid.Columns("Adres").Caption = UIStrings.Adres
            grid.Columns("Adres").VisibleIndex = 5
            grid.Columns("Postcode").Caption = UIStrings.Postcode
            grid.Columns("Postcode").VisibleIndex = 6
            grid.Columns("Plaats").Caption = UIStrings.Plaats
            grid.Columns("Plaats").VisibleIndex = 7
            grid.Columns("Land").Caption = UIStrings.Land
            grid.Columns("Land").VisibleIndex = 8
            grid.Columns("Email").Caption = UIStrings.Email
            grid.Columns("Email").VisibleIndex = 9
            grid.Columns("Telefoon").Caption = UIStrings.Telefoon
            grid.Columns("Telefoon").VisibleIndex = 10
            grid.Columns("IdKaart").Caption = UIStrings.IdKaart
            grid.Columns("IdKaart").VisibleIndex = 11
            grid.Columns("IdKaartType").Caption = UIStrings.IdKaartType
            grid.Columns("IdKaartType").VisibleIndex = 12
            grid.Columns("IdKaartDatum").Caption = UIStrings.IdKaartDatum
            grid.Columns("IdKaartDatum").VisibleIndex = 13
            grid.Columns("Kenteken").Caption = UIStrings.Kenteken
            grid.Columns("Kenteken").VisibleIndex = 14
            grid.HorzScrollVisibility = ScrollVisibility.Always
            grid.VertScrollVisibility = ScrollVisibility.Always
            grid.BestFitColumns()
        End If
    End Sub

    Private Async Sub GridView2_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView2.CellValueChanged
        Dim grid As GridView = DirectCast(sender, GridView)
        ' Postcode lookup: the pattern is unanchored, so it matches four digits not starting with
        ' 0, an optional space and two letters anywhere in the text. "1234 ab" matches; "0123AB"
        ' does not.
        If e.Column.FieldName = "Postcode" Then
            Dim zipcode As String = CStr(e.Value)
            Dim item As GetAdresByPostcodeResponse

            If Regex.IsMatch(zipcode, "[1-9][0-9]{3}\s?[a-zA-Z]{2}") Then
                ' The lookup runs only while Adres is empty, so an address the user already
                ' entered is never overwritten.
                If String.IsNullOrWhiteSpace(CStr(grid.GetRowCellValue(e.RowHandle, "Adres"))) Then
                    ' Spaces are removed before the request, so "1234 AB" is sent as "1234AB".
                    ' After the Await, the handler writes to the row handle captured from e.
                    item = Await GarrofenServices.GetAdresByPostcode(zipcode.Replace(" ", ""))

                    If item.PostcodeArea IsNot Nothing AndAlso item.PostcodeArea.Streets.Any Then
                        ' Only the first street returned is used, and a trailing space is appended
                        ' to both street and city.
                        grid.SetRowCellValue(e.RowHandle, "Adres", item.PostcodeArea.Streets(0) & " ")
                        grid.SetRowCellValue(e.RowHandle, "Plaats", item.PostcodeArea.City.Label & " ")
                        grid.RefreshData()
                    End If
                End If
            End If

        ElseIf e.Column.FieldName = "Geboortedatum" Then
            ' Geboortejaar follows the birth date; for example, 1985-03-12 stores 1985. A
            ' birth-date change, like an arrival or departure change, marks the reservation for
            ' recalculation through Herbereken.
            grid.SetRowCellValue(e.RowHandle, "Geboortejaar", CDate(e.Value).Year)
            grid.RefreshData()

            Herbereken = True
        ElseIf e.Column.FieldName = "Aankomst" Then
            Herbereken = True
        ElseIf e.Column.FieldName = "Vertrek" Then
            Herbereken = True
        End If

        ForceRefresh()
    End Sub
End Class
