' Builds the price-management grid and its cell tooltips for a user control. LoadPrices runs under
' a semaphore so only one load runs at a time. Each load refreshes the groups, collects the booked
' nights for each active accommodation and fetches the booking-table rows for the visible date
' range. It then builds one tree item for the header and one for each group. The tooltip handler
' reads the Boekingstabel stored in a hovered cell and combines it with the loaded actions
' (_acties) to describe price, stay rules and current promotions.
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Partial Public Class usrPrijzenbeheer
    Inherits UserControl

    Private Sub ToolTipController1_GetActiveObjectInfo(ByVal sender As Object, ByVal e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        If e.SelectedControl Is GridControl1 Then
            Dim view As GridView = GetViewAt(GridControl1, Control.MousePosition)

            If view Is Nothing Then
                Return
            End If

            Dim info As GridHitInfo = view.CalcHitInfo(e.ControlMousePosition)

            If info.InRowCell Then
                Dim b = TryCast(view.GetRowCellValue(info.RowHandle, info.Column), Boekingstabel)
                If b IsNot Nothing Then
                    ' The key is built from the row handle and the column, so each cell gets its
                    ' own tooltip identity.
                    Dim key As String = info.RowHandle.ToString() + " - " + info.Column.ToString()

                    e.Info = New ToolTipControlInfo(key, "")
                    e.Info.ToolTipType = ToolTipType.SuperTip
                    Dim superTip = New SuperToolTip()

                    Dim fieldCaptionItem1 = New ToolTipTitleItem()
                    fieldCaptionItem1.Text = info.Column.Caption
                    superTip.Items.Add(fieldCaptionItem1)


                    ' The {1:c} format renders the price as currency in the current culture.
                    Dim normItem1 = New ToolTipItem() With {.AllowHtmlText = DefaultBoolean.True, .Text = String.Format("<b>{0}</b>: {1:c}", My.Resources.UIStrings.Prijs, b.PrijsWaarde)}
                    normItem1.ImageOptions.Image = _smallCurrency
                    superTip.Items.AddSeparator()
                    superTip.Items.Add(normItem1)

                    If b.IsAankomstDag Then
                        Dim normItem2 = New ToolTipItem() With {.AllowHtmlText = DefaultBoolean.True, .Text = String.Format("<b>{0}</b>: {1}", My.Resources.UIStrings.Aankomst, My.Resources.UIStrings.Aan)}
                        normItem2.ImageOptions.Image = _smallnavigate_rightImage
                        superTip.Items.Add(normItem2)
                    End If
                    If b.IsVertrekDag Then
                        Dim normItem3 = New ToolTipItem() With {.AllowHtmlText = DefaultBoolean.True, .Text = String.Format("<b>{0}</b>: {1}", My.Resources.UIStrings.Vertrek, My.Resources.UIStrings.Aan)}
                        normItem3.ImageOptions.Image = _smallnavigate_leftImage
                        superTip.Items.Add(normItem3)
                    End If
                    ' A minimum of one night or less is not shown.
                    If b.MinimumAantalNachten > 1 Then
                        Dim normItem4 = New ToolTipItem() With {.AllowHtmlText = DefaultBoolean.True, .Text = String.Format("<b>{0}</b>: {1}", My.Resources.UIStrings.MinimumAantalNachten, b.MinimumAantalNachten)}
                        superTip.Items.Add(normItem4)
                    End If
                    ' The override wins over the base value. For example, override 14 and base 7
                    ' shows 14. No override and base 7 shows 7. If both are missing the result is
                    ' 0 and no line is added.
                    If b.MaxStayOverride.GetValueOrDefault(b.MaxStay.GetValueOrDefault) > 0 Then
                        Dim normItem5 = New ToolTipItem() With {.AllowHtmlText = DefaultBoolean.True, .Text = String.Format("<b>{0}</b>: {1}", My.Resources.UIStrings.MaxAantalNachten, b.MaxStayOverride.GetValueOrDefault(b.MaxStay.GetValueOrDefault))}
                        superTip.Items.Add(normItem5)
                    End If
                    superTip.Items.AddSeparator()

                    _groepController.GetObservableObject()

                    Dim accaties As New List(Of Actie)
                    ' An action is listed only if it is valid today, its first discount period
                    ' includes the cell's date (both ends inclusive), and it applies to the cell's
                    ' accommodation.
                    For Each actie As Actie In _acties
                        ' A missing start date falls back to now, whose date is never later than
                        ' now, so an action with no start is treated as already started.
                        If actie.GeldigVanaf.GetValueOrDefault(Date.Now).Date > Date.Now Then
                            Continue For
                        End If
                        ' A missing end date falls back to today, which is not before today, so an
                        ' action with no end never expires here.
                        If actie.GeldigTotEnMet.GetValueOrDefault(Date.Now).Date < Date.Today Then
                            Continue For
                        End If
                        If b.Datum.Date < actie.Kortingperiode1.Vanaf.Date Then
                            Continue For
                        End If
                        If b.Datum.Date > actie.Kortingperiode1.TotEnMet.Date Then
                            Continue For
                        End If

                        For Each actieAccommodatieItem In actie.ActieAccommodatie
                            If actieAccommodatieItem.Accommodatie = b.AccommodatieID Then
                                accaties.Add(actie)
                                ' Exit For adds the action once, even when several of its
                                ' accommodation entries match.
                                Exit For
                            End If
                        Next
                    Next

                    If accaties.Any Then
                        Dim normItem6 = New ToolTipItem() With {.AllowHtmlText = DefaultBoolean.True, .Text = String.Format("<b>{0}</b><br>", My.Resources.UIStrings.Acties)}

                        For Each actie As Actie In accaties
                            normItem6.Text &= String.Format(" * {0}<br>", actie.Naam)
                        Next

                        superTip.Items.Add(normItem6)
                    End If

                    e.Info.SuperTip = superTip
                End If
            End If
        End If
    End Sub


#Region "Async methods"

    Private Async Function LoadPrices() As Task
        If _prijzenController IsNot Nothing Then

            _weekend = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.Weekend


#Region "testing editor"

            ' Loads are serialized. Release sits in Finally so a failed load cannot leave later
            ' loads waiting.
            Await _semaphoreSlim.WaitAsync
            Try

                _groepController.Refresh()

                ' The flag is True only while the date editor is set to the current date.
                varInViewUpdate = True
                BarEditItem1.EditValue = _currentDate
                varInViewUpdate = False

                ' Keeps the IDs of accommodations that are not disabled and whose code is not
                ' -9999. A missing code counts as 0 and is kept.
                Dim accommodationsArray As Integer() = AccommodatieLijstController.InstanceGet().FetchAll().Where(Function(a) a.Code.GetValueOrDefault <> -9999 AndAlso Not a.Disabled).Select(Function(a) a.ID).ToArray()

                Dim x1 = _prijzenController.GetBookedPeriods(_currentDate, _currentDate.AddDays(_numberOfItems), accommodationsArray)
                Dim bookedPeriods = Await x1

                ' Maps each accommodation ID to the set of nights booked in the loaded range,
                ' rebuilt on every load.
                _bookedPeriods = New Dictionary(Of Integer, HashSet(Of Date))
                For Each bp In bookedPeriods
                    If Not _bookedPeriods.ContainsKey(bp.ObjectId) Then
                        _bookedPeriods.Add(bp.ObjectId, New HashSet(Of Date))
                    End If

                    ' Reversed periods are swapped so the day count below is not negative.
                    If bp.Arrival > bp.Departure Then
                        Dim tmp = bp.Departure
                        bp.Departure = bp.Arrival
                        bp.Arrival = tmp
                    End If

                    ' The nights run from arrival up to the day before departure. For example,
                    ' arrival on the 3rd and departure on the 6th gives three days, the 3rd, 4th
                    ' and 5th. A same-day period adds nothing.
                    For Each d In Enumerable.Range(0, (bp.Departure.Date - bp.Arrival.Date).Days).Select(Function(n) bp.Arrival.AddDays(n))
                        If Not _bookedPeriods(bp.ObjectId).Contains(d) Then
                            _bookedPeriods(bp.ObjectId).Add(d)
                        End If
                    Next
                Next

                Dim prijzenTreeItems As New List(Of PrijzenTreeItem)

                AddHeader(prijzenTreeItems, _currentDate)

                Dim x2 = _prijzenController.FetchBoekingstabel(_currentDate, _numberOfItems)
                Dim boekingstabelList As List(Of Boekingstabel) = Await x2

                ' Rows are keyed as "accommodation|price|date" for direct lookup. A duplicate key
                ' or a row without an accommodation ID throws, which ends up in the Catch below.
                Dim boekingstabeldict As Dictionary(Of String, Boekingstabel) = boekingstabelList.ToDictionary(Function(b) String.Format("{0}|{1}|{2}", b.AccommodatieID.Value, b.PrijsID, b.Datum))

                Dim x3 = AddGroups(prijzenTreeItems, _currentDate, boekingstabelList, boekingstabeldict)
                Await x3

                SetItems(prijzenTreeItems)

                ' The permission check runs after the items are set, so users without edit rights
                ' still see the prices but cannot change them.
                If Not GebruikerBeheerController.ActieToegestaanV2("_Prices_NewEdit") Then
                    ControlHelper.MakeAllReadyOnly(Me)
                End If
            Catch ex As Exception
                ' Any exception during the fetch or build shows this message instead of updating
                ' the grid.
                Dim msg = "Fout bij het laden van de prijzen. klik op het radartje en kies voor 'Prijzen controleren' voor mogelijke problemen in de prijzen."
                XtraMessageBox.Show(Me, msg)
            Finally
                _semaphoreSlim.Release()
            End Try


#End Region


        End If
    End Function

    ''' <summary>
    ''' Creates one tree item per group, sized to the number of visible days. Each group is awaited
    ''' in turn, so the items are appended in the controller's group order after the header.
    ''' </summary>
    Private Async Function AddGroups(ByVal items As List(Of PrijzenTreeItem), ByVal datum As Date, boekingstabelList As List(Of Boekingstabel), boekingstabeldict As Dictionary(Of String, Boekingstabel)) As Task
        For Each groep In _groepController.GetObservableObject
            Dim item = New PrijzenTreeItem(_numberOfItems)
            Await AddGroup(item, datum, groep, boekingstabelList, boekingstabeldict)

            items.Add(item)
        Next

    End Function

#End Region

End Class
