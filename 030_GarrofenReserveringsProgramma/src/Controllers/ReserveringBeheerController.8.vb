' Edits the reservation held in varReservering and then informs observers through Notify with a
' ViewUpdateArgs naming the action. AddAccommodatie, RemoveAccommodatie and MoveToAccommodation
' change the accommodation lines in ReserveringRegel, then run the shared discount, translation,
' commission and cost helpers, so a new line is priced like the existing ones. The customer
' setters link the reservation to a customer or an invoice customer, then recompute discounts and
' copy contact details into the reservation. State is shared through flags such as
' DisableAddEmptyRegel, DisableBereken, DisableBerekenRegel and _disableAccommodationCalculation,
' which are set around batches of changes and reset in Finally blocks. Rate plans, actions and
' arrangements are loaded by id once and then served from dictionaries.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Reserveringsprogramma.Shared
Imports Garrofen.Reserveringsprogramma.Shared.HelperClasses
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable

        ''' <summary>
        ''' Dates are applied first. When the old and new ids differ, every line on the old
        ''' accommodation is moved to the new one, hidden lines for the old accommodation's linked
        ''' accommodations are deleted, hidden locked lines are added for the new accommodation's
        ''' linked accommodations, and travellers and arrangement references are moved too.
        ''' </summary>
        Public Sub MoveToAccommodation(oldAccommodatieId As Integer, newAccommodatie As Integer, Optional aankomstdatum As Date? = Nothing, Optional vertrekdatum As Date? = Nothing, Optional kostenVanaf As Date? = Nothing, Optional kostenTotEnMet As Date? = Nothing) Implements IReserveringBeheerController.MoveToAccommodation
            RemoveEmptyRegels()
            ' Stays True for the whole move; the outer Finally sets it back to False on every
            ' exit, including the early Return and exceptions.
            DisableAddEmptyRegel = True

            Try
                If aankomstdatum.HasValue Then
                    varReservering.Aankomstdatum = aankomstdatum.Value
                    ' The invoice date follows the arrival date only when BepaalFactuurDatum is 1
                    ' and an invoice date is already set; the value 2 ties it to the departure
                    ' date below instead.
                    If varReservering.Factuurdatum.HasValue AndAlso GetInstellingen.BepaalFactuurDatum = 1 Then
                        varReservering.Factuurdatum = varReservering.Aankomstdatum
                    End If
                End If

                If vertrekdatum.HasValue Then
                    varReservering.Vertrekdatum = vertrekdatum.Value
                    If varReservering.Factuurdatum.HasValue AndAlso GetInstellingen.BepaalFactuurDatum = 2 Then
                        varReservering.Factuurdatum = varReservering.Vertrekdatum
                    End If
                End If

                ' Moving to the same accommodation still saves the new dates and refreshes the
                ' view, but leaves the lines unchanged.
                If oldAccommodatieId = newAccommodatie Then
                    Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddAccommodatie()", ""))
                    Return
                End If

                ' LinkedAccommodations is a comma-separated list of ids, so these lists hold
                ' strings. An empty list splits into a single "" entry, which is skipped further
                ' down.
                Dim linkedOldAccommodations = GetAccommodationById(oldAccommodatieId, False).LinkedAccommodations.Split(","c).ToList()
                Dim linkedNewAccommodations = GetAccommodationById(newAccommodatie, False).LinkedAccommodations.Split(","c).ToList()
                ' A forward loop is fine here because only properties change and no line is added
                ' or removed.
                For i = 0 To varReservering.ReserveringRegel.Count - 1
                    If varReservering.ReserveringRegel(i).Accommodatie = oldAccommodatieId Then
                        varReservering.ReserveringRegel(i).Accommodatie = newAccommodatie

                        'here extra code for new function
                        If kostenVanaf.HasValue Then
                            ' The cost window is overwritten only when a value is supplied;
                            ' otherwise the line keeps its existing KostenVanaf and
                            ' KostenTotEnMet.
                            CType(varReservering.ReserveringRegel(i), ReserveringRegel).KostenVanaf = kostenVanaf
                        End If
                        If kostenTotEnMet.HasValue Then
                            CType(varReservering.ReserveringRegel(i), ReserveringRegel).KostenTotEnMet = kostenTotEnMet
                        End If
                        WijzigOmschrijvingViaAccommodatie(i, varReservering.ReserveringRegel(i))


                    End If
                Next

                ' The loop runs backwards because lines are removed inside it; going from the end
                ' keeps the indices of lines not yet visited valid.
                For i As Integer = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                    ' IndexOf returns the first position of this line object, so the checks below
                    ' work on that position.
                    Dim ind = varReservering.ReserveringRegel.IndexOf(varReservering.ReserveringRegel(i))
                    If ind >= 0 Then
                        If varReservering.ReserveringRegel(ind).HideOnPrint Then
                            ' The first loop has already moved lines off the old accommodation
                            ' itself, so this removes only the hidden lines of its linked
                            ' accommodations, which are the rows created by the insert loop below
                            ' on an earlier move.
                            If linkedOldAccommodations.Contains(varReservering.ReserveringRegel(ind).Accommodatie.Value.ToString()) Then
                                ' The back-reference to the reservation is cleared before the unit
                                ' of work deletes the row. Removing it from the collection is
                                ' guarded by Contains, so that step is skipped when the line is
                                ' already gone.
                                varReservering.ReserveringRegel(ind).Reservering1 = Nothing
                                Dim rr = varReservering.ReserveringRegel(ind)
                                _UnitOfWork.ReserveringRegel.Delete(rr)

                                If varReservering.ReserveringRegel.Contains(rr) Then varReservering.ReserveringRegel.Remove(rr)
                            End If
                        End If
                    End If
                Next

                For Each dmc In linkedNewAccommodations
                    If dmc <> "" Then
                        ' dmc is a string. This comparison and the assignment to rr.Accommodatie
                        ' rely on Visual Basic's implicit conversion to the nullable integer
                        ' property. A linked accommodation that already has any line gets no extra
                        ' row.
                        If Not varReservering.ReserveringRegel.Any(Function(r) r.Accommodatie = dmc) Then
                            Try
                                ' DisableBereken stays True while the row is built and its VAT is
                                ' set, and the Finally clears it even if the accommodation lookup
                                ' throws.
                                DisableBereken = True
                                Dim rr As New ReserveringRegel
                                ' The row is inserted at the top before its fields are filled, so
                                ' its index is looked up again below rather than assumed.
                                varReservering.ReserveringRegel.Insert(0, rr)

                                Dim nieuweAccommodatie As Accommodatie = GetAccommodationById(dmc, False)

                                rr.Accommodatie = dmc
                                rr.Autoregel = True
                                rr.RegelSoort = RegelSoort.Accommodatie

                                Dim ind = varReservering.ReserveringRegel.IndexOf(rr)
                                Dim btw = nieuweAccommodatie.BtwTarief
                                ' The accommodation's own BtwTarief wins. Without it, the general
                                ' BtwPercentageAccommodaties setting is used.
                                If btw.HasValue Then
                                    WijzigBtwInternal(ind, btw.Value)
                                Else
                                    WijzigBtwInternal(ind, GetInstellingen.BtwPercentageAccommodaties)
                                End If

                                ' The row is locked and marked HideOnPrint. That flag is what the
                                ' removal loop above uses to find these rows again when the
                                ' reservation moves away.
                                LockRow(ind, True)
                                varReservering.ReserveringRegel(ind).HideOnPrint = True
                            Finally
                                DisableBereken = False
                            End Try
                        End If
                    End If
                Next

                ' Travellers and arrangement links are moved only after the lines are settled, and
                ' the view is notified last.
                ChangeOtherAccommodationLines(oldAccommodatieId, newAccommodatie)
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddAccommodatie()", ""))

            Finally
                DisableAddEmptyRegel = False
            End Try

        End Sub

        ''' <summary>
        ''' Both ids are nullable. A row whose Accommodatie or ArrangementAccommodatieID is Nothing
        ''' compares as Nothing, which counts as False, so it stays unassigned.
        ''' </summary>
        Private Sub ChangeOtherAccommodationLines(oldAccommodationId As Integer?, newAccommodationId As Integer?)
            For Each rr As ReserveringReiziger In varReservering.ReserveringReiziger
                If rr.Accommodatie = oldAccommodationId Then
                    rr.Accommodatie = newAccommodationId
                End If
            Next

            For Each rr As ReserveringRegel In varReservering.ReserveringRegel
                If rr.ArrangementAccommodatieID = oldAccommodationId Then
                    rr.ArrangementAccommodatieID = newAccommodationId
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only the first line for the accommodation is removed because of Exit For. If no line
        ''' matches, nothing is notified, but the automatic cost lines are still refreshed.
        ''' </summary>
        Public Sub RemoveAccommodatie(accommodatieId As Integer, Optional shouldUpdateReizigers As Boolean = False) Implements IReserveringBeheerController.RemoveAccommodatie
            For i = 0 To varReservering.ReserveringRegel.Count - 1
                If accommodatieId = varReservering.ReserveringRegel(i).Accommodatie Then
                    RemoveReserveringRegel(i)
                    If shouldUpdateReizigers Then
                        UpdateReizigers(True)
                    End If

                    ' i still holds the position the removed line had, and it is passed to
                    ' WerkAccommodatieRegelsBij.
                    WerkAccommodatieRegelsBij(i)

                    Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "RemoveAccommodatie()", accommodatieId))
                    Exit For
                End If
            Next
            VoegAutoKostenRegelsToe(False)
        End Sub

        ''' <summary>
        ''' Appends an automatic accommodation line and prepares it, then returns its final
        ''' position. The later steps use the line's current index rather than a cached one, because
        ''' the helpers in between can change the collection.
        ''' </summary>
        Public Function AddAccommodatie(accommodatieId As Integer, kostenregelsToevoegen As Boolean, Optional kostenVanaf As Date? = Nothing, Optional kostenTotEnMet As Date? = Nothing, Optional shouldUpdateReizigers As Boolean = False) As Integer Implements IReserveringBeheerController.AddAccommodatie
            Dim nieuweRegel As ReserveringRegel = New ReserveringRegel()
            varReservering.ReserveringRegel.Add(nieuweRegel)
            nieuweRegel.Accommodatie = accommodatieId
            nieuweRegel.Autoregel = True
            nieuweRegel.RegelSoort = RegelSoort.Accommodatie
            'extra code for new feature
            nieuweRegel.KostenVanaf = kostenVanaf
            nieuweRegel.KostenTotEnMet = kostenTotEnMet

            ' Every line is renumbered by position. For example, with three existing lines, the
            ' new line gets Regelnummer 3.
            For i = 0 To varReservering.ReserveringRegel.Count - 1
                varReservering.ReserveringRegel(i).Regelnummer = i
            Next

            If shouldUpdateReizigers Then
                UpdateReizigers(True)
            End If

            ' -1 is passed here, whereas RemoveAccommodatie passes the index of the removed line.
            WerkAccommodatieRegelsBij(-1)
            If kostenregelsToevoegen Then
                VoegAutoKostenRegelsToe(False)
            End If

            Dim newAccommodation = GetAccommodationById(nieuweRegel.Accommodatie.Value, False)
            ' Only the time of day is adjusted and the date is kept. For example, an arrival at
            ' 00:00 and an accommodation Aankomsttijd of 15:00 give the same day at 15:00:00.
            ' Seconds are always reset to 0 when the time is rewritten.
            If newAccommodation.Aankomsttijd IsNot Nothing Then
                If newAccommodation.Aankomsttijd.Value.Hour <> varReservering.Aankomstdatum.Hour OrElse newAccommodation.Aankomsttijd.Value.Minute <> varReservering.Aankomstdatum.Minute Then
                    varReservering.Aankomstdatum = New Date(varReservering.Aankomstdatum.Year, varReservering.Aankomstdatum.Month, varReservering.Aankomstdatum.Day, newAccommodation.Aankomsttijd.Value.Hour, newAccommodation.Aankomsttijd.Value.Minute, 0)
                End If
            End If

            If newAccommodation.Vertrektijd IsNot Nothing Then
                If newAccommodation.Vertrektijd.Value.Hour <> varReservering.Vertrekdatum.Hour OrElse newAccommodation.Vertrektijd.Value.Minute <> varReservering.Vertrekdatum.Minute Then
                    varReservering.Vertrekdatum = New Date(varReservering.Vertrekdatum.Year, varReservering.Vertrekdatum.Month, varReservering.Vertrekdatum.Day, newAccommodation.Vertrektijd.Value.Hour, newAccommodation.Vertrektijd.Value.Minute, 0)
                End If
            End If

            ' Commission is calculated only for accommodations that have an owner.
            If newAccommodation?.Eigenaar IsNot Nothing Then
                CalcuateAndApplyCommission(newAccommodation.ID)
            End If

            ' Passing the new line's index limits the discount choice to that line, although
            ' KortingVerwerken still recalculates every line afterwards.
            KortingVerwerken(varReservering.ReserveringRegel.IndexOf(nieuweRegel))
            RegelsVertalen(varReservering.ReserveringRegel.IndexOf(nieuweRegel))

            If kostenregelsToevoegen Then
                Me.AddRegelIfNeeded()
            End If
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "AddAccommodatie()", ""))

            Return varReservering.ReserveringRegel.IndexOf(nieuweRegel)
        End Function


        ''' <summary>
        ''' MoveToAccommodation sets this to True for its duration and back to False when it
        ''' finishes.
        ''' </summary>
        Public Property DisableAddEmptyRegel As Boolean Implements IReserveringBeheerController.DisableAddEmptyRegel
            Get
                Return _DisableAddEmptyRegel
            End Get
            Set(value As Boolean)
                _DisableAddEmptyRegel = value
            End Set
        End Property

        ''' <summary>
        ''' Copies contact details into the reservation. The invoice customer takes precedence over
        ''' the booking customer. When neither is set, the fields are blanked and the method returns
        ''' before _isOwner is touched.
        ''' </summary>
        Private Sub SetKlantgegevensReservering()
            Dim gebruikersKlant As Klant = Nothing
            Dim factuurklant As Klant = Nothing

            If (varReservering.FactuurKlantID.HasValue) Then
                factuurklant = _customerController.FetchByID(varReservering.FactuurKlantID.Value)
            ElseIf (varReservering.KlantID <> 0) Then
                gebruikersKlant = _customerController.FetchByID(varReservering.KlantID)
            Else
                varReservering.Contactpersoon = ""
                varReservering.Adres = ""
                varReservering.Postcode = ""
                varReservering.Woonplaats = ""
                varReservering.Land = Nothing
                varReservering.TelefoonThuis = ""
                varReservering.TelefoonMobiel = ""
                varReservering.Email = ""
                varReservering.IBAN = ""
                Return
            End If

            ' When FactuurKlantID is set, gebruikersKlant is never fetched and stays Nothing, so
            ' the Klant refresh block below is skipped as well.
            If factuurklant Is Nothing Then
                ' Gebruikers klantgegevens
                varReservering.Contactpersoon = gebruikersKlant.Contactpersoon
                varReservering.Adres = gebruikersKlant.Adres
                varReservering.Postcode = gebruikersKlant.Postcode
                varReservering.Woonplaats = gebruikersKlant.Woonplaats
                varReservering.Land = gebruikersKlant.Land
                varReservering.TelefoonThuis = gebruikersKlant.TelefoonThuis
                varReservering.TelefoonMobiel = gebruikersKlant.TelefoonMobiel
                varReservering.Email = gebruikersKlant.Email
                varReservering.IBAN = gebruikersKlant.IBAN
            Else
                ' Klantgegevens overruled klantgegevens naar factuuradres
                varReservering.Contactpersoon = factuurklant.Contactpersoon
                varReservering.Adres = factuurklant.Adres
                varReservering.Postcode = factuurklant.Postcode
                varReservering.Woonplaats = factuurklant.Woonplaats
                varReservering.Land = factuurklant.Land
                varReservering.TelefoonThuis = factuurklant.TelefoonThuis
                varReservering.TelefoonMobiel = factuurklant.TelefoonMobiel
                varReservering.Email = factuurklant.Email
                varReservering.IBAN = factuurklant.IBAN
            End If

            ' Refreshes the attached Klant object with the fetched values, but only when it is the
            ' same customer as KlantID.
            If varReservering.Klant IsNot Nothing AndAlso gebruikersKlant IsNot Nothing AndAlso varReservering.Klant.ID = gebruikersKlant.ID Then
                varReservering.Klant.Aanhef = gebruikersKlant.Aanhef
                varReservering.Klant.Voornaam = gebruikersKlant.Voornaam
                varReservering.Klant.Tussenvoegsel = gebruikersKlant.Tussenvoegsel
                varReservering.Klant.Achternaam = gebruikersKlant.Achternaam
                varReservering.Klant.Contactpersoon = gebruikersKlant.Contactpersoon
                varReservering.Klant.Adres = gebruikersKlant.Adres
                varReservering.Klant.Postcode = gebruikersKlant.Postcode
                varReservering.Klant.Woonplaats = gebruikersKlant.Woonplaats
                varReservering.Klant.Land = gebruikersKlant.Land
                varReservering.Klant.TelefoonThuis = gebruikersKlant.TelefoonThuis
                varReservering.Klant.TelefoonMobiel = gebruikersKlant.TelefoonMobiel
                varReservering.Klant.Email = gebruikersKlant.Email
                varReservering.Klant.IBAN = gebruikersKlant.IBAN
            End If

            ' A missing KlantType counts as 0. The result is True when the booking customer or the
            ' invoice customer has KlantType 1. With KlantID 0 and an invoice customer, the
            ' earlier value of _isOwner is kept and then combined with the invoice customer's
            ' result.
            If (varReservering.KlantID <> 0) Then
                _isOwner = (_customerController.FetchByID(varReservering.KlantID).KlantType.GetValueOrDefault(0) = 1)
            End If
            If (varReservering.FactuurKlantID.HasValue) Then
                _isOwner = If(_isOwner, True, _customerController.FetchByID(varReservering.FactuurKlantID.Value).KlantType.GetValueOrDefault(0) = 1)
            End If
        End Sub

        ''' <summary>
        ''' Chooses a discount for each unlocked line. A KlantType 1 customer on an accommodation
        ''' they own gets their KortingEigengebruik. Invoicing to a KlantType 0 customer uses that
        ''' customer's discount, and any other invoice customer means no discount. Otherwise the
        ''' booking customer's discount is used, or Nothing when there is no customer.
        ''' </summary>
        Private Sub KortingVerwerken(Optional regelindex As Integer = -1)
            Dim KortingEigengebruik As Decimal? = Nothing
            Dim reserveringKlant As Klant = Nothing
            If (varReservering.KlantID <> 0) Then
                reserveringKlant = _customerController.FetchByID(varReservering.KlantID)
                KortingEigengebruik = reserveringKlant.KortingEigengebruik
            End If

            ' Discounts are written while DisableBerekenRegel is set. BerekenRegel then runs once
            ' for every line, including locked and skipped ones, after the Finally has cleared the
            ' flag.
            DisableBerekenRegel = True
            Try
                For i = 0 To varReservering.ReserveringRegel.Count - 1
                    Dim regel = varReservering.ReserveringRegel(i)
                    If regel.Lock Then Continue For

                    ' The default of -1 handles all lines. Any other value restricts the choice to
                    ' that one index.
                    If regelindex >= 0 AndAlso i <> regelindex Then Continue For

                    If regel.Accommodatie IsNot Nothing Then
                        If (reserveringKlant IsNot Nothing AndAlso reserveringKlant.KlantType = 1) AndAlso GetAccommodationById(regel.Accommodatie.Value, regel.RegelSoort = RegelSoort.Accommodatie).Eigenaar = varReservering.KlantID Then
                            WijzigKortingInternal(i, KortingEigengebruik)
                        ElseIf (varReservering.FactuurNaar = True AndAlso varReservering.FactuurKlantID IsNot Nothing) Then
                            Dim factuurklant As Klant = _customerController.FetchByID(varReservering.FactuurKlantID.Value)
                            If (factuurklant.KlantType = 0) Then
                                WijzigKortingInternal(i, factuurklant.KortingEigengebruik)
                            Else
                                WijzigKortingInternal(i, Nothing)
                            End If
                        Else
                            WijzigKortingInternal(i, KortingEigengebruik)
                        End If
                    ElseIf regel.Extrakosten IsNot Nothing AndAlso reserveringKlant IsNot Nothing AndAlso reserveringKlant.KlantType = 1 Then
                        Dim extraKosten = GetCostById(regel.Extrakosten.Value)
                        If (extraKosten.KortingEigenaren <> 0) Then
                            WijzigKortingInternal(i, extraKosten.KortingEigenaren)
                        End If
                    End If
                Next
            Finally
                DisableBerekenRegel = False
            End Try

            For k = 0 To varReservering.ReserveringRegel.Count - 1
                BerekenRegel(k)
            Next

            ' KostenInHuurBerekenen runs with _disableAccommodationCalculation set, and the flag
            ' is cleared even if that call throws.
            _disableAccommodationCalculation = True
            Try
                KostenInHuurBerekenen()
            Finally
                _disableAccommodationCalculation = False
            End Try
        End Sub

        Public Sub WijzigBevestigingsDatum(dateTime As Date)
            varReservering.Bevestigingdatum = dateTime
            ' Payment dates are recalculated from the new confirmation date before the view is
            ' notified.
            BerekenBetaaldatums()

            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigBevestigingsDatum()", dateTime))
        End Sub

        Public Sub WijzigKlant(klantid As Integer, landChanged As Boolean) Implements IReserveringBeheerController.WijzigKlant
            ' The customer is read without tracking. An unknown id gives Nothing, which the
            ' overload treats as removing the customer.
            WijzigKlant(_UnitOfWork.Klant.AsNoTracking.FirstOrDefault(Function(k) k.ID = klantid), landChanged)
        End Sub

        Public Sub WijzigKlant(klant As Klant, landChanged As Boolean) Implements IReserveringBeheerController.WijzigKlant
            Dim klantwasgewijzigd As Boolean
            If klant Is Nothing Then
                ' When the customer is removed, this flag is True only if KlantID was already 0.
                ' That does not matter, because it is read only together with klant IsNot Nothing.
                klantwasgewijzigd = varReservering.KlantID = 0
                varReservering.KlantID = 0
                varReservering.Klant = Nothing
            Else
                klantwasgewijzigd = varReservering.KlantID <> klant.ID
                varReservering.KlantID = klant.ID
            End If

            If landChanged Then
                RegelsVertalen(Nothing)
            End If

            If klant IsNot Nothing AndAlso klantwasgewijzigd Then
                KortingVerwerken()

            End If

            ' Commission is based on the first line that has an accommodation, and only that line.
            For Each rr In varReservering.ReserveringRegel
                If rr.Accommodatie IsNot Nothing Then
                    CalcuateAndApplyCommission(rr.Accommodatie.Value)
                    Exit For
                End If
            Next
            ' Clears the earlier-reservations value so it does not carry over from the previous
            ' customer.
            _CustomerEarlierReservations = Nothing
            SetKlantgegevensReservering()
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigKlant()", klant))
        End Sub

        Public Sub WijzigGevondenVia(text As String) Implements IReserveringBeheerController.WijzigGevondenVia
            ' Keeps at most 50 characters, so a 60-character text is cut to its first 50, while
            ' Nothing stays Nothing.
            varReservering.GevondenVia = text?.Substring(0, Math.Min(If(text?.Length, 0), 50))
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigGevondenVia()", text))
        End Sub

        Public Sub WijzigFactuurNaar(factuurNaarAndereKlant As Boolean) Implements IReserveringBeheerController.WijzigFactuurNaar
            varReservering.FactuurNaar = factuurNaarAndereKlant
            ' Switching invoicing off clears the invoice customer and redoes discounts and contact
            ' details. Switching it on leaves FactuurKlantID as it is until WijzigFactuurKlant
            ' sets one.
            If Not factuurNaarAndereKlant Then
                varReservering.FactuurKlantID = Nothing
                KortingVerwerken()
                SetKlantgegevensReservering()
            End If
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigFactuurNaar()", factuurNaarAndereKlant))
        End Sub

        Public Sub WijzigRefferedBy(eigenaar As Integer?) Implements IReserveringBeheerController.WijzigRefferedBy
            varReservering.Referredby = eigenaar
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigRefferedBy()", eigenaar))
        End Sub

        Public Sub WijzigFactuurKlant(factuurKlant As Integer?) Implements IReserveringBeheerController.WijzigFactuurKlant
            varReservering.FactuurKlantID = factuurKlant
            ' Discounts are recomputed before the contact details are copied, and both use the new
            ' FactuurKlantID.
            KortingVerwerken()
            SetKlantgegevensReservering()
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigFactuurKlant()", factuurKlant))
        End Sub

        Public Sub WijzigBetalenVoorDatum(value As Date?) Implements IReserveringBeheerController.WijzigBetalenVoorDatum
            varReservering.Betaaldatum = value
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigBetalenVoorDatum()", value))
        End Sub

        Public Sub WijzigAanbetalingDatum(value As Date?) Implements IReserveringBeheerController.WijzigAanbetalingDatum
            varReservering.Aanbetalingsdatum = value
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigAanbetalingDatum()", value))
        End Sub

        Public Function GetRateplan(rateplanId As Integer) As Rateplan
            If Not _rateplans.ContainsKey(rateplanId) Then
                ' The rate plan is loaded together with its Costs. An unknown id is stored as
                ' Nothing, so later calls return Nothing without querying again.
                _rateplans.Add(rateplanId, _UnitOfWork.Rateplan.IncludeOptimized(Function(r) r.Costs).FirstOrDefault(Function(r) r.ID = rateplanId))
            End If
            Return _rateplans(rateplanId)
        End Function

        Private Function GetAction(actionID As Integer) As Actie
            If Not _actions.ContainsKey(actionID) Then
                ' As with rate plans, every id is fetched once per controller, and whatever comes
                ' back, including Nothing, is stored and reused.
                Dim gevondenActie As Actie = _actionController.GetById(actionID)
                _actions.Add(actionID, gevondenActie)
            End If
            Return _actions(actionID)
        End Function

        Private Function GetArrangement(arrangementID As Integer) As Arrangement
            If Not _arrangements.ContainsKey(arrangementID) Then
                Dim gevondenArrangement As Arrangement = _arrangementController.GetArrangementByID(arrangementID)
                _arrangements.Add(arrangementID, gevondenArrangement)
            End If
            Return _arrangements(arrangementID)
        End Function

    End Class
End Namespace
