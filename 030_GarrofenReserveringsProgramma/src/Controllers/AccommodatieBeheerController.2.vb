' Keeps one current accommodation, stages edits to it in a shared unit of work, and reports each
' change to observers through Notify. Selecting an accommodation can load its price rows, and
' removals are staged until Update or Cancel. Update validates, commits, and then pushes changes
' to outside channels. RemoveBlokkering and Update share a removed-blocking date range, and the
' booking rows loaded with the prices are written back by Update only when per-person prices
' changed.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.ReserveringsProgramma.My.Resources

Namespace Controllers
    Partial Public Class AccommodatieBeheerController
        Inherits Observable(Of Accommodatie, ViewUpdateArgs)
        Implements IDisposable

        Public Sub PrijzenLezen()

            ' With no accommodation selected, _Prijzen and _boekingTabel keep whatever they held
            ' before.
            If Accommomodatie Is Nothing Then Exit Sub
            ' Reads through a separate short-lived unit of work, so these reads don't touch the
            ' pending edits held in _UnitOfWork.
            Using db = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Selects the distinct non-deleted prices linked to this accommodation through
                ' booking rows that have no arrangement, so arrangement prices are left out.
                Dim Prijzen = From bkt In db.Boekingstabel.FindAll
                              Join pr In db.Prijs.FindAll On bkt.PrijsID Equals pr.ID
                              Where bkt.AccommodatieID = Accommomodatie.ID And bkt.ArrangementID Is Nothing AndAlso bkt.IsDeleted = Nothing AndAlso pr.IsDeleted = Nothing
                        Select pr Distinct
                _Prijzen = Prijzen.ToList
                Dim prijsIDs = (From pr In _Prijzen Select pr.ID).ToList
                ' Keeps only the booking rows whose price is among those just loaded; Update saves
                ' this list when _PrijzenPerPersoonChanged is set.
                _boekingTabel = (From bkt In db.Boekingstabel.FindAll
                                 Where bkt.IsDeleted = Nothing AndAlso bkt.AccommodatieID = Accommomodatie.ID And bkt.ArrangementID Is Nothing AndAlso prijsIDs.Contains(bkt.PrijsID)).ToList
            End Using

        End Sub

        Public Sub RemoveAfbeelding(ByVal afbeelding As AccommodatieAfbeelding)

            ' Clears both navigation references before removal, so the image no longer points back
            ' at the accommodation.
            afbeelding.Accommodatie = Nothing
            afbeelding.Accommodatie1 = Nothing
            _UnitOfWork.AccommodatieAfbeelding.Remove(afbeelding)
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "RemoveAfbeelding", afbeelding))

        End Sub
        Public Sub RemoveBlokkering(ByVal blokkering As AccommodatieBlokkering)

            _UnitOfWork.AccommodatieBlokkering.Remove(blokkering)
            ' Widens the removed range to start at the earliest removed Vanaf; for example,
            ' removing 10–12 and then 5–8 gives From 5.
            If _removedblokkeringFrom Is Nothing OrElse _removedblokkeringFrom.Value > blokkering.Vanaf Then
                _removedblokkeringFrom = blokkering.Vanaf
            End If
            ' Keeps the latest removed TotEnMet, which makes the range for the example above 5–12;
            ' Update uses this range to resend availability for freed dates.
            If _removedblokkeringUntil Is Nothing OrElse _removedblokkeringUntil.Value < blokkering.TotEnMet Then
                _removedblokkeringUntil = blokkering.TotEnMet
            End If
            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "RemoveBlokkering", blokkering))

        End Sub
        Public Sub SetAccommodatie(ByVal accommodatie As Accommodatie, ByVal readprijzen As Boolean)

            ' Selecting the same instance again does nothing, so prices are not reloaded and no
            ' notification is sent.
            If Me.Accommomodatie IsNot accommodatie Then
                Me.Accommomodatie = accommodatie
                If accommodatie IsNot Nothing Then
                    ' A new accommodation (ID 0) or Nothing is stored without reading prices or
                    ' notifying observers.
                    If accommodatie.ID > 0 Then
                        If readprijzen Then PrijzenLezen()
                        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.Read, "SetAccommodatie", accommodatie.Naam))
                    End If
                End If
            End If

        End Sub

        Public Sub Cancel()

            ' Discards the pending changes, then rebuilds a new accommodation or rereads a saved
            ' one by ID; this needs an accommodation to be selected.
            _UnitOfWork.Cancel()

            If Accommomodatie.ID = 0 Then
                Create(Accommomodatie.IsObject)
            Else
                Read(Accommomodatie.ID)
            End If

        End Sub
        Public Sub Update()

            If String.IsNullOrWhiteSpace(Accommomodatie.Naam) Then Throw New Exception(My.Resources.ControllerStrings.IsVerplicht.WithParameters("Naam"))
            ' A nonzero ID converts to True, so existing accommodations need the change permission
            ' and new ones need the create permission.
            If Accommomodatie.ID Then If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Wijzigen") Then Throw New Exception(ControllerStrings.UHeeftGeenRechtenOmAccommodatiesAanTePassen)
            If Accommomodatie.ID = 0 Then If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Nieuw") Then Throw New Exception(ControllerStrings.UHeeftGeenRechtenOmAccommodatiesAanmaken)

            ' Walks the cost rows from last to first, so when rows 2 and 4 both have zero cost,
            ' the error names row 4 (n + 1 gives a one-based row number).
            For n = Accommomodatie.AccommodatieKosten.Count - 1 To 0 Step -1
                If Accommomodatie.AccommodatieKosten(n).ExtraKosten = 0 Then Throw New Exception(ControllerStrings.GeenKostenIngevuldOpRegelX0.WithParameters(n + 1))
            Next

            ' A missing minimum counts as 0 and is rejected.
            If Accommomodatie.MinAantalPersonen.GetValueOrDefault <= 0 Then Throw New Exception("Minimum aantal personen moet groter zijn dan 0")

            For Each kortingJr In Accommomodatie.KortingJaar
                For Each kortingperiode In kortingJr.Kortingperiode
                    ' Only periods that start now or later are checked against every other period
                    ' of every year; past periods take part only as the second period of a pair.
                    If kortingperiode.Vanaf >= Date.Now Then
                        For Each KortingJaar In Accommomodatie.KortingJaar
                            For Each kortingJrperiod In KortingJaar.Kortingperiode
                                If kortingperiode IsNot kortingJrperiod Then
                                    If (New DateRange(kortingperiode.Vanaf, kortingperiode.TotEnMet)).IntersectsWith(New DateRange(kortingJrperiod.Vanaf, kortingJrperiod.TotEnMet)) Then
                                        ' Two overlapping periods clash only if their
                                        ' bookable-period flags share a bit; the shared flags
                                        ' appear in the error message.
                                        Dim toetsen = CType((kortingperiode.BoekbaarPerioden And kortingJrperiod.BoekbaarPerioden).Value, BoekbaarPerioden)
                                        If toetsen <> 0 Then Throw New Exception(String.Format(ControllerStrings.BijDePrijzenOverlappenDePeriodesX0DX1DEnX2, kortingperiode.Vanaf, kortingperiode.TotEnMet, kortingJrperiod.Vanaf, kortingJrperiod.TotEnMet, toetsen.ToString))
                                    End If
                                End If
                            Next
                        Next

                    End If
                Next
            Next


            Try
                ' Every successful save gives the accommodation a new Guid, even if nothing else
                ' changed.
                Accommomodatie.Guid = Guid.NewGuid

                For Each blkng In Accommomodatie.AccommodatieBlokkering
                    If blkng.ID = 0 Then
                        blkng.CreatedOn = Date.UtcNow
                        blkng.CreatedBy = (New CurrentUser).CurrentUsername
                    End If
                    ' An inverted blocking aborts the save before anything is committed.
                    If blkng.TotEnMet < blkng.Vanaf Then
                        Throw New Exception(String.Format("Foute blokkering bij {0}, einddatum ligt voor de startdatum. {1:g} - {2:g}", Accommomodatie.Naam, blkng.Vanaf, blkng.TotEnMet))
                    End If
                Next

                Dim ids As New List(Of Integer)
                For n = Accommomodatie.AccommodatieKenmerk.Count - 1 To 0 Step -1
                    Dim ak = Accommomodatie.AccommodatieKenmerk(n)
                    ak.Waarde = ak.Waarde
                    ak.AccommodatieID = Accommomodatie.ID
                    _UnitOfWork.AccommodatieKenmerk.Update(ak)
                    ids.Add(ak.KenmerkID)
                Next
                ' Adds a row with the default value for each feature the accommodation lacks, so
                ' after the save it has a row for every fetched feature.
                For Each Kenmerk In KenmerkenLijstController.InstanceGet.FetchAll(False, False)
                    If Not (ids.Contains(Kenmerk.ID)) Then
                        Dim ak = Accommomodatie.AccommodatieKenmerk.AddNew
                        ak.Waarde = Kenmerk.DefaultWaarde
                        ak.KenmerkID = Kenmerk.ID
                        ak.AccommodatieID = Accommomodatie.ID
                        _UnitOfWork.AccommodatieKenmerk.Update(ak)
                    End If
                Next

                If _PrijzenPerPersoonChanged Then _UnitOfWork.Boekingstabel.UpdateAll(_boekingTabel)
                _UnitOfWork.Accommodatie.Update(Accommomodatie)
                _UnitOfWork.Commit()
                ' The platform channel is updated synchronously, and only after the commit has
                ' succeeded.
                If OnlineInstellingenBeheerController.InstanceGet.Park.GarrofenPlatformClient Then
                    AsyncHelpers.RunSync(Function() _updateChannels.UpdateAccommodation({Channel.GarrofenPlatform}, Accommomodatie.ID))
                End If

                _PrijzenPerPersoonChanged = False
                varKortingenToDelete.Clear()

                'After the changes to the database
                If Accommomodatie.AccommodatieBlokkering.Count OrElse _removedblokkeringFrom IsNot Nothing OrElse _removedblokkeringUntil IsNot Nothing Then

                    ' The availability window runs from the earliest current blocking, or from the
                    ' removed range when no blockings remain. Current blockings get one extra day
                    ' at the end, while the removed range end is used as is.
                    Dim vanaf As Date = If(Accommomodatie.AccommodatieBlokkering.Any, Accommomodatie.AccommodatieBlokkering.Min(Function(a) a.Vanaf), _removedblokkeringFrom.GetValueOrDefault)
                    Dim totenmet As Date = If(Accommomodatie.AccommodatieBlokkering.Any, Accommomodatie.AccommodatieBlokkering.Max(Function(a) a.TotEnMet.AddDays(1)), _removedblokkeringUntil.GetValueOrDefault)
                    ' Widens the window to include removed blockings; for example, a blocking of
                    ' 1–3 March plus a removed 28 February gives 28 February to 4 March.
                    If _removedblokkeringFrom IsNot Nothing AndAlso _removedblokkeringFrom.Value < vanaf Then vanaf = _removedblokkeringFrom.Value
                    If _removedblokkeringUntil IsNot Nothing AndAlso _removedblokkeringUntil.Value > totenmet Then totenmet = _removedblokkeringUntil.Value
                    ' Clamps the window to the period from now to just under two years ahead, and
                    ' sends only if some of it lies in the future.
                    If vanaf < Date.Now Then vanaf = Date.Now
                    If totenmet >= Date.Now.AddYears(2) Then totenmet = Date.Now.AddYears(2).AddDays(-1)

                    If totenmet > Date.Now Then
                        Try
                            ' Each channel call catches its own errors, so a failure at one still
                            ' lets the other run and the save stand.
                            AsyncHelpers.RunSync(Function() ModuleCubilis.SendAccommodationAvailability(Accommomodatie.ID, AccommomodatieVrij:=False, vanaf, totenmet))
                        Catch ex As Exception

                        End Try
                        Try
                            AsyncHelpers.RunSync(Function() ModuleWebhotelier.SendAccommodationAvailability(Accommomodatie.ID, vanaf, totenmet))
                        Catch ex As Exception

                        End Try

                    End If
                End If


            Catch ex As Exception
                Throw
            End Try

            Notify(Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "Update", Accommomodatie.Naam))
            ' Sends the list controller the accommodation as read again by ID, not the edited
            ' instance.
            AccommodatieLijstController.InstanceGet.Notify(GetAccommodatie(Accommomodatie.ID), CrudActie.Update)

        End Sub


    End Class
End Namespace
