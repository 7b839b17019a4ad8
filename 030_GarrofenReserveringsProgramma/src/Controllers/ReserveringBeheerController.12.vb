' Edits the reservation held in varReservering and keeps its derived data in step. Each public
' setter writes one field, runs the recalculations that depend on it (accommodation rules,
' automatic cost lines, payment dates, totals, commission, translated descriptions) and then calls
' Notify with ViewUpdateArgs so observers can refresh. The headcount setters set DisableNotify to
' True while their helpers run and send a single Notify from Finally. In this file the first
' ViewUpdateArgs argument is True for edits that recalculate lines and False for plain field
' edits. State shared between calls includes _skipReizigerCheckIfItWasAlreadyWrong, the lazily
' built _allCosts lookup and the cached _CustomerEarlierReservations count.
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Helper
Imports Garrofen.ReserveringsProgramma.RefreshHelper
Imports System.Net.Http
Imports Garrofen.Business.Interfaces
Imports Garrofen.Models
Imports ServiceStack.Common.Extensions
Imports DevExpress.Data.Extensions

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable


    ''' <summary>
    ''' Stores the adult count, optionally rebuilds the travelers, then reruns accommodation and
    ''' automatic cost rules. Because Notify sits in Finally, observers are told even when a helper
    ''' throws; the exception still propagates afterwards.
    ''' </summary>
    Public Sub WijzigAantalVolwassen(aantalPersonen As Integer, Optional shouldUpdateReizigers As Boolean = False) Implements IReserveringBeheerController.WijzigAantalVolwassen
        ' The previous DisableNotify value is saved and restored rather than forced to False, so a
        ' caller that had already set it to True keeps it True after this call.
        Dim oldValue = DisableNotify

        DisableNotify = True

        Try

            Me.varReservering.Volwassen = aantalPersonen
            ' Any headcount change clears this flag, whatever its earlier value.
            Me._skipReizigerCheckIfItWasAlreadyWrong = False
            If shouldUpdateReizigers Then
                UpdateReizigers(True)
            End If

            'Nieuwe persoon toegevoegd
            WerkAccommodatieRegelsBij(-1)
            WerkAutoKostenRegelsBij(True)
        Finally
            DisableNotify = oldValue
            Notify(Me.varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAantalPersonen()", aantalPersonen))
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the adult setter, for the nullable youth count, including saving and
    ''' restoring the earlier DisableNotify value.
    ''' </summary>
    Public Sub WijzigJongeren(jongeren As Integer?, Optional shouldUpdateReizigers As Boolean = False) Implements IReserveringBeheerController.WijzigAantalJongeren
        Dim oldValue = DisableNotify

        DisableNotify = True

        Try

            Me.varReservering.Jongeren = jongeren
            Me._skipReizigerCheckIfItWasAlreadyWrong = False
            If shouldUpdateReizigers Then
                UpdateReizigers(True)
            End If

            'Nieuwe persoon toegevoegd
            WerkAccommodatieRegelsBij(-1)
            WerkAutoKostenRegelsBij(True)
        Finally
            DisableNotify = oldValue

            Notify(Me.varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigJongeren()", jongeren))
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the adult and youth setters, this one does not save the previous DisableNotify value.
    ''' Finally always sets it to False, so a caller that had set it to True finds it False
    ''' afterwards.
    ''' </summary>
    Public Sub WijzigAantalBaby(editValue As Integer?, Optional shouldUpdateReizigers As Boolean = False) Implements IReserveringBeheerController.WijzigAantalBaby
        DisableNotify = True

        Try

            Me.varReservering.Baby = editValue
            Me._skipReizigerCheckIfItWasAlreadyWrong = False
            If shouldUpdateReizigers Then
                UpdateReizigers(True)
            End If

            'Nieuwe persoon toegevoegd
            WerkAccommodatieRegelsBij(-1)
            WerkAutoKostenRegelsBij(True)
        Finally
            DisableNotify = False
            Notify(Me.varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAantalBaby()", editValue))
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the baby setter: DisableNotify is forced back to False in Finally rather
    ''' than restored.
    ''' </summary>
    Public Sub WijzigAantalKind(editValue As Integer?, Optional shouldUpdateReizigers As Boolean = False) Implements IReserveringBeheerController.WijzigAantalKind

        DisableNotify = True

        Try

            Me.varReservering.Kind = editValue
            Me._skipReizigerCheckIfItWasAlreadyWrong = False
            If shouldUpdateReizigers Then
                UpdateReizigers(True)
            End If

            'Nieuwe persoon toegevoegd
            WerkAccommodatieRegelsBij(-1)
            WerkAutoKostenRegelsBij(True)
        Finally
            DisableNotify = False
            Notify(Me.varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAantalKind()", editValue))
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as the baby and child setters, for the senior count.
    ''' </summary>
    Public Sub WijzigAantalSenior(aantal As Integer?, Optional shouldUpdateReizigers As Boolean = False) Implements IReserveringBeheerController.WijzigAantalSenior

        DisableNotify = True

        Try

            Me.varReservering.Senior = aantal
            Me._skipReizigerCheckIfItWasAlreadyWrong = False
            If shouldUpdateReizigers Then
                UpdateReizigers(True)
            End If

            'Nieuwe persoon toegevoegd
            WerkAccommodatieRegelsBij(-1)
            WerkAutoKostenRegelsBij(True)
        Finally
            DisableNotify = False
            Notify(Me.varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAantalKind()", aantal))
        End Try
    End Sub

    Public Sub WijzigCashRegisterTicketsToNewInvoice(cashRegisterTicketsToNewInvoice As Boolean) Implements IReserveringBeheerController.WijzigCashRegisterTicketsToNewInvoice

        varReservering.CashRegisterTicketsToNewInvoice = cashRegisterTicketsToNewInvoice

        Notify(Me.varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigCashRegisterTicketsToNewInvoice()", cashRegisterTicketsToNewInvoice))
    End Sub

    Public Sub WijzigCashRegisterSplitTicketsPerTraveler(cashRegisterSplitTicketsPerTraveler As Boolean) Implements IReserveringBeheerController.WijzigCashRegisterSplitTicketsPerTraveler

        varReservering.CashRegisterSplitTicketsPerTraveler = cashRegisterSplitTicketsPerTraveler

        Notify(Me.varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigCashRegisterSplitTicketsPerTraveler()", cashRegisterSplitTicketsPerTraveler))
    End Sub

    Public Sub WijzigNoodNaam(text As String) Implements IReserveringBeheerController.WijzigNoodNaam
        Me.varReservering.NoodNaam = text
        Notify(Me.varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigNoodNaam()", text))
    End Sub

    Public Sub WijzigNoodNummer(text As String) Implements IReserveringBeheerController.WijzigNoodNummer
        Me.varReservering.NoodTelefoonnummer = text
        Notify(Me.varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigNoodNummer()", text))
    End Sub

    ''' <summary>
    ''' Besides storing the number, it sets varFactuurnummerGewijzigd to record that the number was
    ''' changed. Nothing in this file clears that flag.
    ''' </summary>
    Public Sub WijzigFactuurnummer(nummer As Integer?) Implements IReserveringBeheerController.WijzigFactuurnummer
        varReservering.Factuurnummer = nummer
        varFactuurnummerGewijzigd = True
        Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigFactuurnummer()", nummer))
    End Sub

    ''' <summary>
    ''' Sets varReserveringNummerGewijzigd in the same way as the invoice number setter does for its
    ''' flag.
    ''' </summary>
    Public Sub WijzigReserveringsnummer(nummer As Integer) Implements IReserveringBeheerController.WijzigReserveringsnummer
        varReservering.Reserveringnummer = nummer
        varReserveringNummerGewijzigd = True
        Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigReserveringsnummer()", nummer))
    End Sub



    Public Sub WijzigFactuurDatum(datum As Date?) Implements IReserveringBeheerController.WijzigFactuurDatum
        varReservering.Factuurdatum = datum

        ' BerekenBetaaldatums runs only after the new invoice date has been stored, so it works
        ' with the updated value.
        BerekenBetaaldatums()

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "wijzigdatum()", datum))
    End Sub

    ''' <summary>
    ''' Unlike the invoice date setter, a change of the reservation date also reruns the
    ''' accommodation rules for all lines (-1).
    ''' </summary>
    Public Sub WijzigDatum(datum As Date?) Implements IReserveringBeheerController.WijzigDatum
        varReservering.Datum = datum

        BerekenBetaaldatums()
        WerkAccommodatieRegelsBij(-1)

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "wijzigdatum()", datum))
    End Sub

    Public Sub WijzigVervalOptie(datum As Date?) Implements IReserveringBeheerController.WijzigVervalOptie
        varReservering.OptieVervaldatum = datum
        Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVervalOptie()", datum))
    End Sub

    Public Sub WijzigVervalDatum(datum As Date?) Implements IReserveringBeheerController.WijzigVervalDatum
        varReservering.Vervaldatum = datum
        Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVervalDatum()", datum))
    End Sub

    Public Sub WijzigMemo(memo As String) Implements IReserveringBeheerController.WijzigMemo
        ' Returns without notifying when there is no reservation or the text is unchanged. VB
        ' string equality treats Nothing as "", so passing Nothing while Memo is "" also counts as
        ' unchanged. A Nothing memo is stored as "".
        If Me.varReservering Is Nothing OrElse Me.varReservering.Memo = memo Then Return
        Me.varReservering.Memo = If(memo, "")
        Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigMemo()", memo))
    End Sub

    Public Sub WijzigMemoIntern(memo As String) Implements IReserveringBeheerController.WijzigMemoIntern
        ' Same guard and Nothing-to-"" rule as WijzigMemo, applied to the internal memo.
        If Me.varReservering Is Nothing OrElse Me.varReservering.MemoIntern = memo Then Return
        Me.varReservering.MemoIntern = If(memo, "")
        Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigMemoIntern()", memo))
    End Sub


    ''' <summary>
    ''' Appends a line numbered one past the highest existing Regelnummer. For example, existing
    ''' numbers 1, 2 and 5 give 6, and an empty list gives 1. It returns the line's index in the
    ''' collection, not its Regelnummer.
    ''' </summary>
    Public Function AddReserveringRegel(Optional regelsoort As RegelSoort = RegelSoort.Tekst) As Integer Implements IReserveringBeheerController.AddReserveringRegel
        Dim intMaxRegelnummer As Integer
        If varReservering.ReserveringRegel.Count > 0 Then
            intMaxRegelnummer = varReservering.ReserveringRegel.Max(Function(r) r.Regelnummer)
        Else
            intMaxRegelnummer = 0
        End If

        Dim rg As ReserveringRegel = varReservering.ReserveringRegel.AddNew()
        rg.Regelnummer = intMaxRegelnummer + 1
        rg.RegelSoort = regelsoort

        ' Sets the VAT of the new line through the internal helper so the line starts with that
        ' VAT setting before observers are notified.
        WijzigBtwInternal(varReservering.ReserveringRegel.IndexOf(rg), 3)

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddReserveringRegel()", ""))

        Return varReservering.ReserveringRegel.IndexOf(rg)

    End Function

    Public Sub RemoveInformationalLine(regelIndex As Integer) Implements IReserveringBeheerController.RemoveInformationalLine
        ' An index outside the list is ignored silently, with no notification.
        If Not varReservering.InformationalReservationLines.IsValidIndex(regelIndex) Then Exit Sub
        Dim rg As InformationalReservationLine = varReservering.InformationalReservationLines(regelIndex)

        _UnitOfWork.InformationalReservationLines.Delete(rg)

        ' The in-memory removal is guarded by Contains, so it does nothing if the line is already
        ' gone from the list after the unit-of-work delete.
        If varReservering.InformationalReservationLines.Contains(rg) Then
            varReservering.InformationalReservationLines.Remove(rg)
        End If

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RemoveReserveringRegel()", regelIndex))
    End Sub


    ''' <summary>
    ''' Deletes a line together with its sub-lines and any lines tied to the same accommodation,
    ''' then recalculates costs and totals. A line that is both hidden on print and locked is left
    ''' untouched.
    ''' </summary>
    Public Sub RemoveReserveringRegel(regelIndex As Integer) Implements IReserveringBeheerController.RemoveReserveringRegel
        If Not varReservering.ReserveringRegel.IsValidIndex(regelIndex) Then Exit Sub

        If varReservering.ReserveringRegel(regelIndex).HideOnPrint AndAlso varReservering.ReserveringRegel(regelIndex).Lock Then Exit Sub

        Dim accommodationId = varReservering.ReserveringRegel(regelIndex).Accommodatie
        'Subregels verwijderen
        Dim parentSubLine = varReservering.ReserveringRegel(regelIndex)
        ' Sub-lines are walked from the last index down, so reading parentSubLine.SubRegels(i)
        ' stays in range whether or not deleting a sub-line also shortens that collection.
        For i As Integer = varReservering.ReserveringRegel(regelIndex).SubRegels.Count - 1 To 0 Step -1
            Dim subline = parentSubLine.SubRegels(i)
            _UnitOfWork.ReserveringRegel.Delete(subline)
            If varReservering.ReserveringRegel.Contains(subline) Then
                varReservering.ReserveringRegel.Remove(subline)
            End If
        Next

        ' Removing sub-lines can shift the parent's position. For example, a parent at index 5
        ' with a sub-line at index 3 ends up at index 4, so the index is looked up again before it
        ' is used.
        regelIndex = varReservering.ReserveringRegel.IndexOf(parentSubLine)

        Dim rg As ReserveringRegel = varReservering.ReserveringRegel(regelIndex)
        'Reserveringregelconnectie weghalen
        varReservering.ReserveringRegel(regelIndex).Reservering1 = Nothing
        'Subregels weghalen
        If rg.Parent IsNot Nothing Then
            rg.Parent.SubRegels.Remove(rg)
            ' If the removed line leaves its parent with exactly one sub-line, that group is
            ' dissolved. The last sibling is detached, the parent's sub-line list is emptied and
            ' the parent line itself is deleted.
            If rg.Parent.SubRegels.Count = 1 Then
                For Each par In rg.Parent.SubRegels
                    par.Parent = Nothing
                Next
                rg.Parent.SubRegels.Clear()
                _UnitOfWork.ReserveringRegel.Delete(rg.Parent)

                If varReservering.ReserveringRegel.Contains(rg.Parent) Then
                    varReservering.ReserveringRegel.Remove(rg.Parent)
                End If

            End If
        End If

        'Reserveringregels weghalen
        _UnitOfWork.ReserveringRegel.Delete(rg)

        If varReservering.ReserveringRegel.Contains(rg) Then
            varReservering.ReserveringRegel.Remove(rg)
        End If

        ' When the removed line held an accommodation, every line whose ArrangementAccommodatieID
        ' matches is removed through a recursive call, working from the end of the list. Lines
        ' without that ID default to Integer.MinValue, so they do not match. Each recursive call
        ' also recalculates and notifies on its own.
        If accommodationId.HasValue Then
            For i As Integer = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                If varReservering.ReserveringRegel(i).ArrangementAccommodatieID.GetValueOrDefault(Integer.MinValue) = accommodationId.Value Then RemoveReserveringRegel(i)
            Next
            WerkAccommodatieRegelsBij(-1)
        End If

        ' Costs included in the rent are recalculated first and totals afterwards, both working on
        ' the list with the removed lines gone.
        KostenInHuurBerekenen()

        BerekenTotalen()


        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RemoveReserveringRegel()", regelIndex))
    End Sub


    ''' <summary>
    ''' Looks the cost up in _allCosts by ID and returns Nothing for an unknown ID. For an owner
    ''' booking, a cost flagged IsOptionalForOwner has IngebrepenBijHuur set to NietInbegrepen on
    ''' the returned object.
    ''' </summary>
    Private Function GetCostById(id As Integer) As ExtraKosten
        If Me._allCosts.Value.ContainsKey(id) Then
            Dim cost = Me._allCosts.Value(id)
            If _isOwner AndAlso cost.IsOptionalForOwner Then
                cost.IngebrepenBijHuur = InbegrepenBijHuur.NietInbegrepen
            End If
            Return cost
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Rewrites line descriptions in the reservation's language. With index Nothing every line is
    ''' processed, otherwise only that index. Each line is handled by the first of these it has: an
    ''' extra-cost code, then an arrangement, then an accommodation.
    ''' </summary>
    Private Sub RegelsVertalen(index As Integer?)
        For i As Integer = 0 To varReservering.ReserveringRegel.Count - 1
            If Not index.HasValue OrElse i = index.Value Then
                If varReservering.ReserveringRegel(i).Extrakosten.HasValue Then
                    Dim c = GetCostById(varReservering.ReserveringRegel(i).Extrakosten.Value)
                    If c IsNot Nothing Then

                        ' A non-blank description that matches none of the cost's language texts
                        ' is left as it is. If ExtraKostenLand is Nothing, the If(..., False)
                        ' treats it as no match, so the line is skipped as well.
                        If Not String.IsNullOrWhiteSpace(varReservering.ReserveringRegel(i).Omschrijving) Then
                            If Not If(c.ExtraKostenLand?.Any(Function(x) x.Omschrijving = varReservering.ReserveringRegel(i).Omschrijving), False) Then
                                Continue For
                            End If
                        End If

                        WijzigOmschrijvingViaExtraKostenCode(i, c)
                    End If
                ElseIf varReservering.ReserveringRegel(i).ArrangementID.HasValue Then
                    Dim arr As Arrangement = Me.GetArrangement(varReservering.ReserveringRegel(i).ArrangementID.Value)
                    If arr IsNot Nothing Then WijzigOmschrijvingViaArrangement(i, arr)
                ElseIf varReservering.ReserveringRegel(i).Accommodatie.HasValue Then
                    WijzigOmschrijvingViaAccommodatie(i, varReservering.ReserveringRegel(i))
                    ' For an accommodation line, the translated text is copied to its parent
                    ' unless the parent is an arrangement line.
                    If varReservering.ReserveringRegel(i).Parent IsNot Nothing Then
                        If Not varReservering.ReserveringRegel(i).Parent.ArrangementID.HasValue Then
                            varReservering.ReserveringRegel(i).Parent.Omschrijving = varReservering.ReserveringRegel(i).Omschrijving
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Chooses the arrangement text in the customer's language, matching on Taal. When several
    ''' entries match, the last one wins. The customer is fetched again for every entry in the loop.
    ''' </summary>
    Private Sub WijzigOmschrijvingViaArrangement(regelIndex As Integer, arrangement As Arrangement)
        Dim langDescription As String = String.Empty
        If varReservering.KlantID <> Nothing Then

            For Each ab In arrangement.ArrangementLand
                If ab.Taal = _customerController.FetchByID(varReservering.KlantID).Taal Then
                    langDescription = ab.Omschrijving

                End If
            Next
        End If

        ' Fallback when the customer gives no text: use the reservation's LanguageId, or Taal
        ' value 1 when LanguageId is empty. If nothing matches, the description becomes an empty
        ' string.
        If langDescription.IsNullOrEmptyOrWhiteSpace() Then
            Dim landen = arrangement.ArrangementLand.Where(Function(l) If(varReservering.LanguageId Is Nothing, l.Taal = 1, l.Taal = varReservering.LanguageId.Value))
            If landen.Count > 0 Then
                langDescription = landen(0).Omschrijving
            End If
        End If

        WijzigOmschrijvingInternal(regelIndex, langDescription)
    End Sub

    ''' <summary>
    ''' Same lookup as WijzigOmschrijvingViaArrangement, but the cost's language entries are matched
    ''' on their Land field rather than Taal.
    ''' </summary>
    Private Sub WijzigOmschrijvingViaExtraKostenCode(regelIndex As Integer, kosten As ExtraKosten)
        Dim laKo As ExtraKosten = kosten
        Dim langDescription As String = String.Empty
        If varReservering.KlantID <> Nothing Then
            For Each ab In laKo.ExtraKostenLand
                If ab.Land = _customerController.FetchByID(varReservering.KlantID).Taal Then
                    langDescription = ab.Omschrijving

                End If
            Next
        End If

        If langDescription.IsNullOrEmptyOrWhiteSpace() Then
            Dim landen = laKo.ExtraKostenLand.Where(Function(l) If(varReservering.LanguageId Is Nothing, l.Land = 1, l.Land = varReservering.LanguageId.Value))
            If landen.Count > 0 Then
                langDescription = landen(0).Omschrijving
            End If
        End If

        Me.WijzigOmschrijvingInternal(regelIndex, langDescription)

    End Sub

    ''' <summary>
    ''' Resolves the code through GetCostById, which yields Nothing for an unknown code, and passes
    ''' the result to the ExtraKosten overload.
    ''' </summary>
    Public Sub WijzigCode(regelIndex As Integer, code As Integer) Implements IReserveringBeheerController.WijzigCode
        Dim result As ExtraKosten = GetCostById(code)
        WijzigCode(regelIndex, result)
    End Sub

    Public Sub WijzigObject(regelIndex As Integer, id As Integer?) Implements IReserveringBeheerController.WijzigObject
        ' Clearing the object empties the accommodation and description and notifies, without
        ' running any of the recalculations below.
        If Not id.HasValue Then
            varReservering.ReserveringRegel(regelIndex).Accommodatie = Nothing
            varReservering.ReserveringRegel(regelIndex).Omschrijving = ""
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAccommodatie()", ""))
            Exit Sub
        End If

        Dim regel As ReserveringRegel = varReservering.ReserveringRegel(regelIndex)

        With regel
            .Accommodatie = id
            ' Marks the line as an automatic accommodation line whose costs run from the arrival
            ' date to the departure date.
            .Autoregel = True 'Toegevoegd omdat bij het toevoegen van een accommodatie opeens mee werd gegeven dat het geen autoregel betreft.
            .RegelSoort = RegelSoort.Accommodatie
            .KostenVanaf = varReservering.Aankomstdatum
            .KostenTotEnMet = varReservering.Vertrekdatum
        End With

        ' Every line's Regelnummer, including this one's, goes up by one, so the relative order of
        ' the lines stays the same.
        For Each gk As ReserveringRegel In varReservering.ReserveringRegel
            gk.Regelnummer += 1
        Next

        Me.WerkObjectRegelsBij(False, -1)
        Me.VoegAutoKostenRegelsToe(False)

        Me.CalcuateAndApplyCommission(regel.Accommodatie.Value)

        ' The line's index is looked up again before each helper call, because the helpers called
        ' just before may add or remove lines.
        Me.KortingVerwerken(varReservering.ReserveringRegel.IndexOf(regel))

        Me.RegelsVertalen(varReservering.ReserveringRegel.IndexOf(regel))

        Me.AddRegelIfNeeded()

        Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAccommodatie()", ""))
    End Sub

    ''' <summary>
    ''' Sets the commission percentage for an accommodation. Nothing changes when the accommodation
    ''' has no owner. With no applicable agreement, the owner's own Provisie is used.
    ''' </summary>
    Private Sub CalcuateAndApplyCommission(accommodationId As Integer)
        Dim ac = GetAccommodationById(accommodationId, False)

        Dim ownerId = ac.Eigenaar
        If ownerId.HasValue Then
            Dim owner = _customerController.FetchByID(ownerId.Value)


            ' Picks the agreement with the latest ValidFrom on or before the arrival date. An
            ' empty ValidFrom counts as DateTime.MaxValue, so such agreements are never chosen.
            Dim agreement = ac.AccommodationCommisionAgreement.Where(Function(a) a.ValidFrom.GetValueOrDefault(DateTime.MaxValue) <= varReservering.Aankomstdatum.Date).OrderByDescending(Function(a) a.ValidFrom).FirstOrDefault

            If agreement Is Nothing Then
                Me.WijzigProvisiePercentage(owner.Provisie)
                Return
            End If
            ' The rate is chosen from the number of nights. A multiple of 7 uses the week rate (0
            ' nights also qualifies). Four nights from a Monday use the midweek rate, three from a
            ' Friday the weekend rate, and two from a Friday the short-weekend rate. For example,
            ' Friday to Monday is 3 nights, so the weekend rate applies. Each specific rate falls
            ' back to CommissionPercentage when empty.
            Dim days As Integer = (varReservering.Vertrekdatum.Date - varReservering.Aankomstdatum.Date).Days

            ' The returning-customer rate takes priority over the stay-length rates, but only when
            ' that rate is set and at least one other reservation exists.
            If agreement.CommissionAgreement.CommissionPercentageReturningCustomer.HasValue AndAlso Me.CustomerEarlierReservations() > 0 Then
                Me.WijzigProvisiePercentage(agreement.CommissionAgreement.CommissionPercentageReturningCustomer)
            ElseIf days Mod 7 = 0 Then
                Me.WijzigProvisiePercentage(agreement.CommissionAgreement.CommissionPercentageWeek.GetValueOrDefault(agreement.CommissionAgreement.CommissionPercentage))
            ElseIf days = 4 AndAlso varReservering.Aankomstdatum.DayOfWeek = DayOfWeek.Monday Then
                Me.WijzigProvisiePercentage(agreement.CommissionAgreement.CommissionPercentageMidweek.GetValueOrDefault(agreement.CommissionAgreement.CommissionPercentage))
            ElseIf days = 3 AndAlso varReservering.Aankomstdatum.DayOfWeek = DayOfWeek.Friday Then
                Me.WijzigProvisiePercentage(agreement.CommissionAgreement.CommissionPercentageWeekend.GetValueOrDefault(agreement.CommissionAgreement.CommissionPercentage))
            ElseIf days = 2 AndAlso varReservering.Aankomstdatum.DayOfWeek = DayOfWeek.Friday Then
                Me.WijzigProvisiePercentage(agreement.CommissionAgreement.CommissionPercentageWeekendShort.GetValueOrDefault(agreement.CommissionAgreement.CommissionPercentage))
            Else
                Me.WijzigProvisiePercentage(agreement.CommissionAgreement.CommissionPercentage)
            End If
        End If


    End Sub


    ''' <summary>
    ''' Counts other reservations whose KlantID equals this reservation's customer or its invoice
    ''' customer. There is no date filter, so later bookings are counted too. The result is cached
    ''' in _CustomerEarlierReservations after the first query, and nothing in this file resets it.
    ''' </summary>
    Private Function CustomerEarlierReservations() As Integer
        If Me._CustomerEarlierReservations.HasValue Then Return Me._CustomerEarlierReservations.Value
        Me._CustomerEarlierReservations = Me._UnitOfWork.Reservering.FindWhere(Function(r) r.ID <> varReservering.ID AndAlso (r.KlantID = varReservering.KlantID OrElse (varReservering.FactuurKlantID IsNot Nothing AndAlso r.KlantID = varReservering.FactuurKlantID.Value))).Count
        Return Me._CustomerEarlierReservations.Value
    End Function

End Class

End Namespace
