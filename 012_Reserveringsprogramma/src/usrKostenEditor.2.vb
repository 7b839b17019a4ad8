' Edits one extra-cost record and the accommodations it applies to. The public constructor links
' the control to a KostenBeheerController and registers it as an observer of that controller and
' of the VAT-percentage, language-list and settings controllers. It also builds one description
' tab per language and sets every caption from resources. The accommodation grid shows an unbound
' tick column, computed from the observed cost's AccommodatieKosten, and sends tick changes to the
' controller's WijzigAccommodatie. Option Compare Text makes every string comparison in this file
' case-insensitive, including the field-name matches in the grid handlers.
Option Compare Text

Imports System.ComponentModel
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class usrKostenEditor
    Inherits System.Windows.Forms.UserControl
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.ExtraKosten, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.BtwPercentage, ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of List(Of Garrofen.Data.Models.Taal), ViewUpdateArgs)
    Implements Garrofen.ReserveringsProgramma.IObserver(Of Garrofen.Data.Models.Instelling, ViewUpdateArgs)

    ''' <summary>
    ''' Only reached through Me.New in the public constructor. The Finally clears varInViewupdate
    ''' even if InitializeComponent or FillCombos throws.
    ''' </summary>
    Private Sub New()
        Try
            varInViewupdate = True
            InitializeComponent()
            FillCombos()
        Finally
            varInViewupdate = False
        End Try
    End Sub

    Public Sub New(controller As KostenBeheerController)
        ' The chained constructor sets varInViewupdate back to False when it finishes, so the flag
        ' is set True again right after this call.
        Me.New()
        Try
            varInViewupdate = True
            varController = controller
            ' Registering as an observer lets the controller push ExtraKosten updates through the
            ' matching IObserver implementation.
            varController.AddObserver(Me)
            ' The language tabs are built from the current language list before the control
            ' subscribes to the language controller for later changes.
            GenerateLandenTabs(Garrofen.ReserveringsProgramma.Controllers.TaalLijstController.InstanceGet.FetchAll)
            Garrofen.ReserveringsProgramma.Controllers.BtwPercentageBeheerController.InstanceGet().AddObserver(Me)
            Garrofen.ReserveringsProgramma.Controllers.TaalLijstController.InstanceGet.AddObserver(Me)
            Garrofen.ReserveringsProgramma.Controllers.InstellingenBeheerController.InstanceGet.AddObserver(Me)
            SetPrijsLabel()

            tabPrijsinformatie.Text = My.Resources.UIStrings.Prijsinformatie
            chkMax.Properties.Caption = My.Resources.UIStrings.MetEenMaximumVan
            LabelControl4.Text = My.Resources.UIStrings.BtwPercentage
            LabelControl1.Text = My.Resources.UIStrings.Eenheid
            tabPrijzen.Text = My.Resources.UIStrings.Prijzen
            tabInstellingen.text = My.Resources.UIStrings.Instellingen
            chkTeruggaveBijAnnuleren.Properties.Caption = My.Resources.UIStrings.KostenTeruggaveBijAnnulerenReservering
            LabelControl2.Text = My.Resources.UIStrings.Grootboekrekening
            chkOnlineTeBoeken.Properties.Caption = My.Resources.UIStrings.OnlineTeBoeken
            chkAltijdToevoegen.Properties.Caption = My.Resources.UIStrings.AutomatischToevoegenBijNieuweReservering

            GroupControl4.Text = My.Resources.UIStrings.Memo
            LabelControl6.Text = My.Resources.UIStrings.ExtraKosten
            GroupControl1.Text = My.Resources.UIStrings.ExtraKosten
            chkOmzetEigenaar.Properties.Caption = My.Resources.UIStrings.OmzetVoorEigenaarAccommodatie

            XtraTabPage1.Text = My.Resources.UIStrings.Nederland
            LabelControl5.Text = My.Resources.UIStrings.Code
            lblAantalcorrectie.Text = My.Resources.UIStrings.Aantalcorrectie
            chkBijHuurTellen.Text = My.Resources.UIStrings.MeetellenVoorBepalingVanPrijsBijProcentVan
            chkInclusief.Text = My.Resources.UIStrings.BerekenenOverInclusiefBedragen

            LabelControl7.Text = Garrofen.Dto.Resources.ResourceStrings.OmschrijvingLabel
            tabAfbeelding.Text = Garrofen.Dto.Resources.ResourceStrings.Image
            LabelControl8.Text = Garrofen.Dto.Resources.ResourceStrings.Group
            LabelControl3.Text = Garrofen.Dto.Resources.ResourceStrings.SpecificationCode
            chkProvisieBerekenen.Text = Garrofen.Dto.Resources.ResourceStrings.CalculateProvisionOverCosts
            LabelControl11.Text = Garrofen.Dto.Resources.ResourceStrings.Rent
            LabelControl13.Text = Garrofen.Dto.Resources.ResourceStrings.OwnersDiscount
            LabelControl9.Text = Garrofen.Dto.Resources.ResourceStrings.KeyplanType
            btnAfbeeldingLaden.Text = Garrofen.Dto.Resources.ResourceStrings.Load
            btnAfbeeldingVerwijderen.Text = Garrofen.Dto.Resources.ResourceStrings.Delete

            ' The three rent options are added in this fixed order, so they sit at positions 0, 1
            ' and 2 in the combo.
            cmbInbegrepenBijHuur.Properties.Items.AddRange(
                New Object() {Garrofen.Dto.Resources.ResourceStrings.NotIncludedInRent, Garrofen.Dto.Resources.ResourceStrings.AddToRent, Garrofen.Dto.Resources.ResourceStrings.RemoveFromRent})

            ' Removes any items already in the combo so that only the controller's groups are
            ' listed.
            cmbGroup.Properties.Items.Clear()
            cmbGroup.Properties.Items.AddRange(varController.GetGroups)

            ' When the ledger-account module is not licensed, both the label and its combo are
            ' hidden rather than disabled.
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Grootboekrekeningen) Then
                LabelControl2.Visible = False
                cmbGrootboekrekeningen.Visible = False
            End If
        Finally
            varInViewupdate = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs whenever the grid gets a new data source. It locks every column, orders and captions
    ''' the known accommodation fields, hides the rest, and then adds an editable unbound tick
    ''' column.
    ''' </summary>
    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) _
        Handles GridControl1.DataSourceChanged
        Try
            ' Batching the layout changes avoids a redraw for each column. EndUpdate sits in the
            ' Finally so the view is released even if a step throws.
            GridView1.BeginUpdate()

            For Each column As GridColumn In GridView1.Columns
                column.OptionsColumn.AllowEdit = False
                column.OptionsColumn.ReadOnly = True
                Dim veld = column.FieldName
                Select Case veld
                    Case "ReserveringGroep"
                        ' The tick column added below also takes visible index 0, so the group
                        ' column ends up after it.
                        column.VisibleIndex = 0
                        column.Caption = My.Resources.UIStrings.Groep
                        ' Filtering and sorting use the group's shown text instead of its
                        ' underlying value.
                        column.FilterMode = ColumnFilterMode.DisplayText
                        column.SortMode = ColumnSortMode.DisplayText
                        column.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True

                    Case "Naam"
                        column.VisibleIndex = 2
                        column.Caption = My.Resources.UIStrings.Naam
                    Case "Slaapplaatsen"
                        column.VisibleIndex = 3
                        column.Caption = My.Resources.UIStrings.MaxPers
                    Case "MinAantalPersonen"
                        column.VisibleIndex = 4
                        column.Caption = My.Resources.UIStrings.MinPers
                    Case "HuisdierenToegestaan"
                        column.VisibleIndex = 5
                        column.Caption = My.Resources.UIStrings.Huisdieren
                    Case "OnlineBeschikbaar"
                        column.VisibleIndex = 6
                        column.Caption = My.Resources.UIStrings.Online
                    Case "PrijsPerPersoon"
                        column.VisibleIndex = 7
                        column.Caption = My.Resources.UIStrings.PrijsPP
                    Case "Adres"
                        column.VisibleIndex = 8
                        column.Caption = My.Resources.UIStrings.Adres
                    Case "Postcode"
                        column.VisibleIndex = 9
                        column.Caption = My.Resources.UIStrings.Postcode
                    Case "Plaats"
                        column.VisibleIndex = 10
                        column.Caption = My.Resources.UIStrings.Plaats
                    ' Unlisted fields are hidden and also removed from the customization form, so
                    ' users cannot show them again.
                    Case Else
                        column.Visible = False
                        column.OptionsColumn.ShowInCustomizationForm = False
                End Select
            Next
            ' The check-edit repository item is registered with the grid and then used as the
            ' editor of the new column.
            Dim repositorycheckitem = TryCast(GridControl1.RepositoryItems.Add("CheckEdit"), RepositoryItemCheckEdit)
            With GridView1.Columns.Add
                .OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                .Visible = True
                .VisibleIndex = 0
                .FieldName = "CheckMarkSelection"
                .Caption = My.Resources.UIStrings.Toepassen
                .OptionsColumn.ShowCaption = True
                ' This is the only editable column, because the loop above made all the others
                ' read-only.
                .OptionsColumn.AllowEdit = True
                .OptionsColumn.AllowSize = False

                ' An unbound Boolean column gets no value from the data source;
                ' GridView1_CustomUnboundColumnData supplies each row's value.
                .UnboundType = DevExpress.Data.UnboundColumnType.Boolean
                .Width = DrawingUtils.PixelsToScreen(70)
                .ColumnEdit = repositorycheckitem
            End With

            GridView1.BestFitColumns()
        Finally
            GridView1.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Fires while a tick is being toggled, with e.Value holding the new state, so the controller
    ''' learns of the change at once. Unlike the bulk buttons, this path sends no Notify.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanging
        If e.Column.FieldName = "CheckMarkSelection" Then
            Dim accommodatie As Garrofen.Data.Models.Accommodatie = DirectCast(GridView1.GetRow(e.RowHandle), Accommodatie)
            varController.WijzigAccommodatie(accommodatie, CBool(e.Value))
        End If
    End Sub

    ''' <summary>
    ''' Computes the tick for a row. If the controller or its observed object is Nothing, e.Value is
    ''' left unset. The match uses reference identity (Is), so a row counts as ticked only when the
    ''' same Accommodatie instance appears as Accommodatie1 in AccommodatieKosten. For example, if
    ''' row A's object is in that list, the row shows True; an equal but separate object shows
    ''' False.
    ''' </summary>
    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        If varController?.GetObservableObject IsNot Nothing Then
            Dim accommodatie As Accommodatie = DirectCast(e.Row, Accommodatie)
            If varController.GetObservableObject.AccommodatieKosten.Any(Function(x) x.Accommodatie1 Is accommodatie) Then
                e.Value = True
                Return
            End If

            e.Value = False
        End If
    End Sub

    ''' <summary>
    ''' Ticks every selected row through WijzigAccommodatie. It then sends one Notify with the
    ''' current Kosten, so observers refresh once rather than once per row.
    ''' </summary>
    Private Sub btnAanvinken_Click(sender As Object, e As EventArgs) Handles btnAanvinken.Click
        Dim selectedRows = GridView1.GetSelectedRows()
        For Each index In selectedRows
            Dim appartement = CType(GridView1.GetRow(index), Accommodatie)
            varController.WijzigAccommodatie(appartement, True)
        Next
        varController.Notify(varController.Kosten, New ViewUpdateArgs(True, Nothing, "Aanvinken()", Nothing))
    End Sub

    ''' <summary>
    ''' Same as the tick button, but passes False to untick the selected rows.
    ''' </summary>
    Private Sub btnUitvinken_Click(sender As Object, e As EventArgs) Handles btnUitvinken.Click
        Dim selectedRows = GridView1.GetSelectedRows()
        For Each index In selectedRows
            Dim appartement = CType(GridView1.GetRow(index), Accommodatie)
            varController.WijzigAccommodatie(appartement, False)
        Next
        varController.Notify(varController.Kosten, New ViewUpdateArgs(True, Nothing, "Aanvinken()", Nothing))
    End Sub

    ''' <summary>
    ''' Selects the whole code text, so that typing replaces it at once.
    ''' </summary>
    Public Sub SelectCode()
        txtCode.SelectAll()
    End Sub

    ''' <summary>
    ''' Rebuilds the description tabs from scratch, one per language, captioned with the language's
    ''' Omschrijving. Each tab's Tag holds the language ID as a string, which lets a tab be matched
    ''' back to its language. An empty list leaves no tabs.
    ''' </summary>
    Private Sub GenerateLandenTabs(landen As List(Of Taal))
        tabOmschrijvingen.TabPages.Clear()
        For Each taal In landen
            Dim tabPage = Me.tabOmschrijvingen.TabPages.Add(taal.Omschrijving)
            tabPage.Tag = CStr(taal.ID)
        Next
    End Sub

    ''' <summary>
    ''' Setting True locks the control. Setting False only stores the flag and does not re-enable
    ''' anything already locked.
    ''' </summary>
    Public Property IsReadOnly As Boolean
        Get
            Return varIsReadOnly
        End Get
        Set(value As Boolean)

            varIsReadOnly = value
            If value Then
                ' Walking the control tree starts at the user control itself, and the memo, price
                ' grid view and its navigator are then locked explicitly as well.
                SetReadOnly(Me)
                txtMemo.ReadOnly = True
                Me.GridViewPrijzen.OptionsBehavior.ReadOnly = True
                Me.gridControlPrijzen.EmbeddedNavigator.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Editors become read-only, the Gantt viewer uses its own IsReadOnly, and grids are disabled
    ''' as a whole. Any other control is disabled after its children have been handled. In WinForms
    ''' a disabled container also disables its children, so editors inside a panel end up both
    ''' read-only and disabled.
    ''' </summary>
    Private Sub SetReadOnly(control As Control)
        If TypeOf control Is DevExpress.XtraEditors.BaseEdit Then
            CType(control, DevExpress.XtraEditors.BaseEdit).Properties.ReadOnly = True
        ElseIf TypeOf (control) Is GanttViewerPerJaar Then
            CType(control, GanttViewerPerJaar).IsReadOnly = True
        ElseIf TypeOf (control) Is DevExpress.XtraGrid.GridControl Then
            control.Enabled = False
        Else
            ' Both branches disable the control; the check only decides whether to walk its
            ' children first.
            If control.Controls.Count > 0 Then
                For Each subControl As Control In control.Controls
                    SetReadOnly(subControl)
                Next
                control.Enabled = False
            Else
                control.Enabled = False
            End If
        End If
    End Sub

End Class
