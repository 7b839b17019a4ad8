' A user control for editing a rate plan through a RateplanBeheerController, which it registers
' with as an observer of Rateplan updates. Setup localizes every caption, fills the payment combos
' and the three weekday checklists, and builds one description tab per language. The cost grid
' keeps only its CostID column and gives it a lookup editor each time the grid's data source
' changes. Edits to that column go to the controller by data-source row index. IsReadOnly walks
' the control tree to lock editors and disable everything else.
Option Compare Text
Imports Garrofen
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class usrRateplanEditor
    Inherits DevExpress.XtraEditors.XtraUserControl
    Implements IObserver(Of Rateplan, ViewUpdateArgs)

    ''' <summary>
    ''' Reached only through the public constructor's Me.New. Both flags stay raised for the whole
    ''' setup, and the Finally block lowers them even when a step throws.
    ''' </summary>
    Private Sub New()
        Try
            varInInit = True
            varInViewUpdate = True
            InitializeComponent()
            btnAfbeeldingToevoegen.ImageOptions.Image = My.Resources.add2
            btnAfbeeldingVerwijderen.ImageOptions.Image = My.Resources.delete2
            btnAfbeeldingWijzigen.ImageOptions.Image = My.Resources.edit

            ' The language tabs are built first because GenerateLandenTabs moves both description
            ' panels into the selected tab pages, and the panels are then docked and made
            ' transparent there.
            GenerateLandenTabs(TaalLijstController.InstanceGet.FetchAll)
            OmschrijvingenPanel.Dock = DockStyle.Fill
            OmschrijvingenPanel.BackColor = Color.Transparent
            PanelOnlineOmschrijving.Dock = DockStyle.Fill
            PanelOnlineOmschrijving.BackColor = Color.Transparent

            ' manuel taalaanpassingen
            LabelNaam.Text = My.Resources.UIStrings.Naam1
            tabTalen.Text = My.Resources.UIStrings.Omschrijving
            tabOnline.Text = My.Resources.UIStrings.OnlineBeschrijving

            LabelControl2.Text = Dto.Resources.ResourceStrings.Allowance
            chkToeslagIsPercentage.Text = Dto.Resources.ResourceStrings.AllowanceIsPercentage
            LabelControl5.Text = Dto.Resources.ResourceStrings.StartsOn
            LabelControl6.Text = Dto.Resources.ResourceStrings.EndsOn
            LabelControl19.Text = Dto.Resources.ResourceStrings.RateCode
            chkBeschikbaarEigenWebsite.Text = Dto.Resources.ResourceStrings.AvailableOnOwnWebsite
            LabelControl1.Text = Dto.Resources.ResourceStrings.DateSelectionIsNotUsedWithChannelManagers
            LabelOmschrijving.Text = Dto.Resources.ResourceStrings.Description
            PictureEdit1.Text = Dto.Resources.ResourceStrings.Image
            tabAfbeelding.Text = Dto.Resources.ResourceStrings.Image
            chkOnlineBeschikbaar.Text = My.Resources.UIStrings.OnlineBoekbaar
            lblNachtenVooraf.Text = Dto.Resources.ResourceStrings.NightsBefore
            chkCanCombine.Text = Dto.Resources.ResourceStrings.CanCombineRatplan
            btnAfbeeldingLaden.Text = Dto.Resources.ResourceStrings.Load
            SimpleButton1.Text = Dto.Resources.ResourceStrings.Delete

            tabPrijzen.Text = Dto.Resources.ResourceStrings.Prices
            XtraTabPage2.Text = Dto.Resources.ResourceStrings.SpecificConditions

            GroupControl1.Text = Dto.Resources.ResourceStrings.Deposit
            LabelControl21.Text = Dto.Resources.ResourceStrings.DepositPercentage
            LabelControl23.Text = Dto.Resources.ResourceStrings.OfTotalDuePayment
            LabelControl20.Text = Dto.Resources.ResourceStrings.Deposit
            LabelControl32.Text = Dto.Resources.ResourceStrings.Payment
            LabelControl22.Text = Dto.Resources.ResourceStrings.Days
            LabelControl31.Text = Dto.Resources.ResourceStrings.Days

            ' Both payment-date combos get the same four entries in the same order, so a given
            ' index names the same kind of date in either one.
            cmbBetalingDatum.Properties.Items.AddRange({Dto.Resources.ResourceStrings.ArrivalDate,
                Dto.Resources.ResourceStrings.DepartureDate,
                Dto.Resources.ResourceStrings.DateOfBooking,
                My.Resources.UIStrings.Bevestigingsdatum})
            cmbAanbetalingDatum.Properties.Items.AddRange({Dto.Resources.ResourceStrings.ArrivalDate,
                Dto.Resources.ResourceStrings.DepartureDate,
                Dto.Resources.ResourceStrings.DateOfBooking,
                My.Resources.UIStrings.Bevestigingsdatum})
            ' The before/after combos pair with the day-count labels and the date combos above
            ' them.
            cmbAanbetalingVoorNa.Properties.Items.AddRange({Dto.Resources.ResourceStrings.Before,
                Dto.Resources.ResourceStrings.After})
            cmbBetalingVoorNa.Properties.Items.AddRange({Dto.Resources.ResourceStrings.Before,
                Dto.Resources.ResourceStrings.After})

            ' The Booking.com tab is shown only when the licence has that module active.
            tabBookingCom.PageVisible = LicentiecodeController.IsModuleActive(GarrofenModule.BookingCom)
            tabPrice.PageVisible = True

            ' Each weekday's value is its own power of two, from Monday 1 to Sunday 64, so any set
            ' of checked days maps to a distinct sum; Monday plus Friday gives 1 + 16 = 17.
            chkActiefOp.Items.AddRange({New CheckedListBoxItem("1", Dto.Resources.ResourceStrings.Monday), New CheckedListBoxItem("2", Dto.Resources.ResourceStrings.Tuesday), New CheckedListBoxItem("4", Dto.Resources.ResourceStrings.Wednesday), New CheckedListBoxItem("8", Dto.Resources.ResourceStrings.Thursday), New CheckedListBoxItem("16", Dto.Resources.ResourceStrings.Friday), New CheckedListBoxItem("32", Dto.Resources.ResourceStrings.Saturday), New CheckedListBoxItem("64", Dto.Resources.ResourceStrings.Sunday)})
            chkAankomstdagen.Items.AddRange({New CheckedListBoxItem("1", Dto.Resources.ResourceStrings.Monday), New CheckedListBoxItem("2", Dto.Resources.ResourceStrings.Tuesday), New CheckedListBoxItem("4", Dto.Resources.ResourceStrings.Wednesday), New CheckedListBoxItem("8", Dto.Resources.ResourceStrings.Thursday), New CheckedListBoxItem("16", Dto.Resources.ResourceStrings.Friday), New CheckedListBoxItem("32", Dto.Resources.ResourceStrings.Saturday), New CheckedListBoxItem("64", Dto.Resources.ResourceStrings.Sunday)})
            chkVertrekDagen.Items.AddRange({New CheckedListBoxItem("1", Dto.Resources.ResourceStrings.Monday), New CheckedListBoxItem("2", Dto.Resources.ResourceStrings.Tuesday), New CheckedListBoxItem("4", Dto.Resources.ResourceStrings.Wednesday), New CheckedListBoxItem("8", Dto.Resources.ResourceStrings.Thursday), New CheckedListBoxItem("16", Dto.Resources.ResourceStrings.Friday), New CheckedListBoxItem("32", Dto.Resources.ResourceStrings.Saturday), New CheckedListBoxItem("64", Dto.Resources.ResourceStrings.Sunday)})

            ' Clicks on the grid's embedded navigator buttons go to RowKostenDelete.
            AddHandler gridAccommodatieKosten.EmbeddedNavigator.ButtonClick, AddressOf RowKostenDelete
            GridViewAccommodatieKosten.NewItemRowText = My.Resources.UIStrings.KostenToevoegen
        Finally
            varInViewUpdate = False
            varInInit = False
        End Try

    End Sub

    ''' <summary>
    ''' Builds a lookup editor for the CostID column that stores a cost's ID, shows its Code, lists
    ''' Code and Group in the dropdown and autocompletes on Code. It does nothing while the column
    ''' is absent. Because the data-source handler calls it, a new editor and cost list replace the
    ''' old ones on every data-source change.
    ''' </summary>
    Private Sub FillKosten()
        If GridViewAccommodatieKosten.Columns.ColumnByFieldName("CostID") IsNot Nothing Then
            Dim kostenEdit As New RepositoryItemLookUpEdit()
            kostenEdit.ValueMember = "ID"
            kostenEdit.DisplayMember = "Code"
            ' A cost can be cleared, and an empty cost shows as blank text.
            kostenEdit.AllowNullInput = DefaultBoolean.True
            kostenEdit.NullText = ""
            kostenEdit.DataSource = KostenLijstController.InstanceGet.FetchAll
            kostenEdit.Columns.Clear()
            kostenEdit.Columns.Add(New LookUpColumnInfo("Code"))
            kostenEdit.Columns.Add(New LookUpColumnInfo("Group"))
            kostenEdit.AutoSearchColumnIndex = 0
            kostenEdit.SearchMode = SearchMode.AutoComplete
            kostenEdit.AutoHeight = True

            If GridViewAccommodatieKosten.Columns.ColumnByFieldName("CostID") IsNot Nothing Then
                ' Posting the editor and updating the row on every selection commits the value at
                ' once. CellValueChanged therefore fires and the controller is told without the
                ' user leaving the cell.
                AddHandler kostenEdit.EditValueChanged, Sub(e, a)
                                                            GridViewAccommodatieKosten.PostEditor()
                                                            GridViewAccommodatieKosten.UpdateCurrentRow()
                                                        End Sub


                GridViewAccommodatieKosten.Columns("CostID").ColumnEdit = kostenEdit
            End If
        End If
    End Sub

    ''' <summary>
    ''' On each data-source change every column except CostID is hidden. CostID is captioned, moved
    ''' to the first position and set to 200 pixels scaled for the screen, and then gets its lookup
    ''' editor.
    ''' </summary>
    Private Sub GridViewReserveringRegels_DataSourceChanged(sender As Object, e As EventArgs) Handles GridViewAccommodatieKosten.DataSourceChanged
        For Each column As GridColumn In GridViewAccommodatieKosten.Columns
            Select Case column.FieldName
                Case "CostID"
                    column.Caption = My.Resources.UIStrings.Code1
                    column.VisibleIndex = 0
                    column.Width = DrawingUtils.PixelsToScreen(200)
                    FillKosten()
                Case Else
                    column.Visible = False
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Closes any open cell editor once a row has been saved to the data source.
    ''' </summary>
    Private Sub GridViewAccommodatieKosten_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles GridViewAccommodatieKosten.RowUpdated
        GridViewAccommodatieKosten.CloseEditor()
    End Sub

    ''' <summary>
    ''' A negative handle means the edit happened in the new-item row. UpdateCurrentRow commits that
    ''' row, and the focused handle then points at the real row. If the handle is still negative,
    ''' nothing is sent to the controller.
    ''' </summary>
    Private Sub GridViewAccommodatieKosten_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridViewAccommodatieKosten.CellValueChanged
        Dim rowHandle As Integer = e.RowHandle
        If rowHandle < 0 Then
            GridViewAccommodatieKosten.UpdateCurrentRow()
            rowHandle = GridViewAccommodatieKosten.FocusedRowHandle
        End If
        If rowHandle >= 0 Then
            ' The controller is given the data-source index, not the grid's row handle, so the
            ' right cost is changed even when the view is sorted or filtered.
            Dim index As Integer = GridViewAccommodatieKosten.GetDataSourceRowIndex(rowHandle)
            Select Case e.Column.FieldName
                Case "CostID"
                    ' A cleared lookup yields Nothing, which CInt turns into 0.
                    varController.WijzigKostenCode(index, CInt(e.Value))
                Case Else
                    ' CostID is the only column left visible, so an edit in any other column is
                    ' treated as an error.
                    Throw New InvalidOperationException("Kolom niet geimplementeerd")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs the shared setup first, then keeps the controller and registers this control so the
    ''' controller can send it Rateplan updates.
    ''' </summary>
    Public Sub New(controller As RateplanBeheerController)
        Me.New()
        varController = controller
        varController.AddObserver(Me)
    End Sub

    Private varIsReadOnly As Boolean = False
    ''' <summary>
    ''' Setting True locks the whole control tree. Setting False only stores the flag and does not
    ''' unlock controls that were already locked.
    ''' </summary>
    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)
            varIsReadOnly = value
            If value Then
                SetReadOnly(Me)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Recursive: editors become read-only but stay enabled, Gantt viewers get their own read-only
    ''' flag, and grids are disabled. Any other control with children is searched and then disabled
    ''' itself, and a childless control is simply disabled.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is BaseEdit Then
            CType(control, BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf control Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf control Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
        Else
            If control.Controls.Count > 0 Then
                For Each ctrl As Control In control.Controls
                    SetReadOnly(ctrl)
                    control.Enabled = False
                Next
            Else
                control.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Errors of type User1 show a check mark instead of the standard error icon.
    ''' </summary>
    Private Sub DxErrorProvider1_GetErrorIcon(ByVal e As GetErrorIconEventArgs) Handles DxErrorProvider1.GetErrorIcon
        If e.ErrorType = ErrorType.User1 Then e.ErrorIcon = My.Resources.check2
    End Sub

    ''' <summary>
    ''' Clears both tab controls, then adds one page per language to each, with the language ID in
    ''' the page's Tag. The shared description panels then move into whichever page is selected, so
    ''' the list is expected to hold at least one language.
    ''' </summary>
    Private Sub GenerateLandenTabs(landen As List(Of Taal))

        tabOmschrijvingen.TabPages.Clear()
        tabLandOnline.TabPages.Clear()

        For Each land As Taal In landen
            tabOmschrijvingen.TabPages.Add(land.Omschrijving).Tag = land.ID
            tabLandOnline.TabPages.Add(land.Omschrijving).Tag = land.ID
        Next

        OmschrijvingenPanel.Dock = DockStyle.Fill
        tabOmschrijvingen.SelectedTabPage.Controls.Add(OmschrijvingenPanel)
        ' Stretches the text box to the panel's right edge less a 5-pixel margin; with a 400-pixel
        ' panel and Left 10 it becomes 385 wide.
        txtOmschrijving.Width = OmschrijvingenPanel.Width - txtOmschrijving.Left - 5

        tabLandOnline.SelectedTabPage.Controls.Add(PanelOnlineOmschrijving)
    End Sub


End Class
