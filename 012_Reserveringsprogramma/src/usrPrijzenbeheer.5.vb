' Drives the price-management grid: it builds cell context menus, applies their actions to a
' Boekingstabel, opens reservations from a picked departure date, copies selected cells as JSON
' and pushes price updates to channels. Each menu item keeps a Tuple in its Tag holding the view,
' the table or date, the row handle and the column's absolute index, and its handler reads that
' tuple back. Menu captions are the same resource strings that ChangeBoekingsTabel switches on.
' Option Compare Text makes the = and Select Case string comparisons here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Models
Imports Garrofen.Business.Services
Imports Garrofen.Data.Models
Imports Garrofen.Dto.Resources
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Garrofen.Utils
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports ServiceStack
Imports Unity

Partial Public Class usrPrijzenbeheer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Does nothing unless the direct-update checkbox is ticked. It keeps only tables that are
    ''' arrival days, are not disabled and belong to an online-available accommodation. It then
    ''' sends one price update for all of their accommodations over every licensed channel, covering
    ''' the span from the earliest arrival to the latest departure.
    ''' </summary>
    Private Sub UpdateChannels(tabellen As List(Of Boekingstabel))
        Try
            If Not chkPrijzenDirectBijwerkenChannels.Checked Then Return

            Dim accList = AccommodatieLijstController.InstanceGet().FetchAll()
            ' This is a deferred query, so the Contains on the next line re-runs it for each
            ' table; a table without an AccommodatieID is tested as 0.
            Dim accommodaties = accList.Where(Function(a) a.OnlineBeschikbaar).[Select](Function(a) a.ID)
            tabellen = tabellen.Where(Function(b) accommodaties.Contains(b.AccommodatieID.GetValueOrDefault()) AndAlso b.IsAankomstDag AndAlso Not b.Uitgeschakeld).Distinct().ToList()
            ' Besides skipping the update, this return keeps Min and Max below from throwing on an
            ' empty list.
            If Not tabellen.Any() Then Return

            Dim boekingsTabelAccommodaties = tabellen.Select(Function(a) a.AccommodatieID.GetValueOrDefault()).Distinct().ToList()
            Dim channels = New List(Of Channel)()
            If LicentiecodeController.IsModuleActive(GarrofenModule.ExternOrgalime) Then
                channels.Add(Channel.Website)
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.Bol_com_xml) Then
                channels.Add(Channel.Bol)
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.Airbnb) Then
                channels.Add(Channel.AirBnb)
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.EnNL) Then
                channels.Add(Channel.EnNL)
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.EnNL2) Then
                channels.Add(Channel.EnNL2)
            End If
            If LicentiecodeController.IsModuleActive(GarrofenModule.italiaansereiswebsite) Then
                channels.Add(Channel.Italiansi)
            End If
            ' These two channels are added whatever modules are licensed.
            channels.Add(Channel.Facade)
            channels.Add(Channel.Partouroverzicht)

            Dim startDate = tabellen.Min(Function(b) b.Datum)
            ' Departure is arrival plus nights. For tables on Jan 1 with 7 nights and Jan 3 with 2
            ' nights, the range is Jan 1 to Jan 8, because 8 is later than 5.
            Dim endDate = tabellen.Max(Function(b) b.Datum.AddDays(b.AantalNachten))

            ' Exceptions from resolving the helper or running the update end in this Catch without
            ' a message; only failures earlier in the method reach the message box below.
            Try
                Using controller = Garrofen.Shared.Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    ' RunSync blocks the calling thread until UpdatePrices finishes, and the Using
                    ' then disposes the helper.
                    AsyncHelpers.RunSync(Function() controller.UpdatePrices(startDate, endDate, boekingsTabelAccommodaties.ToArray(), channels.ToArray()))
                End Using
            Catch
            End Try
        Catch ex As Exception
            XtraMessageBox.Show(Me, ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the cell's current Boekingstabel in orgValue before the edit, and only when the
    ''' cell actually holds one.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanging
        Dim view = DirectCast(sender, GridView)
        Dim actie = view.GetRowCellValue(e.RowHandle, e.Column)
        If TypeOf actie Is Boekingstabel Then
            Me.orgValue = actie
        End If
    End Sub

    ''' <summary>
    ''' The editor is refused while Ctrl is held and for any cell whose value is not a
    ''' Boekingstabel.
    ''' </summary>
    Private Sub GridView1_ShowingEditor(sender As Object, e As CancelEventArgs) Handles GridView1.ShowingEditor
        If My.Computer.Keyboard.CtrlKeyDown Then e.Cancel = True
        Dim view = DirectCast(sender, GridView)
        Dim actie = view.GetRowCellValue(view.FocusedRowHandle, view.FocusedColumn)
        If Not TypeOf actie Is Boekingstabel Then e.Cancel = True
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        ' Without the edit permission, no context menu appears at all.
        If Not GebruikerBeheerController.ActieToegestaanV2("_Prices_NewEdit") Then
            e.Allow = False
            Return
        End If
        Dim view = DirectCast(sender, GridView)
        If e.HitInfo.InRowCell Then
            'Check for open/close on arrival day
            Dim tabel = TryCast(e.HitInfo.View.GetRowCellValue(e.HitInfo.RowHandle, e.HitInfo.Column), Boekingstabel)
            If tabel IsNot Nothing Then
                If tabel.IsAankomstDag Then
                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.CloseForArrival})
                Else
                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.OpenForArrival})
                End If

                ' A table whose IsVertrekDag is not set counts as open for departure, so it is
                ' offered the close option.
                If If(tabel.IsVertrekDag, True) Then
                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.CloseForDeparture})
                Else
                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.OpenForDeparture})
                End If

                If tabel.Uitgeschakeld Then
                    ' The literal "Open" matches the Case "Open" in ChangeBoekingsTabel; the Close
                    ' item uses the resource string instead.
                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = "Open"})
                Else
                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.Close})
                End If

                Dim gridMinStayItems = New DXSubMenuItem(ResourceStrings.Minstay)
                Dim gridMaxStayItems = New DXSubMenuItem(ResourceStrings.Maxstay)
                ' Min stay offers Empty and then 2 to 28, since Empty already sets the minimum to
                ' 1. Max stay offers Empty, 1 and then 2 to 28.
                If tabel.IsAankomstDag Then
                    e.Menu.Items.Add(gridMinStayItems)
                    gridMinStayItems.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.EmptyMinstay})
                    e.Menu.Items.Add(gridMaxStayItems)
                    gridMaxStayItems.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.EmptyMaxstay})
                    gridMaxStayItems.Items.Add(New DXMenuItem() With {.Caption = String.Format(ResourceStrings.MaxstayEquals, 1.ToString())})
                    For i = 2 To 28
                        gridMinStayItems.Items.Add(New DXMenuItem() With {.Caption = String.Format(ResourceStrings.MinstayEquals, i.ToString())})
                        gridMaxStayItems.Items.Add(New DXMenuItem() With {.Caption = String.Format(ResourceStrings.MaxstayEquals, i.ToString())})
                    Next
                    ' The date editor starts at the arrival date. Changing it fires
                    ' VertrekdatumChanged, which takes the new value as the departure.
                    e.Menu.Items.Add(New DXEditMenuItem() With {.Caption = String.Format(ResourceStrings.NewReservationWithDate, tabel.Datum), .BeginGroup = True, .EditValue = tabel.Datum, .Width = DrawingUtils.PixelsToScreen(120), .Edit = New RepositoryItemDateEdit() With {.Name = "dtVertrek"}})
                End If

                ' Flattens the top-level items and both submenus so that the nested min/max
                ' entries also get Click handlers; the submenu headers themselves get none.
                Dim listOfAllMenuItems = New List(Of DXMenuItem)(e.Menu.Items)
                listOfAllMenuItems.AddRange(gridMinStayItems.Items)
                listOfAllMenuItems.AddRange(gridMaxStayItems.Items)
                For Each item In listOfAllMenuItems
                    If TypeOf item Is DXEditMenuItem Then
                        AddHandler CType(item, DXEditMenuItem).EditValueChanged, AddressOf VertrekdatumChanged
                        ' Edit items carry the arrival Date in Item2, which VertrekdatumChanged
                        ' reads, while click items carry the Boekingstabel itself.
                        item.Tag = New Tuple(Of GridView, Date, Integer, Integer)(view, tabel.Datum, e.HitInfo.RowHandle, e.HitInfo.Column.AbsoluteIndex)
                    ElseIf TypeOf item Is DXSubMenuItem Then
                        'skip the submenu tree item
                    Else
                        AddHandler item.Click, AddressOf ItemClick
                        item.Tag = New Tuple(Of GridView, Boekingstabel, Integer, Integer)(view, tabel, e.HitInfo.RowHandle, e.HitInfo.Column.AbsoluteIndex)
                    End If
                Next
            End If

            ' A cell holds either a Boekingstabel or a RateplanAvailability, so only one of the
            ' two branches adds items. The Items(0) and Items(1) indexes below point at the items
            ' just added only when the menu had no earlier items.
            Dim availability = TryCast(e.HitInfo.View.GetRowCellValue(e.HitInfo.RowHandle, e.HitInfo.Column), RateplanAvailability)
            If availability IsNot Nothing Then
                If availability.Closed Then
                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.Open})
                    AddHandler e.Menu.Items(0).Click, AddressOf RateplanSluiten
                    e.Menu.Items(0).Tag = New Tuple(Of GridView, Date, Integer, Integer)(view, availability.Datum, e.HitInfo.RowHandle, e.HitInfo.Column.AbsoluteIndex)
                Else
                    e.Menu.Items.Add(New DXEditMenuItem() With {.Caption = String.Format(ResourceStrings.NewReservationWithDate, availability.Datum), .EditValue = availability.Datum, .Width = DrawingUtils.PixelsToScreen(120), .Edit = New RepositoryItemDateEdit() With {.Name = "dtVertrek"}})

                    e.Menu.Items.Add(New DXMenuItem() With {.Caption = ResourceStrings.Close})
                    AddHandler CType(e.Menu.Items(0), DXEditMenuItem).EditValueChanged, AddressOf VertrekdatumChanged
                    e.Menu.Items(0).Tag = New Tuple(Of GridView, Date, Integer, Integer)(view, availability.Datum, e.HitInfo.RowHandle, e.HitInfo.Column.AbsoluteIndex)

                    AddHandler e.Menu.Items(1).Click, AddressOf RateplanSluiten
                    e.Menu.Items(1).Tag = New Tuple(Of GridView, Date, Integer, Integer)(view, availability.Datum, e.HitInfo.RowHandle, e.HitInfo.Column.AbsoluteIndex)
                End If
            End If

            'export menu
            e.Menu.Items.Add(New DXMenuItem("Export", AddressOf ExportToExcel2007, My.Resources.exchange))
        End If
    End Sub

    ''' <summary>
    ''' Takes the arrival from the Tag and the departure from the editor. It collects candidate
    ''' accommodation IDs under the clicked row's tree parent, asks for a free one and opens a
    ''' reservation for it. A Rateplan row sits one level deeper, so its grandparent is used and its
    ''' Tag becomes the rateplan ID.
    ''' </summary>
    Public Sub [VertrekdatumChanged](sender As Object, e As EventArgs)

        Dim dxItem = DirectCast(sender, DXEditMenuItem)
        Dim tag = DirectCast(dxItem.Tag, Tuple(Of GridView, Date, Integer, Integer))

        Dim aankomst = DirectCast(tag.Item2, Date)
        Dim vertrek = CType(dxItem.EditValue, Date)

        Dim row = DirectCast(tag.Item1.GetRow(tag.Item3), PrijzenTreeItem)
        Dim parent As PrijzenTreeItem
        Dim rateplanId As Integer? = Nothing
        If row?.ItemType = PrijsTreeItemType.Rateplan Then
            parent = row.Parent.Parent
            rateplanId = row.Tag
        Else
            parent = row.Parent
        End If

        Dim possibleAccomm As New List(Of Integer)

        ' The parent counts as a candidate when it is itself an accommodation, and so does each of
        ' its direct children that is one.
        If parent.ItemType = PrijsTreeItemType.AccommodatieItem Then
            possibleAccomm.Add(parent.Tag)
        End If
        For Each childitem In parent.Items
            If childitem.ItemType = PrijsTreeItemType.AccommodatieItem Then
                possibleAccomm.Add(childitem.Tag)
            End If
        Next

        Dim accId = _provideFreeAccommodation.GetFreeAccommodation(possibleAccomm, aankomst, vertrek)
        NewReservation(accId, aankomst, vertrek, rateplanId)
    End Sub

    Private Sub NewReservation(accId As Integer, aankomst As Date, vertrek As Date, rateplan As Integer?)
        ' Marshals the call to the UI thread because the form and menus must be touched there.
        If Me.InvokeRequired Then
            Invoke(New MethodInvoker(Sub() NewReservation(accId, aankomst, vertrek, rateplan)))
            Return
        End If

        ' An accId of 0 opens no reservation form.
        If Not accId = 0 Then
            Dim frm As New frmReservering()
            frm.Create(accId, aankomst, vertrek, False, rateplan)
            ' The form is owned by the first open form, and any open bar menus are closed
            ' afterwards.
            frm.Show(My.Application.OpenForms(0))
            BarManager1.CloseMenus()
        End If
    End Sub

    ''' <summary>
    ''' Column field names encode a value index after valueColumn: valueColumn &amp; "3" returns
    ''' Values(3), and "IsDifferent" &amp; valueColumn &amp; "3" returns ValueIsDifferent(3). Any
    ''' other field returns Nothing, and a non-numeric remainder makes Integer.Parse throw.
    ''' </summary>
    Private Function CallByName(tabel As PrijzenTreeItem, fieldname As String) As Object
        If fieldname.Contains("IsDifferent") Then
            Return tabel.ValueIsDifferent(Integer.Parse(fieldname.Replace("IsDifferent", "").Replace(valueColumn, "")))
        ElseIf fieldname.Contains(valueColumn) Then
            Return tabel.Values(Integer.Parse(fieldname.Replace(valueColumn, "")))
        End If
        Return Nothing
    End Function

    Private Sub ChangeBoekingsTabel(tabel As Boekingstabel, action As String)
        If tabel Is Nothing OrElse String.IsNullOrEmpty(action) Then Return

        Select Case action
            Case ResourceStrings.CloseForArrival
                ' Before arrival is flipped, an unset departure flag takes over the current
                ' arrival state. For example, closing arrival on a table with IsAankomstDag True
                ' and IsVertrekDag Nothing leaves arrival False and departure True.
                If Not tabel.IsVertrekDag.HasValue Then
                    tabel.IsVertrekDag = tabel.IsAankomstDag
                End If
                tabel.IsAankomstDag = False
            Case ResourceStrings.CloseForDeparture
                tabel.IsVertrekDag = False
            Case ResourceStrings.OpenForArrival
                If Not tabel.IsVertrekDag.HasValue Then
                    tabel.IsVertrekDag = tabel.IsAankomstDag
                End If
                tabel.IsAankomstDag = True
            Case ResourceStrings.OpenForDeparture
                tabel.IsVertrekDag = True
            Case "Open"
                tabel.Uitgeschakeld = False
            Case ResourceStrings.Close
                tabel.Uitgeschakeld = True
            Case ResourceStrings.EmptyMinstay
                ' Emptying the minimum stores 1, while emptying the maximum stores Nothing.
                tabel.MinimumAantalNachten = 1
            Case ResourceStrings.EmptyMaxstay
                tabel.MaxStay = Nothing
        End Select

        ' The prefix is the MinstayEquals format without its placeholder. The number is taken by
        ' removing the literal "Minstay = " and is converted implicitly, so "Minstay = 5" gives 5.
        If action.StartsWith(ResourceStrings.MinstayEquals.Replace("{0}", String.Empty)) Then
            tabel.MinimumAantalNachten = action.Replace("Minstay = ", String.Empty)
        End If

        If action.StartsWith(ResourceStrings.MaxstayEquals.Replace("{0}", String.Empty)) Then
            tabel.MaxStay = action.Replace("Maxstay = ", String.Empty)
            ' A missing override counts as 0. MaxStay 7 with override 14 clears the override,
            ' while MaxStay 7 with no override leaves it unset.
            If tabel.MaxStay < tabel.MaxStayOverride.GetValueOrDefault() Then
                tabel.MaxStayOverride = Nothing
            End If
        End If
        ' Any call that passes the first check is marked as manually changed, even when the action
        ' matched nothing.
        tabel.HandmatigAangepast = True
    End Sub

    Private Sub btnAllesDichtklappen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAllesDichtklappen.ItemClick
        GridView1.CollapseAllDetails()
        GridView1.CollapseAllGroups()
    End Sub

    Private Sub btnAllesOpenklappen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnAllesOpenklappen.ItemClick
        ' Loop indexes from 0 to DataRowCount minus 1 are passed as row handles when each master
        ' row is expanded.
        For i = 0 To GridView1.DataRowCount - 1
            GridView1.SetMasterRowExpanded(i, True)
        Next
    End Sub

    Private Sub GridControl1_ProcessGridKey(sender As Object, e As KeyEventArgs) Handles GridControl1.ProcessGridKey
        ' Each entry in _selectedPrices is read as X for the row handle and Y for the column
        ' index. Only cells that resolve to a Boekingstabel are copied, and with none the
        ' clipboard gets an empty JSON array.
        If e.Control AndAlso e.KeyCode = Keys.C Then
            Clipboard.Clear()
            Dim view = CType(GridControl1.FocusedView, GridView)
            Dim selectedValues As List(Of Boekingstabel) = New List(Of Boekingstabel)
            For Each row In _selectedPrices
                Dim value = CallByName(DirectCast(view.GetRow(row.X), PrijzenTreeItem), view.Columns(row.Y).FieldName)
                If TypeOf value Is Boekingstabel Then
                    selectedValues.Add(value)
                End If
            Next
            Clipboard.SetText(selectedValues.ToJson())
        End If
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnChannelCorrecties.ItemClick
        ' The correction form is shown modally and is disposed when it closes.
        Using frm As New frmChannelCorrection()
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnPrijzenCheck_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPrijzenCheck.ItemClick
        Dim n As New PrijzenControleren
        n.StartPosition = FormStartPosition.CenterParent
        ' The check form opens non-modally, so this handler returns at once.
        n.Show()
    End Sub

    ''' <summary>
    ''' Converts the screen point to grid coordinates. It checks views from last to first and
    ''' returns the first whose ViewRect contains the point, or Nothing.
    ''' </summary>
    Private Function GetViewAt(ByVal Grid As GridControl, ByVal P As Point) As GridView
        P = Grid.PointToClient(P)
        For i As Integer = Grid.Views.Count - 1 To 0 Step -1
            Dim View As GridView = CType(Grid.Views(i), GridView)
            If View.ViewRect.Contains(P) Then
                Return View
            End If
        Next
        Return Nothing
    End Function
End Class
