' This partial controller edits one reservation, held in varReservering, and persists changes
' through a shared unit of work while notifying observers through its Observable base. Line
' cleanup, settling an invoice against a final statement, deletion, cancellation and disposal all
' work on that same reservation and unit of work. MustUpdateAvailability compares a reservation
' with an earlier stored version to decide whether accommodation availability is affected. Delete
' checks rights and invoice rules, soft-deletes and commits, and then updates caches, observers
' and accommodation headers unless DisableChannelsForDelete is set.
Imports System.Drawing
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Classes
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.Models
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Shared


Namespace Controllers

    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable


#Region "public Functions"

        ''' <summary>
        ''' Informational lines are processed first. A line is then removed only if all of these
        ''' hold: its description is blank, it has no extra-cost reference, it has no accommodation,
        ''' it is not a Kosten line, and its inclusive price is zero. A blank line that carries a
        ''' price, an accommodation or the Kosten kind is kept.
        ''' </summary>
        Public Sub RemoveEmptyRegels() Implements IReserveringBeheerController.RemoveEmptyRegels


            Try
                Me.ProcessInformationalLines()
                ' The loop runs from the last index down, so removing a line does not shift the
                ' lines that have not been visited yet.
                For i = Me.varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                    If String.IsNullOrWhiteSpace(Me.varReservering.ReserveringRegel(i).Omschrijving) Then
                        If Me.varReservering.ReserveringRegel(i).Extrakosten Is Nothing Then
                            'Staat kosten tov extra kosten
                            If Me.varReservering.ReserveringRegel(i).Accommodatie Is Nothing _
                                AndAlso Me.varReservering.ReserveringRegel(i).RegelSoort <> RegelSoort.Kosten AndAlso
                                Me.varReservering.ReserveringRegel(i).PrijsInclusief = 0 Then
                                ' The line is detached from its reservation before it is handed to
                                ' the unit of work for deletion.
                                Me.varReservering.ReserveringRegel(i).Reservering1 = Nothing
                                Dim regel As ReserveringRegel = Me.varReservering.ReserveringRegel(i)
                                Me._UnitOfWork.ReserveringRegel.Delete(regel)

                                ' The Contains check guards the Remove in case the line is no
                                ' longer in the collection after the Delete call.
                                If Me.varReservering.ReserveringRegel.Contains(regel) Then
                                    Me.varReservering.ReserveringRegel.Remove(regel)
                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' This method settles the open balance of invoice factuurId against the current
        ''' reservation with two offsetting payments, each pointing to the other reservation. For
        ''' example, an open balance of 250 gives +250 on the invoice and -250 on this reservation.
        ''' Only the invoice is passed to Update here. The negative payment on this reservation is
        ''' persisted when this reservation itself is saved.
        ''' </summary>
        Public Sub VerrekenFactuurMetEindAfrekening(ByVal factuurId As Integer)
            Dim res As Reservering = ReserveringLijstController.FetchByID(factuurId)
            'nu betaald op Factuur
            Dim betaling As Betaling = res.Betaling.AddNew()
            ' The payment is registered with the unit of work first. Its fields are filled in
            ' afterwards on the same object.
            Me._UnitOfWork.Betaling.Update(betaling)

            betaling.Bedrag = res.Openstaand
            betaling.BetalingVanReservering = res.ID
            betaling.BetaaldViaReservering = varReservering.ID
            betaling.Via = BronBetaling.Verrekening
            ' The payment date falls back to the current time when this reservation has no date.
            ' The opposing payment always uses the current time.
            betaling.Datum = Me.varReservering.Datum.GetValueOrDefault(DateTime.Now)
            betaling.Referentie = String.Format(My.Resources.ControllerStrings.VerrekeningFactuurX0, Me.varReservering.Factuurnummer.GetValueOrDefault)

            'betaling naar eindafrekening
            Dim betalingNaarEindafrekening As Betaling = Me.varReservering.Betaling.AddNew()
            betalingNaarEindafrekening.Bedrag = -res.Openstaand
            betalingNaarEindafrekening.BetalingVanReservering = varReservering.ID
            betalingNaarEindafrekening.BetaaldViaReservering = res.ID
            betalingNaarEindafrekening.Via = BronBetaling.Verrekening
            betalingNaarEindafrekening.Datum = Date.Now
            betalingNaarEindafrekening.Referentie = String.Format(My.Resources.ControllerStrings.VerrekeningFactuurX0, Me.varReservering.Factuurnummer.GetValueOrDefault)
            ' The invoice is marked as settled in this final statement. Its paid total is then
            ' recomputed from all of its payments, including the new one. For example, an earlier
            ' payment of 100 plus the new 150 gives 250.
            res.VerrekendInEindafrekening = Me.varReservering.ID
            res.Betaald = res.Betaling.Sum(Function(mvrItem) mvrItem.Bedrag)

            Me._UnitOfWork.Reservering.Update(res)
        End Sub

        ''' <summary>
        ''' This returns True as soon as any difference relevant to availability is found. That
        ''' includes a missing old version, a changed arrival or departure date, a status change to
        ''' Vertrokken or Gecheckt, or a status change away from InVoorbereiding.
        ''' </summary>
        Private Function MustUpdateAvailability(ByVal reservation As Reservering, ByVal oldReservation As Reservering) As Boolean
            If oldReservation Is Nothing Then
                Return True
            End If
            If reservation.Aankomstdatum <> oldReservation.Aankomstdatum OrElse reservation.Vertrekdatum <> oldReservation.Vertrekdatum Then
                Return True
            End If

            If reservation.Status <> oldReservation.Status Then
                If reservation.Status = ReserveringStatus.Vertrokken OrElse
                    reservation.Status = ReserveringStatus.Gecheckt OrElse
                    oldReservation.Status = ReserveringStatus.InVoorbereiding Then
                    Return True
                End If
            End If

            ' check accommodations not changed
            Dim aanwezig As Boolean = False
            ' Every accommodation line in the new version needs an accommodation line in the old
            ' version with the same accommodation and the same effective cost period. An empty
            ' KostenVanaf or KostenTotEnMet is compared as the reservation's arrival or departure
            ' date. So an empty start on one side equals an explicit start on the other when that
            ' start is the arrival date.
            For Each item As ReserveringRegel In reservation.ReserveringRegel
                If item.Accommodatie IsNot Nothing AndAlso
                    item.RegelSoort = RegelSoort.Accommodatie Then
                    aanwezig = False
                    For Each oldItem As ReserveringRegel In oldReservation.ReserveringRegel
                        If item.Accommodatie = oldItem.Accommodatie AndAlso
                           item.RegelSoort = RegelSoort.Accommodatie AndAlso
                            oldItem.RegelSoort = RegelSoort.Accommodatie Then
                            If item.KostenVanaf.GetValueOrDefault(reservation.Aankomstdatum) = oldItem.KostenVanaf.GetValueOrDefault(oldReservation.Aankomstdatum) AndAlso
                                item.KostenTotEnMet.GetValueOrDefault(reservation.Vertrekdatum) = oldItem.KostenTotEnMet.GetValueOrDefault(oldReservation.Vertrekdatum) Then
                                aanwezig = True
                            Else
                                ' If a line has the same accommodation but a different period, the
                                ' method returns at once, even if a later old line would have
                                ' matched.
                                Return True
                            End If
                        End If
                    Next
                    ' No matching old line was found, so the accommodation was added.
                    If aanwezig = False Then
                        Return True
                    End If
                End If
            Next

            ' Checken of er een reserveringsregel is verwijderd
            For Each ReserveringregelOud In oldReservation.ReserveringRegel
                ' The reverse pass catches removed lines. Here any old line with an accommodation
                ' counts, whatever its RegelSoort, and it may match a new line of any kind.
                If ReserveringregelOud.Accommodatie IsNot Nothing Then
                    aanwezig = False
                    For Each ReserveringRegelNieuw In reservation.ReserveringRegel
                        If ReserveringRegelNieuw.Accommodatie = ReserveringregelOud.Accommodatie Then
                            If ReserveringRegelNieuw.KostenVanaf.GetValueOrDefault(reservation.Aankomstdatum) = ReserveringregelOud.KostenVanaf.GetValueOrDefault(oldReservation.Aankomstdatum) AndAlso
                                ReserveringRegelNieuw.KostenTotEnMet.GetValueOrDefault(reservation.Vertrekdatum) = ReserveringregelOud.KostenTotEnMet.GetValueOrDefault(oldReservation.Vertrekdatum) Then
                                aanwezig = True
                            Else
                                Return True
                            End If
                        End If
                    Next
                    If aanwezig = False Then
                        Return True
                    End If
                End If
            Next

            ' Both passes found every accommodation line with an unchanged period.
            Return False
        End Function

        Public Event ReserveringIsAlGewijzigd As EventHandler(Of ReserveringIsAlGewijzigdEventArgs) Implements IReserveringBeheerController.ReserveringIsAlGewijzigd
        Public Event BeforeReserveringOpslaan As EventHandler(Of BeforeOpslaanEventArgs)


        ''' <summary>
        ''' The extra-cost check is switched off on this controller, and the call is then forwarded
        ''' to Update. The tuple that Update returns is passed back unchanged.
        ''' </summary>
        Public Function UpdateFromChannel(ByVal updateAction As UpdateCheckAction, Optional datumTijdWijzigen As Boolean = True) As (Reservering, Reservering) Implements IReserveringBeheerController.UpdateFromChannel

            Me.skipExtraKostenCheck = True
            Return Me.Update(updateAction, False, datumTijdWijzigen, True)

        End Function

        ''' <summary>
        ''' The header of each accommodation on a line that is not Ontheffing is colored IndianRed,
        ''' but only when _Ingecheckedgewijzigd is True. The colors go through this controller's
        ''' unit of work.
        ''' </summary>
        Private Sub UpdateAvailability()
            For Each regel As ReserveringRegel In Me.varReservering.ReserveringRegel
                If regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort <> RegelSoort.Ontheffing AndAlso Me._Ingecheckedgewijzigd = True Then
                    AccommodatieBeheerController.UpdateColorHeader(regel.Accommodatie, Color.IndianRed.ToArgb(), Me._UnitOfWork)
                End If
            Next
        End Sub

        ''' <summary>
        ''' If the reservation, its customer or the customer's language is Nothing, the first
        ''' language in the table is returned. Otherwise the language with the matching ID is
        ''' returned, or Nothing if there is none. Both reads are untracked.
        ''' </summary>
        Public Function GetTaal() As Taal
            If Me.varReservering?.Klant?.Taal Is Nothing Then
                Return _UnitOfWork.Taal.AsNoTracking.FirstOrDefault()
            Else
                Return _UnitOfWork.Taal.AsNoTracking.Where(Function(x) x.ID = Me.varReservering.Klant.Taal).FirstOrDefault()
            End If
        End Function

#End Region

        Public Overrides Property DisableNotify() As Boolean Implements IReserveringBeheerController.DisableNotify
            Get
                Return MyBase.DisableNotify
            End Get
            Set(ByVal Value As Boolean)
                MyBase.DisableNotify = Value
            End Set
        End Property

        ''' <summary>
        ''' This exposes _needsSave under the interface's NeedsSave name.
        ''' </summary>
        Public Property NeedsSave1 As Boolean Implements IReserveringBeheerController.NeedsSave
            Get
                Return Me._needsSave
            End Get
            Set(ByVal Value As Boolean)
                Me._needsSave = Value
            End Set
        End Property

        Public Property DisableBerekenKostenInHuur As Boolean Implements IReserveringBeheerController.DisableBerekenKostenInHuur
            Get
                Return Me._DisableBerekenKostenInHuur
            End Get
            Set(ByVal Value As Boolean)
                Me._DisableBerekenKostenInHuur = Value
            End Set
        End Property

        Public Property BerekenGeblokkeerdeAccommodaties As Boolean Implements IReserveringBeheerController.BerekenGeblokkeerdeAccommodaties
            Get
                Return Me._BerekenGeblokkeerdeAccommodaties
            End Get
            Set(ByVal Value As Boolean)
                Me._BerekenGeblokkeerdeAccommodaties = Value
            End Set
        End Property

        ''' <summary>
        ''' When True, Delete still commits the deletion but skips every step that follows it.
        ''' </summary>
        Public Property DisableChannelsForDelete As Boolean Implements IReserveringBeheerController.DisableChannelsForDelete
            Get
                Return Me._DisableChannelsForDelete
            End Get
            Set(ByVal Value As Boolean)
                Me._DisableChannelsForDelete = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing happens for an unsaved reservation with ID 0. Otherwise the user must hold the
        ''' Planbord.Reserveringen.Verwijderen right, and MagFactuurVerwijderen must allow the
        ''' deletion; its message becomes the exception text.
        ''' </summary>
        Public Sub Delete() Implements IReserveringBeheerController.Delete
            Dim message As String = String.Empty
            If varReservering.ID <> 0 Then
                If GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Verwijderen") = False Then
                    Throw New DeleteFactuurException("U heeft geen rechten om reserveringen te verwijderen.")
                End If
                Dim oldReservation As Reservering = Nothing
                ' The stored version with its lines is loaded only for a positive ID and only when
                ' an EF connection string is configured. Without it, only the current lines are
                ' processed later.
                If varReservering.ID > 0 AndAlso Not String.IsNullOrWhiteSpace(DatabaseController.ConnectionStringEF) Then
                    oldReservation = ReserveringLijstController.FetchByID(varReservering.ID, "ReserveringRegel")
                End If

                If MagFactuurVerwijderen(varReservering, message) = False Then
                    Throw New DeleteFactuurException(message)
                End If

                ' The source reservation ID is read before any changes so that the source can be
                ' updated afterwards.
                Dim brid As Integer? = varReservering.BronReserveringID
                varReservering.IsDeleted = Date.Now

                ' The settings are reset and fetched again, then given the invoice number and
                ' saved. After that the reservation keeps the negated number, so invoice 1042 is
                ' stored as -1042.
                If varReservering.Factuurnummer IsNot Nothing Then
                    ' Verminder factuurnummer als dit het laatste factuurnummer is.
                    InstellingenBeheerController.Reset()
                    InstellingenBeheerController.InstanceGet().WijzigVolgendFactuurnummer(varReservering.Factuurnummer)
                    InstellingenBeheerController.InstanceGet().Update()
                    varReservering.Factuurnummer = Convert.ToInt32(-varReservering.Factuurnummer)
                End If

                If brid IsNot Nothing Then
                    ' The source reservation gets its own controller, which the Using block
                    ' disposes, and is updated with StatusNaarFout.
                    Using res = New ReserveringBeheerController()
                        res.Read(brid)
                        If res.Reservering IsNot Nothing Then
                            res.Update(UpdateCheckAction.StatusNaarFout, False, True, False)
                        End If
                    End Using
                End If

                ' The deletion is committed before any cache, observer or header work starts.
                Me._UnitOfWork.Reservering.Delete(Me.varReservering)
                Me._UnitOfWork.Commit()

                If Me.DisableChannelsForDelete = False Then
                    UpdateAvailability()
                    ReserveringLijstController.RemoveReserveringFromCache(varReservering.ID)
                    If Me.DisableNotify = False Then
                        Me.Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "Delete()", varReservering.ID))
                        ' The list items are built from GetByID for this ID and sent to the list
                        ' controller as Delete notifications.
                        For Each lijstItem In ReserveringLijstItem.ConvertToLijstItems(Me.GetByID(varReservering.ID))
                            ReserveringLijstController.InstanceGet.Notify(lijstItem, CrudActie.Delete)
                        Next

                    End If

                    'oud en nieuwe regels versturen, eigenlijk niet nodig, wel vreemder als je daarvoor alle regels langs gaat
                    Dim regels = New List(Of ReserveringRegel)
                    ' Lines from both the current and the stored version are gathered, so
                    ' accommodations that appear only in the older version are processed too.
                    regels.AddRange(Me.varReservering.ReserveringRegel)
                    If oldReservation IsNot Nothing Then
                        regels.AddRange(oldReservation.ReserveringRegel)
                    End If

                    For Each item As ReserveringRegel In regels
                        If item.Accommodatie IsNot Nothing AndAlso item.RegelSoort <> RegelSoort.Ontheffing Then
                            AsyncHelpers.RunSync(Async Function()
                                                 End Function)
                        End If
                    Next
                    ' The second commit persists whatever the after-delete steps wrote through
                    ' this controller's unit of work.
                    Me._UnitOfWork.Commit()
                End If

            End If
        End Sub


        ''' <summary>
        ''' Pending changes are discarded first. Then a new reservation with ID 0 is created again
        ''' and an existing one is re-read by its ID. Nothing happens when no reservation is loaded.
        ''' </summary>
        Public Sub Cancel() Implements IReserveringBeheerController.Cancel
            If Me.varReservering IsNot Nothing Then


                Me._UnitOfWork.Cancel()

                If Me.varReservering.ID = 0 Then
                    Me.Create()
                Else
                    Me.Read(Me.varReservering.ID)
                End If
            End If
        End Sub

        ' Required by Observable class for tracking changes
        Public Overrides Function GetObservableObject() As Reservering
            Return Me.varReservering
        End Function

#Region "IDisposable Support"

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The disposedValue flag stops a second call from disposing the unit of work and the
            ' helper controllers again. Cached collections are only released, and _calculatePrice
            ' is disposed only when it exists.
            If Not Me.disposedValue Then
                If disposing Then
                    Me._UnitOfWork.Dispose()
                    Me._accommodatieLijstController.Dispose()
                    Me._actionController.Dispose()
                    Me._vatController.Dispose()
                    Me._costController.Dispose()
                    Me._customerController.Dispose()
                    Me._priceController.Dispose()
                    Me._bookkeepingConroller.Dispose()
                    Me._settingsController.Dispose()
                    Me._rateplanController.Dispose()
                    Me._UpdateChannels.Dispose()
                    Me._allCosts = Nothing
                    Me._activePercentages = Nothing

                    Me._accs = Nothing
                    Me._cachedBoekingsTabel = Nothing
                    Me._arrangementController.Dispose()
                    Me._ReservationController.Dispose()

                    Me._calculatePrice?.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub


        ' Hulpcode toegevoegd door Visual Basic zodat het object op de juiste manier opgeschoond kan worden.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Deze code niet wijzigen. Voeg opschoningscode toe in de Dispose(disposing As Boolean)-methode hierboven.
            Dispose(True)
        End Sub
#End Region

    End Class

End Namespace
