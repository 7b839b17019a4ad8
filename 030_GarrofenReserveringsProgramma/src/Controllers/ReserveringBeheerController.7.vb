' Edits the reservation held in varReservering. It links free-text lines to extra-cost entries and
' reorders and renumbers lines, manages each line's actions, travellers and payments, and builds
' supplementary orders from an existing reservation or an accommodation. Most methods change
' varReservering's collections in memory, pass deletions to _UnitOfWork, and finish with Notify,
' whose ViewUpdateArgs names the method so observers can refresh. Batch builders set DisableNotify
' and DisableAddEmptyRegel around their loops and reset them in Finally, then call
' AddRegelIfNeeded and Bereken once. Every payment change recomputes Betaald as the sum of all
' Betaling amounts.
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models.Interfaces
Imports System.Data.Entity
Imports System.Text.RegularExpressions

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable

#Region " Public Methods "


    ''' <summary>
    ''' Walks the lines by index from last to first and handles only plain text lines. It tries to
    ''' link each one to an extra-cost entry, then reads pool size, room count and nights from the
    ''' original description to set Aantal, AantalNachten and a per-unit price.
    ''' </summary>
    Public Sub MatchExtraKostenRegels()
        Dim kostenLijst As List(Of ExtraKosten)

        ' The cost list is fetched once for the reservation's accommodations and reused for every
        ' line in the loop.
        kostenLijst = KostenLijstController.GetKostenLijst(varReservering, GetAccommodatiesInReserveringForExtraKosten(), True, AllCosts(), Nothing)

        For i = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
            Dim lRegel As ReserveringRegel
            lRegel = varReservering.ReserveringRegel(i)

            ' Lines already tied to an accommodation, arrangement or extra cost are skipped. A
            ' line matched here gets Extrakosten set, so a later run leaves it alone.
            If String.IsNullOrWhiteSpace(lRegel.Omschrijving) = False AndAlso lRegel.Accommodatie.HasValue = False AndAlso lRegel.ArrangementID.HasValue = False AndAlso lRegel.Extrakosten.HasValue = False Then

                Dim tmpOmschrijving As String
                Dim originalValue As String

                ' The untouched text is kept because the quantity patterns below must read the
                ' full description, including any part after a colon that gets cut off further on.
                originalValue = lRegel.Omschrijving
                ' ImportTorTekst is removed first, so a description made of ImportTorTekst
                ' followed by a code is looked up by that code alone.
                tmpOmschrijving = lRegel.Omschrijving.Replace(ImportTorTekst, "")
                Dim lExtraKostenRegel = GetKostenByCodeOrOmschrijving(kostenLijst, tmpOmschrijving)
                ' Second attempt: if the whole text matches nothing, only the part before the
                ' first colon is tried. For example, "Cleaning: 2 room" is looked up as
                ' "Cleaning".
                If lExtraKostenRegel Is Nothing AndAlso tmpOmschrijving.Contains(":") Then
                    tmpOmschrijving = tmpOmschrijving.Substring(0, tmpOmschrijving.IndexOf(":"))
                    lExtraKostenRegel = GetKostenByCodeOrOmschrijving(kostenLijst, tmpOmschrijving)
                End If

                If lExtraKostenRegel IsNot Nothing Then
                    lRegel.Extrakosten = lExtraKostenRegel.ID
                    ' WijzigBtw takes an index, so the line's position is looked up by reference.
                    ' It gives the line the matched entry's VAT percentage.
                    WijzigBtw(varReservering.ReserveringRegel.IndexOf(lRegel), lExtraKostenRegel.BtwPercentage)
                End If

                ' Written back even when nothing matched. ImportTorTekst is always gone, and if
                ' the first lookup failed on a text with a colon, everything from the colon on is
                ' dropped as well.
                lRegel.Omschrijving = tmpOmschrijving

                ' RightToLeft plus the lookbehind on a space (\040) captures the word just before
                ' the marker. In "Pool 4ps x 3n x 2 room" this pattern yields "4", the nights
                ' pattern "3" and the room pattern "2".
                Dim lRegex = New Regex("(?<=\040).+?(?=ps x )", RegexOptions.RightToLeft)

                Dim poolSize As Integer
                Dim roomCount As Integer
                Dim nights As Integer

                ' TryParse leaves 0 when the pattern is missing or the captured text is not a
                ' whole number, and the checks below treat 0 as not present.
                Integer.TryParse(lRegex.Match(originalValue).Value, poolSize)

                lRegex = New Regex("(?<=\040).+?(?=n x )", RegexOptions.RightToLeft)
                Integer.TryParse(lRegex.Match(originalValue).Value, nights)

                lRegex = New Regex("(?<=\040).+?(?= room)", RegexOptions.RightToLeft)
                Integer.TryParse(lRegex.Match(originalValue).Value, roomCount)

                ' Pool size alone or room count alone becomes Aantal, and both together multiply,
                ' so 4 and 2 give 8. With only nights found, Aantal is cleared so the divisor uses
                ' 1. With nothing found, Aantal keeps its old value.
                If poolSize > 0 Then
                    lRegel.Aantal = poolSize
                End If

                If roomCount > 0 Then
                    lRegel.Aantal = roomCount
                End If

                If poolSize > 0 AndAlso roomCount > 0 Then
                    lRegel.Aantal = roomCount * poolSize
                End If

                If poolSize = 0 AndAlso roomCount = 0 AndAlso nights > 0 Then
                    lRegel.Aantal = Nothing
                End If

                If nights > 0 Then
                    lRegel.AantalNachten = nights
                End If

                ' The existing price is treated as a total and split per unit. In the example, 8 ×
                ' 3 divides it by 24. A null Aantal or AantalNachten counts as 1, so a text with
                ' only "5n x " divides by 5.
                If poolSize + roomCount + nights > 0 Then
                    lRegel.EenheidPrijs = lRegel.EenheidPrijs / (If(lRegel.Aantal, 1) * If(lRegel.AantalNachten, 1))
                End If

            End If
        Next

        ' One notification for the whole pass, not one per line.
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "MatchExtraKostenRegels()", ""))

    End Sub
    ''' <summary>
    ''' Sorts the lines by Regelnummer, then rewrites the numbers as 0, 1, 2… so they are contiguous
    ''' and equal the list positions. RegelOmlaag and RegelOmhoog depend on that.
    ''' </summary>
    Public Sub SortAndRenumberRegels() Implements IReserveringBeheerController.SortAndRenumberRegels

        varReservering.ReserveringRegel.Sort(Function(r1, r2)

                                                 'HideOnPrint regel bij kosten worden hardcoded op regelnummer 0 gezet
                                                 If r1.HideOnPrint Then
                                                     ' The comparer itself changes the lines. A
                                                     ' hidden-on-print line with an accommodation is
                                                     ' forced to Regelnummer 0, so it sorts ahead of
                                                     ' lines numbered 1 or more.
                                                     If r1.Accommodatie IsNot Nothing Then
                                                         r1.Regelnummer = 0
                                                     End If
                                                 End If
                                                 If r2.HideOnPrint Then
                                                     If r2.Accommodatie IsNot Nothing Then
                                                         r2.Regelnummer = 0
                                                     End If
                                                 End If

                                                 Return r1.Regelnummer.CompareTo(r2.Regelnummer)
                                             End Function)

        For i As Integer = 0 To varReservering.ReserveringRegel.Count - 1
            varReservering.ReserveringRegel(i).Regelnummer = i
        Next

    End Sub
    ''' <summary>
    ''' Moves a line down by swapping its number with the next line's, for example 2 and 3 become 3
    ''' and 2, then re-sorts. For the last line only the renumbering and notification run. Any
    ''' exception is caught and discarded, and no notification is sent then.
    ''' </summary>
    Public Sub RegelOmlaag(regelIndex As Integer)
        Try
            If regelIndex < varReservering.ReserveringRegel.Count - 1 Then
                varReservering.ReserveringRegel(regelIndex + 1).Regelnummer -= 1
                varReservering.ReserveringRegel(regelIndex).Regelnummer += 1
            End If
            SortAndRenumberRegels()
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RegelOmlaag()", ""))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of RegelOmlaag: it swaps numbers with the previous line, and index 0 leaves the
    ''' numbers unchanged before renumbering.
    ''' </summary>
    Public Sub RegelOmhoog(regelIndex As Integer)
        Try
            If regelIndex > 0 Then
                varReservering.ReserveringRegel(regelIndex - 1).Regelnummer += 1
                varReservering.ReserveringRegel(regelIndex).Regelnummer -= 1
            End If
            SortAndRenumberRegels()
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RegelOmhoog()", ""))
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clears every line, going from the end so that removals do not shift the lines still to be
    ''' visited. Each line is detached through Reservering1 and passed to the unit of work's Delete.
    ''' The Contains check covers a line that is already gone from the list. BerekenTotalen then
    ''' recomputes the totals over the empty list.
    ''' </summary>
    Public Sub RemoveReserveringRegels()
        For i As Integer = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
            varReservering.ReserveringRegel(i).Reservering1 = Nothing
            Dim regel = varReservering.ReserveringRegel(i)
            _UnitOfWork.ReserveringRegel.Delete(regel)
            If varReservering.ReserveringRegel.Contains(regel) Then
                varReservering.ReserveringRegel.Remove(regel)
            End If
        Next

        BerekenTotalen()

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RemoveReserveringRegels()", ""))
    End Sub
    ''' <summary>
    ''' Copies only Journaalpost and ExternalBookkeepingId onto the stored payment found by ID, then
    ''' commits at once. The passed payment must have a Journaalpost, because .Value is read.
    ''' </summary>
    Public Sub UpdateBetaling(lBetaling As Betaling)
        Dim lDbBetaling = _UnitOfWork.Betaling.FindById(lBetaling.ID)
        lDbBetaling.Journaalpost = lBetaling.Journaalpost.Value
        lDbBetaling.ExternalBookkeepingId = lBetaling.ExternalBookkeepingId
        _UnitOfWork.Betaling.UpdateWithoutDateTime(lDbBetaling)
        _UnitOfWork.CommitWithoutDateTime()
    End Sub


#End Region


#Region " Eigendommen "

#End Region

#Region " I ReserveringBeheerController "

    ''' <summary>
    ''' Wraps WijzigActies for a single action: Nothing clears all actions, and a value becomes a
    ''' one-element list. Lines without an accommodation are ignored and get no notification.
    ''' </summary>
    Public Sub WijzigActie(index As Integer, actie As Integer?) Implements IReserveringBeheerController.WijzigActie
        If varReservering.ReserveringRegel(index).Accommodatie IsNot Nothing Then
            If actie Is Nothing Then
                WijzigActies(index, New List(Of Integer))
            Else
                WijzigActies(index, New List(Of Integer)({actie.Value}))
            End If
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigActie()", actie))
        End If
    End Sub
    ''' <summary>
    ''' Brings a line's actions in line with the requested IDs. The _inWijzigActies flag makes
    ''' nested calls, for example from WerkAccommodatieRegelsBij or a listener, do nothing. Finally
    ''' resets the flag even when Exit Sub is taken.
    ''' </summary>
    Public Sub WijzigActies(regelIndex As Integer, acties As List(Of Integer)) Implements IReserveringBeheerController.WijzigActies

        If varReservering.ReserveringRegel(regelIndex).Accommodatie IsNot Nothing AndAlso _inWijzigActies = False Then

            _inWijzigActies = True

            Try

                Dim actieId As Integer
                actieAutomatischToegepast = False

                ' An empty list removes all actions from the end backwards and clears Actie and
                ' ToegepasteActie. Exit Sub skips the final Notify, but RemoveActie notifies once
                ' per removal.
                If acties.Count = 0 Then 'actie verwijderen

                    For i As Integer = varReservering.ReserveringRegel(regelIndex).Acties.Count - 1 To 0 Step -1
                        RemoveActie(regelIndex, i)
                    Next

                    varReservering.ReserveringRegel(regelIndex).Actie = Nothing
                    varReservering.ReserveringRegel(regelIndex).ToegepasteActie = Nothing
                    WerkAccommodatieRegelsBij(-1)

                    Exit Sub

                End If

                ' eerst checken, welke er al zijn en daar niet meer aankomen
                For i As Integer = varReservering.ReserveringRegel(regelIndex).Acties.Count - 1 To 0 Step -1
                    ' FirstOrDefault gives 0 when the existing ActieID was not requested, so ID 0
                    ' counts as absent. With existing {3,5} and requested {5,7}, action 3 is
                    ' removed, 5 stays and leaves acties, and {7} remains to be added.
                    actieId = acties.FirstOrDefault(Function(id As Integer) id = varReservering.ReserveringRegel(regelIndex).Acties.Item(i).ActieID)
                    If actieId = 0 Then
                        'verdwenen, dus verwijderen
                        RemoveActie(regelIndex, i)
                    Else
                        '// gevonden en dus niets aan doen... 
                        varReservering.ReserveringRegel(regelIndex).Acties.Item(i).ActieID = actieId
                        ' acties is the caller's list and is changed here. After this loop it
                        ' holds only the IDs still to add, and that reduced list is what the final
                        ' notification carries.
                        acties.Remove(actieId)
                    End If
                Next

                '// nu nog de nieuwe toevoegen aan rijtje
                For Each actieId In acties
                    ' New action rows start with Bedrag 0 and take the line's current ID.
                    Dim ReserveringRegelActie = varReservering.ReserveringRegel(regelIndex).Acties.AddNew
                    ReserveringRegelActie.ActieID = actieId
                    ReserveringRegelActie.ReserveringRegelID = varReservering.ReserveringRegel(regelIndex).ID
                    ReserveringRegelActie.Bedrag = 0
                Next
                ' en althans wel de eerste uit het rijtje toepassen
                varReservering.ReserveringRegel(regelIndex).ToegepasteActie = varReservering.ReserveringRegel(regelIndex).Acties(0).ActieID
                ' ToegepasteActie comes from the first entry in the Acties collection, not from
                ' the first requested ID. WerkAccommodatieRegelsBij is then called with -1.
                WerkAccommodatieRegelsBij(-1)
                ' en ReserveringBeheer de wisseling laten verwerken...
            Finally
                _inWijzigActies = False
            End Try

            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigActie()", acties))

        End If

    End Sub
    ''' <summary>
    ''' Geboortejaar comes from the date, or is 0 when no date is given. The traveller is only added
    ''' to the in-memory collection.
    ''' </summary>
    Public Sub AddReiziger(naam As String, datum As Date?, email As String, telefoon As String, adres As String, postcode As String, plaats As String, land As Integer, kenteken As String, idKaart As String, Optional accommodatieId As Integer? = Nothing) Implements IReserveringBeheerController.AddReiziger
        Dim lNewreiziger As ReserveringReiziger = varReservering.ReserveringReiziger.AddNew
        lNewreiziger.Naam = naam
        lNewreiziger.Geboortejaar = If(datum.HasValue, datum.Value.Year, 0)
        lNewreiziger.Geboortedatum = datum
        lNewreiziger.Email = email
        lNewreiziger.Telefoon = telefoon
        lNewreiziger.Adres = adres
        lNewreiziger.Postcode = postcode
        lNewreiziger.Plaats = plaats
        lNewreiziger.Land = land
        lNewreiziger.Kenteken = kenteken
        lNewreiziger.IdKaart = idKaart
        lNewreiziger.Accommodatie = accommodatieId
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddReiziger()", naam))
    End Sub
    ''' <summary>
    ''' Passes the action to the unit of work's Delete, then drops it from Acties if it is still
    ''' there. The notification carries the line index.
    ''' </summary>
    Public Sub RemoveActie(indexregel As Integer, indexActie As Integer) Implements IReserveringBeheerController.RemoveActie
        Dim del As ReserveringRegelActie = varReservering.ReserveringRegel(indexregel).Acties.Item(indexActie)
        _UnitOfWork.ReserveringRegelActie.Delete(del)
        If varReservering.ReserveringRegel(indexregel).Acties.Contains(del) Then
            varReservering.ReserveringRegel(indexregel).Acties.Remove(del)
        End If
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RemoveActie()", indexregel))
    End Sub
    ''' <summary>
    ''' A traveller with ID 0 is only taken out of the list, with no unit-of-work delete. A nonzero
    ''' ID is also passed to Delete.
    ''' </summary>
    Public Sub RemoveReiziger(index As Integer) Implements IReserveringBeheerController.RemoveReiziger
        Dim del As ReserveringReiziger = varReservering.ReserveringReiziger.Item(index)
        If del.ID <> 0 Then
            _UnitOfWork.ReserveringReiziger.Delete(del)
        End If
        If varReservering.ReserveringReiziger.Contains(del) Then
            varReservering.ReserveringReiziger.Remove(del)
        End If
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RemoveReiziger()", index))
    End Sub
    ''' <summary>
    ''' The new payment is the last entry, so its index is Count - 1. With two existing payments
    ''' this returns 2.
    ''' </summary>
    Public Function AddBetaling() As Integer Implements IReserveringBeheerController.AddBetaling
        varReservering.Betaling.AddNew()
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddBetaling()", ""))
        Return varReservering.Betaling.Count - 1
    End Function
    ''' <summary>
    ''' Refuses to delete a payment that is already exported, meaning its payment method has a
    ''' Grootboekrekening and the payment has a Journaalpost. Otherwise the payment is deleted and
    ''' Betaald is re-summed. For example, 100 and 50 left give 150, and no payments left give 0.
    ''' </summary>
    Public Sub RemoveBetaling(index As Integer) Implements IReserveringBeheerController.RemoveBetaling
        Dim lBetaling As Betaling = varReservering.Betaling(index)
        Dim refWijze = _UnitOfWork.Betaalwijze.FindById(lBetaling.Via)

        If refWijze IsNot Nothing AndAlso refWijze.Grootboekrekening IsNot Nothing AndAlso lBetaling.Journaalpost IsNot Nothing Then
            Throw New Exception(String.Format(My.Resources.ControllerStrings.BetalingX0IsGeexporteerdNaarDeAdministrati, lBetaling.Referentie))
        End If

        _UnitOfWork.Betaling.Delete(lBetaling)
        'Betaling uit lijst verwijderen
        If varReservering.Betaling.Contains(lBetaling) Then
            varReservering.Betaling.Remove(lBetaling)
        End If
        'betaald opnieuw berekenen
        varReservering.Betaald = varReservering.Betaling.Sum(Function(mvrItem) mvrItem.Bedrag)

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RemoveBetaling()", index))
    End Sub
    Public Sub ReCalculateBetaald() Implements IReserveringBeheerController.ReCalculateBetaald
        varReservering.Betaald = varReservering.Betaling.Sum(Function(mvrItem) mvrItem.Bedrag)
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "ReCalculateBetaald()", ""))
    End Sub

#End Region

#Region " I ReserveringFields "

    ''' <summary>
    ''' Builds the order from the source reservation, then appends the template lines as locked
    ''' rows. Notifications and automatic empty lines are off during the loop, so AddRegelIfNeeded
    ''' and Bereken run once at the end.
    ''' </summary>
    Public Sub CreateOrderReservering(reserveringId As Integer, lines As List(Of ReserveringRegel)) Implements IReserveringBeheerController.CreateOrderReservering

        ' eerst bestaande props zoals kopij normaal gebeurd
        CreateOrderReservering(reserveringId)

        '// de leeg verklaarde regel (standaard bij create) verwijderen
        Me.RemoveEmptyRegels()

        DisableAddEmptyRegel = True
        DisableNotify = True

        ' Reverses the caller's list in place. A list returned by SplitLines, which is in reverse
        ' order, goes back to its original order this way.
        lines.Reverse()

        Try
            For Each templateRegel In lines
                ' TypeOf also filters out Nothing entries.
                If TypeOf templateRegel Is ReserveringRegel Then
                    Dim lineIndex = AddReserveringRegel(CType(templateRegel, ReserveringRegel).RegelSoort)

                    ' Cost fields are copied only for lines linked to an extra cost. Price, VAT,
                    ' term and quantity are applied after WijzigCode, so the template's values are
                    ' the last ones written.
                    If CType(templateRegel, ReserveringRegel).Extrakosten.HasValue Then
                        WijzigCode(lineIndex, CType(templateRegel, ReserveringRegel).Extrakosten.Value)
                        WijzigEenheidPrijs(lineIndex, CType(templateRegel, ReserveringRegel).EenheidPrijs)
                        WijzigBtw(lineIndex, CType(templateRegel, ReserveringRegel).Percentage)
                        WijzigTermijn(lineIndex, CType(templateRegel, ReserveringRegel).AantalNachten)
                        WijzigAantal(lineIndex, CType(templateRegel, ReserveringRegel).Aantal)
                    End If

                    ' Every line gets the template's description, and LockRow then locks it.
                    WijzigOmschrijving(lineIndex, templateRegel.Omschrijving)

                    LockRow(lineIndex, True)

                End If

            Next
        Finally
            DisableAddEmptyRegel = False
            DisableNotify = False
        End Try

        AddRegelIfNeeded()
        Bereken()
    End Sub
    ''' <summary>
    ''' Moves the lines with the listed IDs out of this reservation: each is cloned into the result
    ''' and deleted here. Because the loop runs from the end, lines with IDs 10, 11 and 12 come back
    ''' as clones of 12, 11 and 10. IDs that are not found are ignored.
    ''' </summary>
    Public Function SplitLines(ids As List(Of Integer)) As List(Of ReserveringRegel) Implements IReserveringBeheerController.SplitLines

        Dim retList As List(Of ReserveringRegel) = New List(Of ReserveringRegel)

        For i As Integer = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
            If ids.Contains(varReservering.ReserveringRegel(i).ID) Then
                Dim newLine = varReservering.ReserveringRegel(i).Clone()
                retList.Add(newLine)
                Dim regel = varReservering.ReserveringRegel(i)
                _UnitOfWork.ReserveringRegel.Delete(regel)
                If varReservering.ReserveringRegel.Contains(regel) Then
                    varReservering.ReserveringRegel.Remove(regel)
                End If
            End If
        Next

        Bereken()

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "SplitLines()", Nothing))

        Return retList

    End Function

    ''' <summary>
    ''' Starts a fresh reservation through Create, then copies customer, invoice target, dates and
    ''' party from the source. It sets status AanvullendeOrder, with BronReserveringID pointing to
    ''' the source.
    ''' </summary>
    Public Sub CreateOrderReservering(reserveringId As Integer) Implements IReserveringBeheerController.CreateOrderReservering

        DisableNotify = True

        Create()

        varReserveringNummerGewijzigd = False

        DisableNotify = False

        ' Loaded with AsNoTracking together with its lines, so the entity framework context does
        ' not track the source. reserveringId must exist, because the next line reads the result
        ' directly.
        Dim templateReservering As Reservering = _UnitOfWork.Reservering.FindAll.AsNoTracking.Include(Function(r) r.ReserveringRegel).FirstOrDefault(Function(r) r.ID = reserveringId)

        ' No order may be added to a reservation already included in a final settlement.
        If templateReservering.VerwerktInEindafrekening.HasValue Then
            Throw New Exception(My.Resources.ControllerStrings.ReserveringIsVerwerktInEenEindafrekeningEr)
        End If

        varReservering.TouroperatorID = templateReservering.TouroperatorID
        varReservering.BronReserveringID = reserveringId
        varReservering.KlantID = templateReservering.KlantID
        varReservering.FactuurNaar = templateReservering.FactuurNaar
        varReservering.FactuurKlantID = templateReservering.FactuurKlantID
        varReservering.Status = ReserveringStatus.AanvullendeOrder

        ' A past arrival moves inside the remaining stay. It becomes today if departure is still
        ' ahead, otherwise the day before departure, keeping the original time with seconds set to
        ' zero. On the 10th, a stay from the 5th 14:00 to the 12th gives the 10th 14:00; a stay
        ' from the 1st to the 8th gives the 7th 14:00.
        If templateReservering.Aankomstdatum.Date < Date.Now.Date Then
            If templateReservering.Vertrekdatum.Date > Date.Now.Date Then
                varReservering.Aankomstdatum = New Date(Date.Now.Date.Year, Date.Now.Date.Month, Date.Now.Date.Day, templateReservering.Aankomstdatum.Hour, templateReservering.Aankomstdatum.Minute, 0)
            Else
                varReservering.Aankomstdatum = New Date(templateReservering.Vertrekdatum.AddDays(-1).Year, templateReservering.Vertrekdatum.AddDays(-1).Month, templateReservering.Vertrekdatum.AddDays(-1).Day, templateReservering.Aankomstdatum.Hour, templateReservering.Aankomstdatum.Minute, 0)
            End If
        Else
            varReservering.Aankomstdatum = templateReservering.Aankomstdatum
        End If

        varReservering.Vertrekdatum = templateReservering.Vertrekdatum
        varReservering.Datum = Date.Now

        varReservering.Volwassen = templateReservering.Volwassen
        varReservering.Kind = templateReservering.Kind
        varReservering.Jongeren = templateReservering.Jongeren
        varReservering.Baby = templateReservering.Baby

        DisableNotify = True

        Try
            ' Removes the lines that Create produced, with DisableNotify set.
            RemoveReserveringRegels()

            For Each templateRegel In templateReservering.ReserveringRegel
                ' Only visible accommodation lines are copied. They become automatic lines with
                ' price 0 that keep the description and VAT, so the source's amounts are not
                ' carried over.
                If templateRegel.RegelSoort = RegelSoort.Accommodatie AndAlso templateRegel.HideOnPrint = False Then
                    Dim newRegel As ReserveringRegel = New ReserveringRegel
                    varReservering.ReserveringRegel.Add(newRegel)
                    newRegel.Accommodatie = templateRegel.Accommodatie
                    newRegel.Omschrijving = templateRegel.Omschrijving
                    newRegel.Autoregel = True
                    newRegel.RegelSoort = RegelSoort.Accommodatie
                    newRegel.Btw = templateRegel.Btw
                    newRegel.Percentage = templateRegel.Percentage
                    newRegel.EenheidPrijs = 0
                End If
            Next
        Finally
            DisableNotify = False
        End Try

        AddRegelIfNeeded()
        _isExtraOrder = True
        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "CreateOrderReservering()", reserveringId))

    End Sub
    ''' <summary>
    ''' Replaces varReservering with a new reservation billed to the accommodation's owner, and
    ''' throws with the accommodation's name when Eigenaar is empty. It takes the next number and
    ''' the cash-register settings from GetInstellingen, sets one adult and a stay from today to
    ''' seven days later, and sends CrudActie.Create.
    ''' </summary>
    Public Sub CreateOrderAccommodatie(accommodatieId As Integer) Implements IReserveringBeheerController.CreateOrderAccommodatie

        Dim templateFromAccommodation As Accommodatie = GetAccommodationById(accommodatieId, False)

        If templateFromAccommodation.Eigenaar Is Nothing Then
            Throw New Exception(String.Format(My.Resources.ControllerStrings.ErIsGeenEigenaarIngevuldBijAccommodatieX0, templateFromAccommodation.Naam))
        End If

        varReservering = New Reservering
        varReservering.Status = ReserveringStatus.Reservering


        '// nieuwe teller (volgendeResrNr génereren
        varReservering.Reserveringnummer = GetInstellingen.VolgendReserveringnummer

        varReservering.CashRegisterSplitTicketsPerTraveler = GetInstellingen.CashRegisterSplitTicketsPerTraveler
        varReservering.CashRegisterTicketsToNewInvoice = GetInstellingen.CashRegisterTicketsToNewInvoice

        varReservering.Volwassen = 1
        varReservering.Datum = Date.Now


        varReserveringNummerGewijzigd = False

        Me.WijzigAankomstDatum(Date.Now.Date)
        Me.WijzigVertrekDatum(Date.Now.AddDays(7).Date)
        varReservering.BronAccommodatieID = accommodatieId
        varReservering.KlantID = templateFromAccommodation.Eigenaar.Value
        NeedsSave1 = True 'voor de accommodatieregel toe te voegen

        _isExtraOrder = True

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.Create, "SetOrderAccommodatie()", accommodatieId))

    End Sub
    ''' <summary>
    ''' Same owner check as CreateOrderAccommodatie, but applies the accommodation and its owner to
    ''' the current reservation and resets status and date.
    ''' </summary>
    Public Sub SetOrderAccommodatie(accommodatieId As Integer) Implements IReserveringBeheerController.SetOrderAccommodatie

        Dim templateFromAccommodation As Accommodatie = GetAccommodationById(accommodatieId, False)

        If templateFromAccommodation.Eigenaar Is Nothing Then
            Throw New Exception(String.Format(My.Resources.ControllerStrings.ErIsGeenEigenaarIngevuldBijAccommodatieX0, templateFromAccommodation.Naam))
        End If

        varReservering.BronAccommodatieID = accommodatieId
        varReservering.KlantID = templateFromAccommodation.Eigenaar.Value
        varReservering.Status = ReserveringStatus.Reservering
        varReservering.Datum = Date.Now

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.Create, "SetOrderAccommodatie()", accommodatieId))

    End Sub
    ''' <summary>
    ''' The export check uses the newly chosen payment method. The Integer overload instead looks up
    ''' the method already stored on the payment. via.ID is read without a check, so via must be
    ''' set.
    ''' </summary>
    Public Sub WijzigBetaling(index As Integer, datum As DateTime, via As Betaalwijze, journaalpostId As Integer?, bedrag As Decimal, referentie As String) Implements IReserveringBeheerController.WijzigBetaling

        If via IsNot Nothing AndAlso via.Grootboekrekening IsNot Nothing AndAlso varReservering.Betaling(index).Journaalpost IsNot Nothing Then
            Throw New Exception($"Betaling {varReservering.Betaling(index).Referentie} is geëxporteerd naar de administratie en mag daarom niet aangepast worden.")
        End If

        Dim lBetaling = varReservering.Betaling(index)

        lBetaling.Datum = datum
        lBetaling.Via = via.ID
        lBetaling.Bedrag = bedrag
        lBetaling.Journaalpost = journaalpostId
        lBetaling.Referentie = referentie

        '//Betaald opnieuw berekenen
        varReservering.Betaald = varReservering.Betaling.Sum(Function(mvrItem) mvrItem.Bedrag)

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigBetaling()", ""))

    End Sub
    ''' <summary>
    ''' Looks up the payment's current method through the unit of work before deciding whether the
    ''' payment is exported and may not change.
    ''' </summary>
    Public Sub WijzigBetaling(index As Integer, datum As DateTime, via As Integer, journaalpostId As Integer?, bedrag As Decimal, referentie As String) Implements IReserveringBeheerController.WijzigBetaling

        Dim refWijze As Betaalwijze

        refWijze = _UnitOfWork.Betaalwijze.FindById(varReservering.Betaling(index).Via)

        If refWijze IsNot Nothing AndAlso refWijze.Grootboekrekening IsNot Nothing AndAlso varReservering.Betaling(index).Journaalpost IsNot Nothing Then
            Throw New Exception($"Betaling {varReservering.Betaling(index).Referentie} is geëxporteerd naar de administratie en mag daarom niet aangepast worden.")
        End If

        Dim lBetaling = varReservering.Betaling(index)

        lBetaling.Datum = datum
        lBetaling.Via = via
        lBetaling.Bedrag = bedrag
        lBetaling.Journaalpost = journaalpostId
        lBetaling.Referentie = referentie

        '//Betaald opnieuw berekenen
        varReservering.Betaald = varReservering.Betaling.Sum(Function(mvrItem) mvrItem.Bedrag)

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigBetaling()", ""))

    End Sub

#End Region

End Class
End Namespace
