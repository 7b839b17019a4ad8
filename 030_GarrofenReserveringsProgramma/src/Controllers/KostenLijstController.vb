' Keeps the extra-cost records (ExtraKosten) in a single shared instance with a lazily filled
' cache, and works out which of those costs apply to a reservation. The shared query helpers each
' open and dispose their own UnitOfWork. The instance members read the cache, which is loaded once
' under a lock and kept until ClearCache. GetKostenLijst merges the costs linked to the
' accommodations with the general costs, filtering on conditions, arrival window and stock.
' GetkostenLijstAutotoevoegen reuses that result to pick the costs to add automatically, and
' Notify pushes the current non-deleted list to observers through the base class.
Option Explicit On

Imports Garrofen.Business.Helpers
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus

Namespace Controllers
    Public NotInheritable Class KostenLijstController
        Inherits Observable(Of List(Of ExtraKosten), ViewUpdateArgs)

        ''' <summary>
        ''' The sole instance, created on first use by InstanceGet.
        ''' </summary>
        Shared varController As KostenLijstController
        ''' <summary>
        ''' Every cost record, deleted ones included, shared by all callers until ClearCache sets it
        ''' back to Nothing.
        ''' </summary>
        Shared varCache As List(Of ExtraKosten)
        ''' <summary>
        ''' Guards both the singleton creation and the cache fill, so the two never race each other.
        ''' </summary>
        Shared varLock As New Object

        ''' <summary>
        ''' The constructor is private, so InstanceGet is the only way to get an instance.
        ''' </summary>
        Private Sub New()

        End Sub


        ''' <summary>
        ''' Takes the lock on every call and creates the instance only the first time, so concurrent
        ''' first calls still get one object.
        ''' </summary>
        Public Shared Function InstanceGet() As KostenLijstController

            SyncLock varLock
                If varController Is Nothing Then
                    varController = New KostenLijstController
                End If
            End SyncLock
            Return varController

        End Function

        ''' <summary>
        ''' Runs a fresh query that yields each Group value of the filtered costs once, in no
        ''' guaranteed order.
        ''' </summary>
        Public Shared Function GetGroups() As List(Of String)

            Using varUow As New UnitOfWork(DatabaseController.ConnectionStringEF)

                Return varUow.ExtraKosten.FindWhere(Function(k) k.IsDeleted = Nothing).Select(Function(k) k.Group).Distinct.ToList
            End Using

        End Function

        ''' <summary>
        ''' Inner-joins each cost with its ExtraKostenLand rows, so a cost without such rows is
        ''' never found. Matches a substring of the code or of any language description and returns
        ''' the first hit, or Nothing. With no ordering, which of several matches comes back is not
        ''' fixed.
        ''' </summary>
        Public Shared Function GetKostenByCode(ByVal code As String) As ExtraKosten
            Using varUow As New UnitOfWork(DatabaseController.ConnectionStringEF)

                Return varUow.ExtraKosten.IncludeOptimizedByPath("ExtraKostenLand").IncludeOptimizedByPath("ExtraKostenPrijs").
                    Join(varUow.ExtraKostenLand.FindAll(), Function(e) e.ID, Function(l) l.ExtraKosten,
                         Function(e, l) New With {.e = e, .l = l}).
                         Where(Function(c) c.e.IsDeleted = Nothing AndAlso (c.e.Code.Contains(code) OrElse c.l.Omschrijving.Contains(code))).
                         Select(Function(c) c.e).
                         FirstOrDefault
            End Using
        End Function


        Public Shared Function GetKostenWithDifferentGuid(ByVal kostenGuids() As Guid) As List(Of ExtraKosten)
            ' A null or empty array becomes one brand-new Guid, so the Contains list below is
            ' never empty and in practice excludes no cost.
            If kostenGuids Is Nothing OrElse kostenGuids.Length = 0 Then
                kostenGuids = {Guid.NewGuid()}
            End If
            ' The Guids are copied into a list of Guid? so that Contains can compare them with the
            ' nullable e.Guid inside the query.
            Dim lijst As List(Of Guid?) = New List(Of Guid?)

            For Each g As Guid In kostenGuids
                lijst.Add(g)
            Next

            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Non-deleted costs that have no Guid are always returned, as are those whose Guid
                ' is not in the list.
                Return uow.ExtraKosten.IncludeOptimizedByPath("ExtraKostenLand.Taal").IncludeOptimizedByPath("ExtraKostenPrijs").Where(Function(e) e.IsDeleted = Nothing And (Not lijst.Contains(e.Guid) OrElse e.Guid Is Nothing)).ToList
            End Using
        End Function


        ''' <summary>
        ''' Builds the cost list for a reservation in two sorted groups: costs tied to the
        ''' accommodations first, then, when requested, the general costs from alleKosten. Disabled
        ''' costs are removed only at the very end. Passing a null voorraad is treated as "no stock
        ''' records".
        ''' </summary>
        Public Shared Function GetKostenLijst(ByVal reservering As Reservering, ByVal accommodaties As IEnumerable(Of Accommodatie),
                                              ByVal alleenAccommodatieKosten As Boolean, ByVal alleKosten As List(Of ExtraKosten),
                                              ByVal voorraad As List(Of CostOutstanding)) As List(Of ExtraKosten)

            Dim extraKostenOnderEenNaam As New List(Of ExtraKosten)
            Dim isHuurderKosten As Boolean = False
            If voorraad Is Nothing Then
                voorraad = New List(Of CostOutstanding)
            End If

            ' If a non-object accommodation has no linked costs, isHuurderKosten is set and the
            ' loop stops. Later accommodations are then skipped, and the general-cost pass runs
            ' even when alleenAccommodatieKosten is True.
            For Each accommodatie In accommodaties

                If accommodatie.AccommodatieKosten.Count = 0 AndAlso Not accommodatie.IsObject Then
                    isHuurderKosten = True
                    Exit For
                End If

                For Each kost In accommodatie.AccommodatieKosten

                    If kost.ExtraKosten1 IsNot Nothing Then
                        If kost.ExtraKosten1.IsDeleted IsNot Nothing Then
                            Continue For
                        End If

                        ' de dieren kosten voor verhuurders kosten ingeschakeld maar accommodatie heeft huisdieren indicator niet aangevinkt
                        If Not accommodatie.HuisdierenToegestaan AndAlso (kost.ExtraKosten1.PrijsSoort = PrijsSoort.PerHuisdier OrElse kost.ExtraKosten1.PrijsSoort = PrijsSoort.PerHuisdierPerdag) Then
                            Continue For
                        End If
                    Else
                        Continue For
                    End If

                    ' Applies the status and cost-condition rules from VoldoetAanKostenConditie.
                    If Not VoldoetAanKostenConditie(reservering, accommodatie, kost.ExtraKosten1) Then
                        Continue For
                    End If

                    Dim extraCostsLoaded As Boolean = False

                    For Each cost In extraKostenOnderEenNaam
                        If cost.ID = kost.ExtraKosten Then
                            extraCostsLoaded = True
                        End If
                    Next

                    ' A cost with stock is kept only if a reservation line already uses it or some
                    ' outstanding-stock row for it has Rest above 0.
                    If kost.ExtraKosten1.Voorraad IsNot Nothing AndAlso Not (reservering.ReserveringRegel.Any(Function(r) r.Extrakosten IsNot Nothing AndAlso r.Extrakosten.Value =
                            kost.ExtraKosten) OrElse
                        voorraad.Any(Function(v) v.CostID = kost.ExtraKosten AndAlso v.Rest > 0)) Then
                        Continue For

                    End If

                    If extraCostsLoaded Then
                        Continue For
                    End If


                    Dim kosten As ExtraKosten

                    ' RestStock becomes the lowest Rest among the stock rows for this cost. For
                    ' example, rows with Rest 3 and 5 give 3. With no rows it falls back to the
                    ' Voorraad value.
                    If kost.ExtraKosten1.Voorraad IsNot Nothing AndAlso voorraad.Any(Function(v) v.CostID = kost.ExtraKosten) Then
                        kost.ExtraKosten1.RestStock = voorraad.Where(Function(v) v.CostID = kost.ExtraKosten).Min(Function(v) v.Rest)
                    ElseIf kost.ExtraKosten1.Voorraad IsNot Nothing Then
                        kost.ExtraKosten1.RestStock = kost.ExtraKosten1.Voorraad.Value
                    End If

                    ' Prefers the matching instance from alleKosten, so the caller's objects are
                    ' returned. The RestStock just computed is copied onto that instance.
                    kosten = alleKosten.FirstOrDefault(Function(k)
                                                           Dim returnValue As Boolean = False

                                                           If k.ID = kost.ExtraKosten1.ID Then
                                                               returnValue = True
                                                           End If
                                                           Return returnValue
                                                       End Function)

                    If kosten Is Nothing Then
                        extraKostenOnderEenNaam.Add(kost.ExtraKosten1)
                    Else
                        kosten.RestStock = kost.ExtraKosten1.RestStock
                        extraKostenOnderEenNaam.Add(kosten)
                    End If


                Next
            Next

            ' Orders by Regelnummer, with ID as the tie-breaker, so equal line numbers still sort
            ' the same way every time.
            extraKostenOnderEenNaam.Sort(Function(a, b)
                                             Dim returnValue As Integer = a.Regelnummer.CompareTo(b.Regelnummer)
                                             If returnValue = 0 Then returnValue = a.ID.CompareTo(b.ID)
                                             Return returnValue
                                         End Function)

            If alleenAccommodatieKosten = False Then
                ' Adds a placeholder cost whose only field set is Code, with the "Overig" resource
                ' text. It comes after the sort, so it always separates the accommodation costs
                ' from the general ones.
                extraKostenOnderEenNaam.Add(New ExtraKosten With {.Code = My.Resources.ControllerStrings.Overig})
            End If

            Dim andereKosten As New List(Of ExtraKosten)
            If alleenAccommodatieKosten = False OrElse isHuurderKosten Then
                For Each extraKost In alleKosten

                    Dim extraCostsLoaded As Boolean = False

                    ' A missing AankomstVanaf or AankomstTotEnMet defaults to the arrival date
                    ' itself, so an unset bound never excludes. For example, AankomstVanaf of 1
                    ' June with an arrival of 28 May skips the cost.
                    If extraKost.AankomstVanaf.GetValueOrDefault(reservering.Aankomstdatum) > reservering.Aankomstdatum OrElse
                        extraKost.AankomstTotEnMet.GetValueOrDefault(reservering.Aankomstdatum) < reservering.Aankomstdatum Then

                        Continue For
                    End If


                    For Each cost In andereKosten
                        If cost.ID = extraKost.ID Then
                            extraCostsLoaded = True
                        End If
                    Next

                    'kost kan ook al geladen zijn als kostencode in objectinfo
                    For Each cost In extraKostenOnderEenNaam
                        If cost.ID = extraKost.ID Then
                            extraCostsLoaded = True
                        End If
                    Next

                    ' Uses the same stock rule as the first pass, but a cost without Voorraad is
                    ' always eligible. The VoldoetAanKostenConditie check is not applied in this
                    ' pass.
                    If extraKost.Voorraad Is Nothing OrElse (reservering.ReserveringRegel.Any(Function(r) r.Extrakosten IsNot Nothing AndAlso r.Extrakosten.Value =
                                                                                                extraKost.ID) OrElse
                                                                                                voorraad.Any(Function(v) v.CostID = extraKost.ID AndAlso v.Rest > 0)) Then

                        If extraCostsLoaded Then
                            Continue For
                        End If

                        ' RestStock is refreshed only when the cost has positive stock and stock
                        ' rows were supplied. Otherwise it keeps whatever value it already held.
                        If extraKost.Voorraad > 0 AndAlso voorraad.Count > 0 Then
                            extraKost.RestStock = voorraad.Where(Function(v) v.CostID = extraKost.ID).Min(Function(v) v.Rest)
                        End If


                        andereKosten.Add(extraKost)
                    End If
                Next
            End If

            ' 'dit moet zodat rekenkundige waardes correct worden berekend
            andereKosten.Sort(Function(a, b)
                                  Dim returnValue As Integer = a.Regelnummer.CompareTo(b.Regelnummer)
                                  If returnValue = 0 Then returnValue = a.ID.CompareTo(b.ID)
                                  Return returnValue
                              End Function)


            extraKostenOnderEenNaam.AddRange(andereKosten)
            ' The Disabled filter covers both groups and the placeholder alike.
            Return extraKostenOnderEenNaam.Where(Function(k) k.Disabled = False).ToList
        End Function

        ''' <summary>
        ''' With reservation status 9, 10 or 12, costs that apply to the provider or are included in
        ''' the rent are rejected. With any other status, costs that apply to the tenant are
        ''' rejected. Every remaining cost is judged by CostConditionHelper against this
        ''' accommodation's links to the cost.
        ''' </summary>
        Private Shared Function VoldoetAanKostenConditie(ByVal reservering As Reservering, ByVal accommodatie As Accommodatie, ByVal kosten As ExtraKosten) As Boolean

            If (kosten.CostApplicableTo = CostApplicableTo.Aanbieder OrElse kosten.IngebrepenBijHuur <> InbegrepenBijHuur.NietInbegrepen) AndAlso
                (reservering.Status = 10 OrElse reservering.Status = 9 OrElse reservering.Status = 12) Then
                Return False
            End If

            If kosten.CostApplicableTo = CostApplicableTo.Huurder AndAlso reservering.Status <> 10 AndAlso
                reservering.Status <> 9 AndAlso reservering.Status <> 12 Then
                Return False
            Else
                Return CostConditionHelper.CompliesWithCostCondition(New CostConditionFields With {
                                                          .ArrivalDate = reservering.Aankomstdatum,
                                                          .DepartureDate = reservering.Vertrekdatum,
                                                          .NumberOfAdults = reservering.Volwassen,
                                                          .NumberOfBabies = reservering.Baby.GetValueOrDefault,
                                                          .NumberOfChilds = reservering.Kind.GetValueOrDefault,
                                                          .NumberOfYouths = reservering.Jongeren.GetValueOrDefault,
                                                          .NumberOfPersons = reservering.AantalPersonen,
                                                          .NumberOfPets = reservering.Huisdier.GetValueOrDefault,
                                                          .NumberOfSeniors = reservering.Senior.GetValueOrDefault,
                                                          .ReservationDate = reservering.Datum.GetValueOrDefault(Date.Now),
                                                          .NumberOfNights = CInt(DateDiff(DateInterval.Day, reservering.Aankomstdatum.Date, reservering.Vertrekdatum.Date))
                                                    }, accommodatie.AccommodatieKosten.Where(Function(a) a.ExtraKosten = kosten.ID).ToList)
            End If


        End Function

        ''' <summary>
        ''' Calls GetKostenLijst with only accommodation costs, so no placeholder is added, and
        ''' general costs are included only in the isHuurderKosten case. From that list it keeps the
        ''' always-add costs, skipping those that are optional for an owner when isOwner is True.
        ''' </summary>
        Public Shared Function GetkostenLijstAutotoevoegen(ByVal reservering As Reservering, ByVal accommodaties As IEnumerable(Of Accommodatie), ByVal alleKosten As List(Of ExtraKosten), ByVal isOwner As Boolean, ByVal voorraad As List(Of CostOutstanding)) As List(Of ExtraKosten)

            Dim lijst As List(Of ExtraKosten) = GetKostenLijst(reservering, accommodaties, True, alleKosten, voorraad)
            Dim nieuwelijst As New List(Of ExtraKosten)

            For teller As Integer = 0 To lijst.Count - 1
                If lijst(teller).AltijdToevoegen Then
                    If Not (isOwner AndAlso lijst(teller).IsOptionalForOwner) Then
                        ' A local copy of the counter is used inside the lambda instead of the
                        ' loop variable itself.
                        Dim tel As Integer = teller
                        ' Skips a cost whose ID is already in the new list, because the same cost
                        ' can appear twice.
                        If nieuwelijst.Exists(Function(k) lijst(tel).ID = k.ID) = False Then  '22-jan-2019 kost kwam dubbel
                            ' hasStock is Nothing when Voorraad is missing and False when Voorraad
                            ' is 0 or negative; all of these cases are added. A Voorraad of 5
                            ' needs RestStock above 0.
                            Dim hasStock As Boolean? = lijst(teller).Voorraad > 0
                            If Not hasStock OrElse lijst(teller).RestStock > 0 OrElse hasStock Is Nothing Then
                                nieuwelijst.Add(lijst(teller))
                            End If
                        End If
                    End If
                End If
            Next

            Return nieuwelijst
        End Function


        ''' <summary>
        ''' Runs a fresh query rather than using the cache.
        ''' </summary>
        Public Shared Function GetKostenIds() As Integer()

            Using varUow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return varUow.ExtraKosten.FindAll.Where(Function(e) e.IsDeleted = Nothing).Select(Function(e) e.ID).ToArray
            End Using
        End Function


        ''' <summary>
        ''' With a given unit of work, queries it directly, includes deleted costs and throws
        ''' through First when the ID is absent. Without one, reads the cache, skips deleted costs
        ''' and returns Nothing when the ID is not found.
        ''' </summary>
        Public Function GetKostenById(ByVal id As Long, Optional unitOfWork As IUnitOfWork = Nothing) As ExtraKosten
            If unitOfWork IsNot Nothing Then

                Return unitOfWork.ExtraKosten.IncludeOptimizedByPath("ExtraKostenLand").
                    IncludeOptimizedByPath("ExtraKostenPrijs").Where(Function(e) e.ID = id).Select(Function(e) e).First
            Else
                Return FetchAll.Where(Function(k) k.ID = id).FirstOrDefault
            End If
        End Function
        ''' <summary>
        ''' The next FetchAllAndDeleted call reloads from the database. Lists already handed out
        ''' keep the old objects.
        ''' </summary>
        Public Sub ClearCache()
            varCache = Nothing

        End Sub
        ''' <summary>
        ''' Returns a new list each call, but the ExtraKosten objects in it are the cached ones.
        ''' Writes such as RestStock in GetKostenLijst are therefore seen by every caller.
        ''' </summary>
        Public Function FetchAll() As List(Of ExtraKosten)

            Return FetchAllAndDeleted.Where(Function(e) e.IsDeleted Is Nothing).ToList
        End Function
        Public Function FetchAllAndDeleted() As List(Of ExtraKosten)
            ' A fast path without the lock. The check is repeated inside the lock so that only one
            ' thread loads the data.
            If varCache IsNot Nothing Then
                Return varCache
            End If


            SyncLock varLock
                If varCache Is Nothing Then

                    Using varUow As New UnitOfWork(DatabaseController.ConnectionStringEF)

                        ' Loads every cost, deleted ones included, with its language and price
                        ' rows. The UnitOfWork is disposed straight after.
                        varCache = varUow.ExtraKosten.IncludeOptimizedByPath("ExtraKostenLand").
                                                                IncludeOptimizedByPath("ExtraKostenPrijs").
                                                                Select(Function(e) e).ToList

                    End Using

                End If
            End SyncLock


            Return varCache

        End Function
        Public Overloads Sub Notify()

            ' Sends the current non-deleted list to observers through the base Notify overload.
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify", ""))
        End Sub

        Public Overrides Function GetObservableObject() As List(Of ExtraKosten)
            ' Hands observers their own copy of the list, so reordering it leaves the cache list
            ' untouched.
            Return FetchAll.ToList
        End Function
    End Class
End Namespace
