' Handles edits to the reservation held in varReservering, such as departure date, full
' recalculation, commission, rate plan, check-in and simple free-text fields, and reports each
' edit to observers through Notify. The methods that recalculate share one pattern. They save
' DisableNotify and set it True, then run the line updates (WerkAccommodatieRegelsBij,
' WerkAutoKostenRegelsBij, BerekenBetaaldatums), restore the saved value in Finally and send one
' Notify at the end. Herberekenen and HerBerekenTouroperator also set DisableBerekenTotalen around
' the line updates, so that Bereken computes the totals last. Setters that only store a field pass
' False as the first ViewUpdateArgs argument, while the methods that touch dates or amounts pass
' True.
#If (HOTELS = 1) Or (RECREATIE = 1) Then
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Shared

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable


        ''' <summary>
        ''' Stores the date and time exactly as given. Lines and payment dates are only reworked
        ''' when the calendar day changes, so moving from 10:00 to 14:00 on the same day only
        ''' updates Vertrekdatum and possibly Factuurdatum.
        ''' </summary>
        Public Sub WijzigVertrekDatumMetTijd(ByVal datum As Date) Implements IReserveringBeheerController.WijzigVertrekDatumMetTijd
            Dim vrtkdtm As Date = varReservering.Vertrekdatum
            ' The previous DisableNotify value is kept, so that a call nested inside another batch
            ' does not re-enable notifications when it finishes.
            Dim op As Boolean = Me.DisableNotify
            Try
                Me.DisableNotify = True
                Dim changedDate As Boolean = varReservering.Vertrekdatum.Date <> datum.Date
                varReservering.Vertrekdatum = datum
                ' Factuurdatum follows the departure date only if it was already set and the
                ' settings tie the invoice date to the departure date.
                If varReservering.Factuurdatum.HasValue AndAlso GetInstellingen.BepaalFactuurDatum = BepaalFactuurdatum.VertrekdatumIsFactuurdatum Then
                    varReservering.Factuurdatum = varReservering.Vertrekdatum
                End If
                If changedDate Then
                    WerkAccommodatieRegelsBij(-1)
                    WerkAutoKostenRegelsBij(False)
                    BerekenBetaaldatums()
                End If
            Catch ex As Exception
                ' Puts back the departure date read on entry and rethrows, so the caller still
                ' sees the failure.
                varReservering.Vertrekdatum = vrtkdtm
                Throw
            Finally
                Me.DisableNotify = op
                ' Sits in Finally, so observers are notified even when the change failed and the
                ' exception is rethrown.
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigVertrekDatum()", datum))
            End Try
        End Sub

        ''' <summary>
        ''' Keeps only the day of datum and takes the time from the first line that has an
        ''' accommodation and is not hidden on print. For a non-object accommodation its Vertrektijd
        ''' is used. For an object, datum's own time is used. Example: datum at 09:30 with an object
        ''' gives 09:30, and with an accommodation whose Vertrektijd is 11:00 gives 11:00.
        ''' </summary>
        Public Sub WijzigVertrekDatum(ByVal datum As Date) Implements IReserveringBeheerController.WijzigVertrekDatum
            Dim vrtkdtm As Date = varReservering.Vertrekdatum
            Dim op As Boolean = Me.DisableNotify
            Try
                Me.DisableNotify = True

                Dim vertrekTijd As Date?
                For Each regel In varReservering.ReserveringRegel
                    If regel.Accommodatie IsNot Nothing AndAlso Not regel.HideOnPrint Then
                        Dim acc = GetAccommodationById(regel.Accommodatie.Value, regel.RegelSoort = RegelSoort.Accommodatie)
                        If Not acc.IsObject Then
                            vertrekTijd = acc.Vertrektijd
                            Exit For
                        Else
                            vertrekTijd = datum
                            Exit For
                        End If
                    End If
                Next

                ' Falls back to the settings' departure time when no line qualifies or the
                ' accommodation has no Vertrektijd.
                If Not vertrekTijd.HasValue Then vertrekTijd = GetInstellingen.Vertrektijd
                ' Seconds are set to 0. If the settings time is also Nothing, GetValueOrDefault
                ' gives 00:00.
                varReservering.Vertrekdatum = New DateTime(datum.Year, datum.Month, datum.Day, vertrekTijd.GetValueOrDefault().Hour, vertrekTijd.GetValueOrDefault().Minute, 0)
                If varReservering.Factuurdatum.HasValue AndAlso GetInstellingen.BepaalFactuurDatum = BepaalFactuurdatum.VertrekdatumIsFactuurdatum Then
                    varReservering.Factuurdatum = varReservering.Vertrekdatum
                End If

                ' Unlike WijzigVertrekDatumMetTijd, the lines are always reworked here, even when
                ' the day did not change.
                WerkAccommodatieRegelsBij(-1)
                WerkAutoKostenRegelsBij(False)
                BerekenBetaaldatums()


            Catch ex As Exception
                varReservering.Vertrekdatum = vrtkdtm
                Throw
            Finally
                Me.DisableNotify = op
                Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigVertrekDatum()", datum))
            End Try
        End Sub

        ''' <summary>
        ''' Same sequence as Herberekenen but without WerkAutoKostenRegelsBij, so automatic cost
        ''' lines are left as they are.
        ''' </summary>
        Private Sub HerBerekenTouroperator()
            Dim op = DisableNotify
            Try
                DisableNotify = True
                ' Totals are held back while the lines are rebuilt and released again before
                ' Bereken, so they are computed once over the final set of lines.
                DisableBerekenTotalen = True
                WerkObjectRegelsBij(False, -1)
                WerkAccommodatieRegelsBij(-1)
                BerekenBetaaldatums()
                DisableBerekenTotalen = False
                RemoveEmptyRegels()
                Bereken()
            Finally
                DisableNotify = op
            End Try
            ' Only notifies when the caller had notifications enabled, so a call made inside
            ' another batch leaves the notification to the outer caller.
            If Not op Then Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "Herberekenen()", Nothing))
        End Sub

        ''' <summary>
        ''' Plain wrapper over the _DisableBereken field, exposed through the interface.
        ''' </summary>
        Public Property DisableBereken As Boolean Implements IReserveringBeheerController.DisableBereken
            Get
                Return _DisableBereken
            End Get
            Set(value As Boolean)
                _DisableBereken = value
            End Set
        End Property

        ''' <summary>
        ''' Full recalculation. The order is object lines, accommodation lines, automatic costs,
        ''' payment dates, then empty lines are removed and Bereken computes the totals.
        ''' </summary>
        Public Sub Herberekenen() Implements IReserveringBeheerController.Herberekenen
            Dim op = DisableNotify
            Try
                DisableNotify = True
                DisableBerekenTotalen = True
                WerkObjectRegelsBij(False, -1)
                WerkAccommodatieRegelsBij(-1)
                WerkAutoKostenRegelsBij(False)
                BerekenBetaaldatums()
                DisableBerekenTotalen = False
                RemoveEmptyRegels()
                Bereken()
            Finally
                DisableNotify = op
            End Try
            If Not op Then Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "Herberekenen()", Nothing))
        End Sub

        ''' <summary>
        ''' A line counts toward the tour operator base if it has an accommodation with RegelSoort
        ''' Hoeveelheid, or if it is an extra cost whose cost has KostenTouroperatorBerekenen set.
        ''' Lines are read from the argument, but the percentage comes from varReservering. Example:
        ''' a base of 800 at 10 percent gives 800 / 100 * 10 = 80.
        ''' </summary>
        Friend Sub BerekenTouroperatorProvisie(ByVal reservering As Reservering)
            Dim prijs As Decimal = 0
            Dim provisieOpBasisVanExclusiefBedrag As Boolean = GetInstellingen.ProvisieOpBasisVanExclusiefBedrag

            For Each regel In reservering.ReserveringRegel
                If regel.Accommodatie Is Nothing OrElse regel.RegelSoort <> RegelSoort.Hoeveelheid Then
                    If regel.Extrakosten Is Nothing OrElse Not GetCostById(regel.Extrakosten.Value).KostenTouroperatorBerekenen Then
                        Continue For
                    End If
                End If
                If provisieOpBasisVanExclusiefBedrag Then
                    prijs += regel.PrijsExclusief
                Else
                    prijs += regel.PrijsInclusief
                End If
            Next
            reservering.TouroperatorProvisieBedrag = prijs / 100 * varReservering.TouroperatorProvisiePercentage
        End Sub
        ''' <summary>
        ''' Sums the exclusive or inclusive price of every line that has an accommodation and is not
        ''' an object. Example: 1,200 at 12.5 percent gives 150.
        ''' </summary>
        Friend Sub BerekenProvisie(ByVal reservering As Reservering)
            Dim prijs As Decimal = 0
            Dim provisieOpBasisVanExclusiefBedrag As Boolean = GetInstellingen.ProvisieOpBasisVanExclusiefBedrag

            For Each regel In reservering.ReserveringRegel
                If regel.Accommodatie Is Nothing OrElse regel.RegelSoort = RegelSoort.Object Then
                    'blijkbaar wordt op objecten geen provisie berekend-> N2154
                    Continue For
                End If
                If provisieOpBasisVanExclusiefBedrag Then
                    prijs += regel.PrijsExclusief
                Else
                    prijs += regel.PrijsInclusief
                End If
            Next
            reservering.ProvisieBedrag = prijs / 100 * varReservering.ProvisiePercentage
            ' Records which price base was used for the amount.
            reservering.ProvisieIsBerekendExclusief = provisieOpBasisVanExclusiefBedrag
        End Sub

        ''' <summary>
        ''' The amount is always derived from the percentage by BerekenProvisie, never stored
        ''' directly.
        ''' </summary>
        Public Sub WijzigProvisiePercentage(ByVal percentage As Decimal?)
            varReservering.ProvisiePercentage = percentage
            BerekenProvisie(varReservering)
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigProvisiePercentage()", percentage))
        End Sub

        ''' <summary>
        ''' Builds the same base as BerekenProvisie, but reads it through the Reservering property
        ''' and checks the setting on each line.
        ''' </summary>
        Public Sub WijzigProvisieBedrag(ByVal bedrag As Decimal?)
            Dim prijs As Decimal = 0
            For Each regel In Reservering.ReserveringRegel
                If regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort <> RegelSoort.Object Then
                    'blijkbaar wordt op objecten geen provisie berekend-> N2154
                    If GetInstellingen.ProvisieOpBasisVanExclusiefBedrag Then
                        prijs += regel.PrijsExclusief
                    Else
                        prijs += regel.PrijsInclusief
                    End If
                End If
            Next

            ' Turns an amount back into a percentage of the same lines. For example, 150 on 1,200
            ' gives 150 / 12 = 12.5 percent. Without such lines (a collective invoice has only
            ' product lines) there is no base, and the percentage stays as it is, as in
            ' WijzigTouroperatorProvisieBedrag.
            If prijs = 0 Then Return
            ' A Nothing bedrag gives a Nothing percentage through the nullable division.
            varReservering.ProvisiePercentage = bedrag / (prijs / 100)
            ' The amount is recomputed from the percentage rather than copied, so it can differ
            ' from bedrag in the last decimals. For example, 100 on 300 gives 33.333... percent,
            ' which turns back into 99.999... .
            BerekenProvisie(varReservering)
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigProvisieBedrag()", bedrag))
        End Sub

        Public Sub WijzigEigenKenmerk(ByVal kenmerk As String) Implements IReserveringBeheerController.WijzigEigenKenmerk
            varReservering.EigenKenmerk = kenmerk
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigEigenKenmerk()", kenmerk))
        End Sub

        ''' <summary>
        ''' Stores the time in ExpectedCheckinTijd and reuses the "WijzigVrijveld()" tag that
        ''' several other setters here also send.
        ''' </summary>
        Public Sub WijzigAankomstTijd(ByVal datum As Date)
            varReservering.ExpectedCheckinTijd = datum
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", datum))
        End Sub

        Public Sub WijzigVrijveld2(ByVal vrijveldwaarde As String) Implements IReserveringBeheerController.WijzigVrijveld2
            varReservering.Vrijveld2 = vrijveldwaarde
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", vrijveldwaarde))
        End Sub
        Public Sub WijzigVrijveld3(ByVal vrijveldwaarde As String) Implements IReserveringBeheerController.WijzigVrijveld3
            varReservering.Vrijveld3 = vrijveldwaarde
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", vrijveldwaarde))
        End Sub
        Public Sub WijzigVrijveld4(ByVal vrijveldwaarde As String) Implements IReserveringBeheerController.WijzigVrijveld4
            varReservering.Vrijveld4 = vrijveldwaarde
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", vrijveldwaarde))
        End Sub

        ''' <summary>
        ''' The line is kept as an object because removing lines below shifts the indices. Its
        ''' position is looked up again afterwards.
        ''' </summary>
        Public Sub WijzigRateplan(ByVal regel As Integer, ByVal rateplanId As Integer?) Implements IReserveringBeheerController.WijzigRateplan
            Dim accRegel = varReservering.ReserveringRegel(regel)

            'Remove the generated costs
            For i = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                ' Walks backwards, so that removing a line does not skip the line that moves into
                ' its place.
                If varReservering.ReserveringRegel(i).Autoregel AndAlso varReservering.ReserveringRegel(i).Calculation = AutoCostAddedForRateplan Then RemoveReserveringRegel(i)
            Next
            regel = varReservering.ReserveringRegel.IndexOf(accRegel)

            'Set the new rateplan
            varReservering.ReserveringRegel(regel).ToegepasteRateplan = rateplanId

            'Add new generated costs
            If rateplanId.HasValue Then
                Dim rateplan = GetRateplan(rateplanId.Value)
                RemoveEmptyRegels()
                ' Each cost of the plan gets its own new extra-cost line. The line is marked
                ' Autoregel and tagged with AutoCostAddedForRateplan, so the next rate plan change
                ' finds and removes it.
                For Each cost In rateplan.Costs
                    Dim regelId = AddReserveringRegel(RegelSoort.Extrakosten)
                    WijzigCode(regelId, cost.CostID)
                    varReservering.ReserveringRegel(regelId).Autoregel = True
                    varReservering.ReserveringRegel(regelId).Calculation = AutoCostAddedForRateplan
                Next
            End If
            WerkAccommodatieRegelsBij(regel)

            BerekenBetaaldatums()
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigRateplan()", rateplanId))
        End Sub

        Public Sub WijzigVrijveld5(ByVal vrijveldwaarde As String) Implements IReserveringBeheerController.WijzigVrijveld5
            varReservering.Vrijveld5 = vrijveldwaarde
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", vrijveldwaarde))
        End Sub

        ''' <summary>
        ''' Nothing is treated as an empty string, and the text is cut to at most 50 characters (60
        ''' characters in gives the first 50). The notification carries the uncut text.
        ''' </summary>
        Public Sub WijzigBron(ByVal bron As String) Implements IReserveringBeheerController.WijzigBron
            If bron Is Nothing Then
                bron = String.Empty
            End If
            varReservering.Bron = bron.Substring(0, Math.Min(bron.Length, 50))
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", bron))
        End Sub

        Public Sub WijzigExternReserveringsnummer(ByVal externReserveringsnummer As String) Implements IReserveringBeheerController.WijzigExternReserveringsnummer
            varReservering.ExternReserveringnummer = externReserveringsnummer
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", externReserveringsnummer))
        End Sub
        Public Sub WijzigVrijveld1(ByVal vrijveldwaarde As String) Implements IReserveringBeheerController.WijzigVrijveld1
            varReservering.Vrijveld1 = vrijveldwaarde
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld()", vrijveldwaarde))
        End Sub

        Public Sub WijzigVlag(ByVal vlag As Integer?) Implements IReserveringBeheerController.WijzigVlag
            varReservering.Vlag = vlag
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigVlag()", vlag))
        End Sub
        Public Sub WijzigKleur(ByVal kleur As Integer?) Implements IReserveringBeheerController.WijzigKleur
            varReservering.Kleur = kleur
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigKleur()", kleur))
        End Sub

#If HOTELS = 1 Then
        ''' <summary>
        ''' Before checking in, looks for another checked-in reservation on the same accommodations
        ''' and lets overrideDelegate decide. A False answer to the first question aborts the
        ''' check-in. A True answer to the second question also checks out the other reservation.
        ''' </summary>
        Public Sub WijzigIngechecked(ByVal ingechecked As Boolean, ByVal overrideDelegate As Func(Of String, Boolean)) Implements IReserveringBeheerController.WijzigIngechecked

            'Als alle accommodaties in deze reservering ook al bezet zijn komt er nu een dubbele reservering,
            'tenzij de eerste reservering ook uitgecheckt wordt.
            'In dat geval wordt vragen of de eerste reservering ook uitgechekct kan worden.
            If ingechecked Then
                ' Collects the accommodations of visible non-object lines. If there are none, the
                ' query below finds nothing.
                Dim accs As New List(Of Integer?)
                For Each regel In varReservering.ReserveringRegel
                    If regel.Accommodatie IsNot Nothing AndAlso
                        regel.RegelSoort <> RegelSoort.Object AndAlso
                        (Not regel.HideOnPrint) Then
                        accs.Add(regel.Accommodatie.Value)
                    End If
                Next

#Disable Warning BC42016 ' Expression conversion
                ' Looks for the first reservation that is not deleted, is checked in, is not this
                ' one, is not cancelled, an option or old, and has a line on any collected
                ' accommodation.
                Dim res = (From r In _UnitOfWork.Reservering.FindAll
                           Join rr In _UnitOfWork.ReserveringRegel.FindAll On r.ID Equals rr.Reservering
                           Where r.IsDeleted Is Nothing And
                               accs.Contains(rr.Accommodatie) And
                               r.Ingechecked = True And
                               r.ID <> varReservering.ID And
                               Not {ReserveringStatus.Annulering, ReserveringStatus.Optie, ReserveringStatus.Oud}.Contains(r.Status)
                           Select r.Reserveringnummer, r.ID).FirstOrDefault()
#Enable Warning BC42016 ' Expression conversion

                ' With no match res is Nothing, so the comparison gives Nothing, and If treats
                ' that as False.
                If res?.Reserveringnummer > 0 Then
                    ' Observers are notified before the user is asked, while the check-in state is
                    ' still unchanged.
                    Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigIngechecked()", ingechecked))
                    If overrideDelegate(String.Format(My.Resources.ControllerStrings.ReserveringMetReserveringsnummerX0IsIngech, res.Reserveringnummer)) Then
                        If overrideDelegate(My.Resources.ControllerStrings.WiltUDeVorigeReserveringUitchecken) Then
                            Try
                                ' A separate controller loads, checks out and saves the other
                                ' reservation. Its check-out path never calls the delegate,
                                ' because only a check-in runs the query. Any failure there is
                                ' swallowed, and this check-in still goes ahead.
                                Using bc As New ReserveringBeheerController
                                    bc.Read(res.ID)
                                    bc.WijzigIngechecked(False, Function(s) False)
                                    bc.Update(UpdateCheckAction.ThrowException, True, True, False)
                                End Using
                            Catch ex As Exception
                                'kan niet uitgecheckt worden
                            End Try
                        End If
                    Else
                        Exit Sub
                    End If
                End If
            End If

            ' Times are recorded in UTC. Checking in clears CheckoutTijd, while checking out
            ' leaves CheckinTijd as it was.
            If ingechecked Then
                'Checkintijd zetten..
                varReservering.CheckinTijd = Date.UtcNow
                varReservering.CheckoutTijd = Nothing
            Else
                varReservering.CheckoutTijd = Date.UtcNow
            End If
            varReservering.Ingechecked = ingechecked

            ' Set on both check-in and check-out.
            _Ingecheckedgewijzigd = True
            Notify(varReservering, New ViewUpdateArgs(False, CrudActie.None, "WijzigIngechecked()", ingechecked))
        End Sub
#End If

        ''' <summary>
        ''' Only stores the amount. Unlike the commission setters, nothing is recalculated here.
        ''' </summary>
        Public Sub WijzigAanbetalingBedrag(ByVal editValue As Decimal?) Implements IReserveringBeheerController.WijzigAanbetalingBedrag
            varReservering.Aanbetalingbedrag = editValue
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "WijzigAanbetalingBedrag()", editValue))
        End Sub
    End Class
End Namespace
#End If
