' Keeps one Arrangement open for editing, together with its arrangement-level prices and
' booking-table rows, and reports each change to observers through Notify with a ViewUpdateArgs.
' Navigation uses the order of ArrangementLijstController.InstanceGet.FetchAll to pick an ID and
' reloads it through Read, which passes it to SetArrangement; SetArrangement loads the prices and
' notifies. Most Wijzig methods only change the object held in memory. Update then saves it
' through the long-lived _UnitOfWork, may push it to the platform channel, and reloads it, while
' Cancel discards pending changes. Prices and the booking table are read and written through
' short-lived separate UnitOfWork contexts.
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Unity
Imports Z.EntityFramework.Plus
Namespace Controllers

    ''' <summary>
    ''' Observers receive the current Arrangement with each Notify; GetObservableObject returns the
    ''' same instance.
    ''' </summary>
    Public Class ArrangementBeheerController
        Inherits Observable(Of Arrangement, ViewUpdateArgs)
        Implements IDisposable
        ''' <summary>
        ''' Stays Nothing until Create, Read, SetArrangement or CopyArrangement runs, and most
        ''' methods below dereference it without a check, so one of those must come first.
        ''' </summary>
        Public Property Arrangement As Arrangement

        ''' <summary>
        ''' Starts as an empty list so Prijzen never returns Nothing. PrijzenLezen, Create and
        ''' CopyArrangement replace the list rather than change it, so a caller holding an old
        ''' reference sees stale data.
        ''' </summary>
        Private _Prijzen As New List(Of Prijs)

        ''' <summary>
        ''' Unlike _Prijzen this starts as Nothing, so BoekingTabel returns Nothing until Create,
        ''' PrijzenLezen or CopyArrangement has run.
        ''' </summary>
        Private _boekingTabel As List(Of Boekingstabel)
        Private _updateChannels As IUpdateChannelsHelper

        Public ReadOnly Property Prijzen As List(Of Prijs)
            Get
                Return _Prijzen
            End Get
        End Property

        Public ReadOnly Property BoekingTabel As List(Of Boekingstabel)
            Get
                Return _boekingTabel
            End Get
        End Property

        Sub New()
            ' Resolved once from the shared root container; only Update uses it.
            _updateChannels = [Shared].Container.RootContainer.Resolve(Of IUpdateChannelsHelper)
        End Sub

        ''' <summary>
        ''' Nothing is saved here: the new object has ID 0, and Update later reads that as "new"
        ''' when it checks rights. The price lists are emptied so values from the previously shown
        ''' arrangement do not remain.
        ''' </summary>
        Sub Create()
            'Maak nieuw object aan en stel alles in wat er nu niet aangepast kan worden, bijvoorbeeld defaultwaarden
            Arrangement = New Arrangement
            Arrangement.PriceType = PriceType.Discount
            _Prijzen = New List(Of Prijs)
            _boekingTabel = New List(Of Boekingstabel)
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Create, "Create", ""))
        End Sub

        Sub GotoFirst()
            ' An empty list returns without notifying. Read already notifies through
            ' SetArrangement when the ID is above 0, so observers get a second notification from
            ' the line after it.
            Dim eerste = ArrangementLijstController.InstanceGet.FetchAll.FirstOrDefault
            If eerste Is Nothing Then Return
            Read(eerste.ID)
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "GotoFirst", ""))
        End Sub

        Sub GotoPrev()
            Dim lijst = ArrangementLijstController.InstanceGet.FetchAll
            If lijst.Count = 0 Then Return
            ' FindIndex gives -1 when the current arrangement is not in the list, for example a
            ' new one with ID 0; Math.Max(0, -2) then selects the first item. For IDs [4,7,9] with
            ' 7 current, index 1 reads 4; with 4 current, Max(0,-1)=0 stays on 4.
            Dim index = lijst.ToList.FindIndex(Function(a) a.ID = Arrangement.ID)
            Read(lijst(Math.Max(0, index - 1)).ID)
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "GotoPrev", ""))
        End Sub

        Sub GotoNext()
            Dim lijst = ArrangementLijstController.InstanceGet.FetchAll
            If lijst.Count = 0 Then Return
            Dim index = lijst.ToList.FindIndex(Function(a) a.ID = Arrangement.ID)
            ' For IDs [4,7,9] with 9 current, index 2 gives Min(2,3)=2 and stays on 9. When the
            ' current one is not found, index -1 gives Min(2,0)=0, the first item.
            Read(lijst(Math.Min(lijst.Count - 1, index + 1)).ID)
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "GotoNext", ""))
        End Sub

        Sub GotoLast()
            Dim laatste = ArrangementLijstController.InstanceGet.FetchAll.LastOrDefault
            If laatste Is Nothing Then Return
            Read(laatste.ID)
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "GotoLast", ""))
        End Sub

        Function NeedsSave() As Boolean
            ' Reflects every change tracked by the shared unit of work, including deletes queued
            ' by WijzigExtraKosten and WijzigAccommodatie.
            Return _UnitOfWork.NeedsSave
        End Function

        Sub Read(id As Integer)
            ' Eager-loads the four child collections so the Wijzig methods can work on them
            ' without further queries. The query goes through the long-lived _UnitOfWork, so
            ' Update and Cancel act on the same context. When no row matches, SetArrangement
            ' receives Nothing, stores it and sends no notification.
            SetArrangement((From a In _UnitOfWork.Arrangement.IncludeOptimizedByPath("ArrangementAccommodaties").IncludeOptimizedByPath("ArrangementAfbeelding").IncludeOptimizedByPath("ArrangementExtraKosten").IncludeOptimizedByPath("ArrangementLand") Where a.ID = id Select a).FirstOrDefault)
        End Sub

        Public Shared Function GetArrangement(id As Integer) As Arrangement
            ' Uses its own context, disposed when the function returns, so it never touches this
            ' controller's unit of work. Unlike Read, it asks for no child collections.
            Using context As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return (From a In context.Arrangement.FindAll Where a.ID = id Select a).FirstOrDefault
            End Using
        End Function

        Sub WijzigOmschrijving(taalId As Integer, omschrijving As String)
            Dim arrLand As ArrangementLand = Nothing

            ' The first ArrangementLand whose Taal matches is used. A missing one is created
            ' through AddNew, the same rule GetOrCreateLand applies.
            For Each land In Arrangement.ArrangementLand
                If land.Taal = taalId Then
                    arrLand = land
                    Exit For
                End If
            Next

            If arrLand Is Nothing Then
                arrLand = Arrangement.ArrangementLand.AddNew
                arrLand.Taal = taalId
            End If

            arrLand.Omschrijving = omschrijving

            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmschrijving()", omschrijving))

        End Sub

        Sub WijzigExtraKosten(ExtraKosten As ExtraKosten, enabled As Boolean)
            ' Disabling deletes the first link whose ExtraKosten equals the given ID, both from
            ' the unit of work and from the collection. Both branches leave the loop at once,
            ' because removing from a collection during For Each would break the enumeration.
            If Not enabled Then
                For Each ak As ArrangementExtraKosten In Arrangement.ArrangementExtraKosten
                    If ak.ExtraKosten = ExtraKosten.ID Then
                        _UnitOfWork.ArrangementKosten.Delete(ak)
                        If Arrangement.ArrangementExtraKosten.Contains(ak) Then
                            Arrangement.ArrangementExtraKosten.Remove(ak)
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            Else
                ' Enabling does not look for an existing link, so two enable calls add two rows.
                ' The price starts at the cost's PrijsInclusiefBtw.
                Arrangement.ArrangementExtraKosten.Add(New ArrangementExtraKosten With {.ExtraKosten = ExtraKosten.ID, .Arrangement = Arrangement.ID, .Prijs = ExtraKosten.PrijsInclusiefBtw})
            End If

            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.None, "WijzigExtraKosten", enabled))

        End Sub

        Public Sub WijzigExtraKostenIsDiscount(mvrExtraKosten As ExtraKosten, isDiscount As Boolean)
            Dim index As Integer?
            For i = 0 To Arrangement.ArrangementExtraKosten.Count - 1
                If Arrangement.ArrangementExtraKosten(i).ExtraKosten = mvrExtraKosten.ID Then
                    index = i
                    Exit For
                End If
            Next

            ' When the cost is not linked yet, it is linked first (which also notifies). The
            ' search is then repeated, and it finds the new row because Add put it in the
            ' collection.
            If Not index.HasValue Then
                WijzigExtraKosten(mvrExtraKosten, True)
                For i = 0 To Arrangement.ArrangementExtraKosten.Count - 1
                    If Arrangement.ArrangementExtraKosten(i).ExtraKosten = mvrExtraKosten.ID Then
                        index = i
                        Exit For
                    End If
                Next
            End If

            Arrangement.ArrangementExtraKosten(index.Value).isPercentageDiscount = isDiscount
            ' A percentage discount stores price 0. Switching back restores PrijsInclusiefBtw,
            ' which overwrites any price set earlier through WijzigExtraKostenPrijs.
            If isDiscount Then
                Arrangement.ArrangementExtraKosten(index.Value).Prijs = 0
            Else
                Arrangement.ArrangementExtraKosten(index.Value).Prijs = mvrExtraKosten.PrijsInclusiefBtw
            End If

            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.None, "WijzigExtraKostenIsDiscount", isDiscount))
        End Sub


        Public Sub WijzigExtraKostenPrijs(mvrExtraKosten As ExtraKosten, prijs As Decimal)
            Dim index As Integer?
            For i = 0 To Arrangement.ArrangementExtraKosten.Count - 1
                If Arrangement.ArrangementExtraKosten(i).ExtraKosten = mvrExtraKosten.ID Then
                    index = i
                    Exit For
                End If
            Next

            ' Same find-or-link step as WijzigExtraKostenIsDiscount, so a price can be set on a
            ' cost that is not yet enabled.
            If Not index.HasValue Then
                WijzigExtraKosten(mvrExtraKosten, True)
                For i = 0 To Arrangement.ArrangementExtraKosten.Count - 1
                    If Arrangement.ArrangementExtraKosten(i).ExtraKosten = mvrExtraKosten.ID Then
                        index = i
                        Exit For
                    End If
                Next
            End If

            Arrangement.ArrangementExtraKosten(index.Value).Prijs = prijs
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.None, "WijzigExtraKostenPrijs", prijs))

        End Sub

        Sub WijzigAccommodatie(accommodatie As Accommodatie, enabled As Boolean)
            ' Same delete-or-add pattern as WijzigExtraKosten, applied to accommodations. Enabling
            ' does not check for duplicates either.
            If Not enabled Then
                For Each ak As ArrangementAccommodaties In Arrangement.ArrangementAccommodaties
                    If ak.Accommodatie = accommodatie.ID Then
                        _UnitOfWork.ArrangementAccommodaties.Delete(ak)
                        If Arrangement.ArrangementAccommodaties.Contains(ak) Then
                            Arrangement.ArrangementAccommodaties.Remove(ak)
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            Else
                Arrangement.ArrangementAccommodaties.Add(New ArrangementAccommodaties With {.Accommodatie = accommodatie.ID, .Arrangement = Arrangement.ID})
            End If

            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatie", enabled))

        End Sub

        Sub WijzigAankomstDagen(mvrResult As DagenVanDeWeek)
            ' Unlike the other Wijzig methods, this one sends no notification.
            Arrangement.Actiefdagen = mvrResult
        End Sub

        Sub WijzigNaam(text As String)
            Arrangement.Naam = text
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigNaam", text))
        End Sub

        Sub WijzigAantalpersonen(aantalpersonen As Integer?)
            Arrangement.AantalPersonen = aantalpersonen
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigAantalpersonen", aantalpersonen))
        End Sub

        Sub WijzigOnlineOmschrijving(landId As Integer, htmlText As String)
            ' The landId is matched against ArrangementLand.Taal, just as in WijzigOmschrijving.
            Me.GetOrCreateLand(landId).OnlineOmschrijving = htmlText
            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.None, "WijzigOnlineOmschrijving", htmlText))
        End Sub

        Sub RemoveAfbeelding(afbeelding As ArrangementAfbeelding)
            ' Goes through the unit of work only; Arrangement.ArrangementAfbeelding itself is not
            ' changed here.
            _UnitOfWork.ArrangementAfbeelding.Remove(afbeelding)
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.None, "RemoveAfbeelding", afbeelding))
        End Sub

        Private Function GetOrCreateLand(landId As Integer) As ArrangementLand
            ' The Where stays deferred, so Count and First each enumerate the collection.
            Dim res = Arrangement.ArrangementLand.Where(Function(a) a.Taal = landId)

            If res.Count = 0 Then
                Dim arrLand = Arrangement.ArrangementLand.AddNew
                arrLand.Taal = landId
                Return arrLand
            End If

            Return res.First
        End Function

        Sub WijzigPrijs(prijs As Decimal)
            Arrangement.PrijsArrangement = prijs
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigPrijs", prijs))
        End Sub

        Sub WijzigKorting(korting As Decimal)
            Arrangement.KortingHuur = korting
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigKorting", korting))
        End Sub

        Sub WijzigActieStart(actiestart As Date)
            Arrangement.BoekVanaf = actiestart
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigActieStart", actiestart))
        End Sub

        Sub WijzigActieEinde(actieeinde As Date)
            Arrangement.BoekTotEnMet = actieeinde
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigActieEinde", actieeinde))
        End Sub

        Sub WijzigAankomstVanaf(datum As Date)
            Arrangement.AankomstVanaf = datum
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigAankomstVanaf", datum))
        End Sub

        Sub WijzigAankomstTotEnMet(datum As Date)
            Arrangement.AankomstTotEnMet = datum
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigAankomstTotEnMet", datum))
        End Sub

        Sub WijzigMinAantalNachten(nachten As Integer)
            Arrangement.MinAantalNachten = nachten
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigMinAantalNachten", nachten))
        End Sub

        Sub WijzigMaxAantalNachten(nachten As Integer)
            Arrangement.MaxAantalNachten = nachten
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigMaxAantalNachten", nachten))
        End Sub

        Sub WijzigPrijsType(prijsType As PriceType)
            Arrangement.PriceType = prijsType
            ' A fixed total price (package deal) forces accommodation to be included; another type leaves that
            ' flag as it is.
            If prijsType = PriceType.FixedTotalPrice Then Arrangement.IsAccommodationIncluded = True
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Read, "WijzigPrijsType", prijsType))
        End Sub


        Sub SetArrangement(arrangement As Arrangement)
            Me.Arrangement = arrangement
            ' Prices are loaded and observers told only for saved arrangements (ID > 0). For
            ' Nothing or a new object, _Prijzen and _boekingTabel keep their previous contents.
            If arrangement IsNot Nothing AndAlso arrangement.ID > 0 Then
                PrijzenLezen()
                Notify(arrangement, New ViewUpdateArgs(True, CrudActie.Read, "SetArrangement", arrangement.Naam))
            End If
        End Sub

        Sub Cancel()
            ' The pending changes are dropped first. A new arrangement (ID 0) is then replaced by
            ' a fresh Create, and a saved one is reloaded from the database.
            _UnitOfWork.Cancel()
            If Arrangement.ID = 0 Then
                Create()
            Else
                Read(Arrangement.ID)
            End If
        End Sub

        Sub WijzigRateplan(rateplan As Integer?)
            Arrangement.VerplichtRateplan = rateplan
            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.Read, "WijzigRateplan", rateplan))
        End Sub

        Sub WijzigNeedsConfirmationFromGuest(needsConfirmation As Boolean)
            Arrangement.NeedsConfirmationFromGuest = needsConfirmation
            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.Read, "WijzigNeedsConfirmationFromGuest", needsConfirmation))
        End Sub

        Sub WijzigShowInBookPage(showInBookPage As Boolean)
            Arrangement.ShowOnBookingPage = showInBookPage
            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.Read, "WijzigShowInBookPage", showInBookPage))
        End Sub

        Sub WijzigShowOnArrangementPage(show As Boolean)
            ' This flag is stored as the string "1" or "0" rather than as a Boolean.
            Arrangement.ShowOnArrangementPage = If(show, "1", "0")
            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.Read, "WijzigShowOnArrangementPage", show))
        End Sub

        Sub WijzigAccommodationIncluded(checked As Boolean)
            Arrangement.IsAccommodationIncluded = checked
            ' Without included accommodation there can be no mandatory rate plan, so the plan is
            ' cleared.
            If Not checked Then Arrangement.VerplichtRateplan = Nothing
            Notify(Arrangement, New ViewUpdateArgs(False, CrudActie.Read, "WijzigAccommodationIncluded", checked))
        End Sub

        Sub Delete()
            ' The rights check comes before anything is queued, so a refused delete leaves the
            ' unit of work unchanged.
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Arrangementen.Verwijderen") Then
                Throw New Exception("U heeft geen rechten om arrangementen te verwijderen.")
            End If
            _UnitOfWork.Arrangement.Delete(Arrangement)
            _UnitOfWork.Commit()
            ' Own observers receive Nothing, but the list controller still gets the deleted
            ' object, because the Arrangement property is not cleared.
            Notify(Nothing, New ViewUpdateArgs(True, CrudActie.Delete, "Delete", ""))
            ArrangementLijstController.InstanceGet.Notify(Arrangement, CrudActie.Delete)
        End Sub

        Sub BoekingTabelAanpassen(prijs As Boekingstabel)
            ' Commits right away in its own context, independent of Update and Cancel, so Cancel
            ' does not undo it. HandmatigAangepast marks the row as manually changed. PrijzenLezen
            ' then reloads both lists from the database.
            Using context As New UnitOfWork(DatabaseController.ConnectionStringEF)
                prijs.HandmatigAangepast = True
                context.Boekingstabel.Update(prijs)
                context.Commit()
            End Using
            PrijzenLezen()
        End Sub

        ''' <summary>
        ''' Leest de prijzen en de boekingstabel van het geselecteerde arrangement
        ''' </summary>
        Sub PrijzenLezen()
            If Arrangement Is Nothing Then Return
            Using context As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Only arrangement-level rows (AccommodatieID Nothing) count, and both the booking
                ' row and the price must be undeleted. Distinct is needed because several booking
                ' rows can point to the same price.
                Me._Prijzen = (From b In context.Boekingstabel.FindAll Join p In context.Prijs.FindAll On b.PrijsID Equals p.ID Where b.ArrangementID = Arrangement.ID AndAlso b.AccommodatieID Is Nothing AndAlso b.IsDeleted Is Nothing AndAlso p.IsDeleted Is Nothing Select p Distinct).ToList
                Dim prijsIds = _Prijzen.Select(Function(p) p.ID)
                ' The booking rows use the same filters and are limited to the prices found above.
                ' A row whose price is deleted therefore drops out here too.
                Me._boekingTabel = (From b As Boekingstabel In context.Boekingstabel.FindAll Where b.IsDeleted Is Nothing AndAlso b.ArrangementID = Arrangement.ID AndAlso b.AccommodatieID Is Nothing AndAlso prijsIds.Contains(b.PrijsID)).ToList

            End Using
        End Sub

        Public Overrides Function GetObservableObject() As Arrangement
            Return Arrangement
        End Function

        Public Sub CopyArrangement()
            Using context As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Loads a separate copy through a new context so the arrangement currently shown
                ' is not changed. Setting ID to 0 makes a later Update treat it as new and check
                ' the Nieuw right.
                Dim arr As Arrangement = (From a In context.Arrangement.IncludeOptimizedByPath("ArrangementAccommodaties").IncludeOptimizedByPath("ArrangementAfbeelding").IncludeOptimizedByPath("ArrangementExtraKosten").IncludeOptimizedByPath("ArrangementLand") Where a.ID = Arrangement.ID Select a).FirstOrDefault
                arr.Naam = ""
                arr.ID = 0
                ' The copy has no saved booking rows yet, so the price lists are emptied rather
                ' than taken from the original.
                Me._Prijzen = New List(Of Prijs)
                Me._boekingTabel = New List(Of Boekingstabel)

                ' Each child gets ID 0, a zero foreign key and a cleared Arrangement1 navigation.
                ' This stops the copies from pointing to the original arrangement when they are
                ' saved.
                For Each aa As ArrangementAccommodaties In arr.ArrangementAccommodaties
                    aa.ID = 0
                    aa.Arrangement = 0
                    aa.Arrangement1 = Nothing
                Next

                For Each aa As ArrangementAfbeelding In arr.ArrangementAfbeelding
                    aa.ID = 0
                    aa.Arrangement = 0
                    aa.Arrangement1 = Nothing
                Next

                For Each aa As ArrangementExtraKosten In arr.ArrangementExtraKosten
                    aa.ID = 0
                    aa.Arrangement = 0
                    aa.Arrangement1 = Nothing
                Next

                For Each aa As ArrangementLand In arr.ArrangementLand
                    aa.ID = 0
                    aa.Arrangement = 0
                    aa.Arrangement1 = Nothing
                Next

                Me.Arrangement = arr

            End Using
            Notify(Me.Arrangement, New ViewUpdateArgs(True, CrudActie.Update, "CopyArrangement()", ""))
        End Sub

#Region "IDisposable Support"
        ''' <summary>
        ''' One unit of work per controller, opened at construction and shared by Read, the edits,
        ''' Update, Delete, Cancel and NeedsSave. Dispose sets it to Nothing, so those methods fail
        ''' after disposal.
        ''' </summary>
        Private _UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
        Private disposedValue As Boolean ' Om overbodige aanroepen te detecteren

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The flag makes a repeated Dispose do nothing.
            If Not Me.disposedValue Then
                If disposing Then
                    If _UnitOfWork IsNot Nothing Then
                        _UnitOfWork.Dispose()
                        _UnitOfWork = Nothing
                    End If
                End If

            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        Sub Update()
            ' The ID picks the right to check: 0 means a new arrangement and needs Nieuw, any
            ' other ID needs Wijzigen. Both checks run before anything is saved.
            If Arrangement.ID <> 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Arrangementen.Wijzigen") Then Throw New Exception("U heeft geen rechten om arrangementen aan te passen.")
            If Arrangement.ID = 0 AndAlso Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Arrangementen.Nieuw") Then Throw New Exception("U heeft geen rechten om arrangementen aan te maken.")
            Try
                ' The commit assigns the ID of a new arrangement, which the platform push and Read
                ' then use. The push runs synchronously and only when the park is a
                ' GarrofenPlatformClient.
                _UnitOfWork.Arrangement.Update(Arrangement)
                _UnitOfWork.Commit()
                If OnlineInstellingenBeheerController.InstanceGet.Park.GarrofenPlatformClient Then
                    AsyncHelpers.RunSync(Async Function()
                                             Await Me._updateChannels.UpdateArrangement({Channel.GarrofenPlatform}, Me.Arrangement.ID)
                                         End Function)
                End If
                ' The reload replaces the tracked object with a fresh copy that includes its child
                ' collections. It also notifies, before the Update notification below.
                Read(Arrangement.ID)
            Catch ex As Exception
                ' Rethrowing keeps the original stack trace. On failure the notifications below
                ' are skipped and the uncommitted changes stay in the unit of work.
                Throw
            End Try
            Notify(Arrangement, New ViewUpdateArgs(True, CrudActie.Update, "Update", Arrangement.Naam))
            ' The list controller is told separately so overviews of all arrangements refresh too.
            ArrangementLijstController.InstanceGet.Notify(Arrangement, CrudActie.Update)
        End Sub
    End Class

End Namespace
