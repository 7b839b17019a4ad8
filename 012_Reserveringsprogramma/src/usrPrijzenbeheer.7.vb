' Builds one reservation group's branch of the price tree, with every row covering _numberOfItems
' days from datum. The group row holds daily availability, each accommodation row holds a free or
' booked flag per day, and under each accommodation hang its price rows and, optionally, rate plan
' rows. AddGroup fills the group row and then calls AddAccommodations, which reads prices from a
' dictionary keyed "accommodationID|priceID|date". When booking per group is enabled, the group
' also gets its own price rows, and a final pass flags where accommodations differ from them or
' lack them.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports ServiceStack

Partial Public Class usrPrijzenbeheer
    Inherits UserControl

    Private Async Function AddGroup(item As PrijzenTreeItem, datum As Date, groep As ReserveringGroep, boekingstabelList As List(Of Boekingstabel), boekingstabeldict As Dictionary(Of String, Boekingstabel)) As Task
        If Me._prijzenController IsNot Nothing Then
            ' Results are keyed by their Date, so a duplicate date makes ToDictionary throw, and
            ' an entry is only found below if its Date equals datum.Date plus whole days.
            Dim availabilityDict = (Await Me._prijzenController.GetAvailability(datum, datum.AddDays(Me._numberOfItems), groep.ID)).ToDictionary(Function(a) a.Date)

            item.ItemType = PrijsTreeItemType.Group
            item.Omschrijving = groep.Naam

            For i = 0 To Me._numberOfItems - 1
                ' Days without an entry show 0, e.g. with _numberOfItems = 7 and only days 0 to 4
                ' returned, Values(5) and Values(6) are 0.
                item.Values(i) = If(Not availabilityDict.ContainsKey(datum.Date.AddDays(i)), 0, availabilityDict(datum.Date.AddDays(i)).AmountAvailable)
            Next

            Await Me.AddAccommodations(item, datum, groep, boekingstabelList, boekingstabeldict)
        End If
    End Function

    ''' <summary>
    ''' Adds the group's accommodations, their prices and rate plans as children of item, then marks
    ''' price mismatches between accommodations and the group-level price rows.
    ''' </summary>
    Private Async Function AddAccommodations(item As PrijzenTreeItem, datum As Date, groep As ReserveringGroep, boekingstabelList As List(Of Boekingstabel), boekingstabeldict As Dictionary(Of String, Boekingstabel)) As Task
        Dim accommodatieList = AccommodatieLijstController.InstanceGet.GetAccommodatiesWithReservationGroup(groep.ID)

        For Each boekingstabel In boekingstabelList
            ' Mutates the caller's booking rows, so the rows later passed to GetRateplansForPrice
            ' carry the current price type.
            boekingstabel.PrijsType = Me._prijsType
        Next

        Dim prijzenList = PrijsLijstController.InstanceGet.FetchAll
        For Each accommodatie In accommodatieList
            Dim accommodatieitem = New PrijzenTreeItem(Me._numberOfItems)

            accommodatieitem.ItemType = PrijsTreeItemType.AccommodatieItem
            accommodatieitem.Omschrijving = If(accommodatie.SyncWithChannelManager AndAlso Not String.IsNullOrWhiteSpace(accommodatie.ChannelManagerRateCode), $"{accommodatie.Naam}{String.Format(" ({0})", accommodatie.ChannelManagerRateCode)}", accommodatie.Naam)
            accommodatieitem.Tag = accommodatie.ID

            For i = 0 To Me._numberOfItems - 1
                ' 1 marks a free day, 0 a day listed in _bookedPeriods for this accommodation.
                accommodatieitem.Values(i) = If(Me._bookedPeriods.ContainsKey(accommodatie.ID) AndAlso Me._bookedPeriods(accommodatie.ID).Contains(datum.AddDays(i).Date), 0, 1)
            Next

            ' Distinct gives one price row per price ID even when several booking rows share it.
            For Each prijsID In (From p In boekingstabelList Where p.AccommodatieID = accommodatie.ID Select prijsIDValue = p.PrijsID).Distinct
                Dim rateplanList As List(Of Rateplan)
                Dim rateplanAvailDict As Dictionary(Of String, RateplanAvailability)

                ' Reads e.g. "Weekend (2n)"; a price ID missing from prijzenList leaves both parts
                ' blank, giving " (n)".
                Dim prijs As New PrijzenTreeItem(Me._numberOfItems) With {.Omschrijving = $"{(From p In prijzenList Where p.ID = prijsID)?.FirstOrDefault?.Naam} ({(From p In prijzenList Where p.ID = prijsID)?.FirstOrDefault?.AantalNachten}n)", .ItemType = PrijsTreeItemType.Prijs, .Parent = accommodatieitem, .Tag = prijsID}
                For i = 0 To Me._numberOfItems - 1
                    ' The key must match the dictionary's keys exactly, including the date's
                    ' default string form; a missing key leaves the default value.
                    prijs.Values(i) = boekingstabeldict.GetValueOrDefault($"{accommodatie.ID}|{prijsID}|{datum.Date.AddDays(i)}")
                Next
                accommodatieitem.Items.Add(prijs)

                If Me.btnShowRateplans.Checked Then
                    ' The rate plan lookup always spans 30 days from datum, whatever
                    ' _numberOfItems is.
                    Dim lstRateplanAvailability = RateplanLijstController.InstanceGet().GetRateplansForPrice(prijsID, boekingstabelList.Where(Function(b) b.PrijsID = prijsID), datum, datum.AddDays(30), Me._prijsType)

                    rateplanList = lstRateplanAvailability.Select(Function(r) r.Rateplan).Distinct.ToList
                    ' A repeated rate plan and date pair would make ToDictionary throw.
                    rateplanAvailDict = lstRateplanAvailability.ToDictionary(Function(r) $"{r.Rateplan.ID}|{r.Datum.Date}")

                    For Each rateplan In rateplanList
                        If prijs.Items.FirstOrDefault(Function(r) r.Tag = rateplan.ID) Is Nothing Then
                            Dim rateplanItem As New PrijzenTreeItem(Me._numberOfItems) With {.Tag = rateplan.ID, .Omschrijving = rateplan.Naam, .ItemType = PrijsTreeItemType.Rateplan, .Parent = prijs}
                            For i = 0 To Me._numberOfItems - 1
                                rateplanItem.Values(i) = rateplanAvailDict.GetValueOrDefault($"{rateplan.ID}|{datum.Date.AddDays(i).Date}")
                            Next
                            prijs.Items.Add(rateplanItem)
                        End If
                    Next
                End If

                ' Group-level price rows hang directly under the group item, next to the
                ' accommodation rows.
                If InstellingenBeheerController.InstanceGet.GetObservableObject.BoekenPerGroep Then
                    ' Created once per price ID: the first accommodation carrying that price
                    ' supplies its values, and the others are only compared against them in the
                    ' final pass.
                    Dim cPrijs = item.Items.FirstOrDefault(Function(p) p.Tag = prijsID)
                    If cPrijs Is Nothing Then
                        cPrijs = New PrijzenTreeItem(Me._numberOfItems) With {.Tag = prijsID, .Omschrijving = $"{(From p In prijzenList Where p.ID = prijsID)?.FirstOrDefault?.Naam} ({(From p In prijzenList Where p.ID = prijsID)?.FirstOrDefault?.AantalNachten}n)", .ItemType = PrijsTreeItemType.Prijs, .Parent = item}

                        For i = 0 To Me._numberOfItems - 1
                            cPrijs.Values(i) = boekingstabeldict.GetValueOrDefault($"{accommodatie.ID}|{prijsID}|{datum.Date.AddDays(i)}")
                        Next
                        ' Insert at 0 keeps group price rows ahead of accommodation rows.
                        item.Items.Insert(0, cPrijs)

                        If Me.btnShowRateplans.Checked Then
                            ' Reuses the rate plan list and dictionary filled in this iteration,
                            ' which are only set under the same check.
                            For Each rateplan In rateplanList
                                If cPrijs.Items.FirstOrDefault(Function(r) r.Tag = rateplan.ID) Is Nothing Then
                                    Dim rateplanItem As New PrijzenTreeItem(Me._numberOfItems) With {.Tag = rateplan.ID, .Omschrijving = rateplan.Naam, .ItemType = PrijsTreeItemType.Rateplan, .Parent = cPrijs}
                                    For i = 0 To Me._numberOfItems - 1
                                        rateplanItem.Values(i) = rateplanAvailDict.GetValueOrDefault($"{rateplan.ID}|{datum.Date.AddDays(i).Date}")
                                    Next
                                    ' Inserting at 0 lists the rate plans in reverse order of
                                    ' rateplanList.
                                    cPrijs.Items.Insert(0, rateplanItem)
                                End If
                            Next
                        End If
                    End If
                End If
            Next

            accommodatieitem.Parent = item

            item.Items.Add(accommodatieitem)
        Next

        ' Compares every accommodation row with every group-level price row; without
        ' BoekenPerGroep this method adds no price rows to the group item, so nothing it added
        ' gets flagged.
        For Each tr In item.Items
            If tr.ItemType = PrijsTreeItemType.AccommodatieItem Then
                For Each prijs In item.Items
                    If prijs.ItemType = PrijsTreeItemType.Prijs Then
                        Dim found = False
                        For Each tr2 In tr.Items
                            If tr2.ItemType = PrijsTreeItemType.Prijs AndAlso prijs.Tag = tr2.Tag Then
                                found = True
                                For i = 0 To Me._numberOfItems - 1
                                    ' Flags each day separately where the accommodation's price
                                    ' differs from the group's.
                                    tr2.ValueIsDifferent(i) = BoekingsTabelHelper.IsDifferent(tr2.Values(i), prijs.Values(i))
                                Next

                                ' Once set, GroupPriceMissing stays true, so a later matching
                                ' price cannot clear it.
                                If Not tr2.Parent.GroupPriceMissing Then
                                    tr2.Parent.GroupPriceMissing = tr2.ValueIsDifferent.Any(Function(a) a.Value)
                                End If
                                Exit For
                            End If
                        Next

                        ' An accommodation without a group price marks both the accommodation and
                        ' that group price row.
                        If Not found Then
                            tr.GroupPriceMissing = True
                            prijs.GroupPriceMissing = True
                        End If
                    End If
                Next
            End If
        Next
    End Function

End Class
