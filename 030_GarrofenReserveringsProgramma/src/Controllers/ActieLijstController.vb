' Keeps one shared, lazily loaded list of non-deleted actions and serves booking queries from it.
' FetchAll fills the cache through one unit of work: it loads the actions, then attaches their
' accommodations, descriptions and discount period through the three Fill methods. Notify changes
' that same list after create, update or delete and pushes a fresh copy to observers. The filter
' methods read only the cache. GetActieIds and GetById with a unit of work go to the database
' instead.
Imports System.ComponentModel
Imports System.Data.Entity
Imports Garrofen.Business.Controllers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus
Namespace Controllers

    Partial Public Class ActieLijstController
        Inherits Observable(Of List(Of Actie), ViewUpdateArgs)

        ''' <summary>
        ''' Single instance handed out by InstanceGet; created under varLock so concurrent first
        ''' callers share one object.
        ''' </summary>
        Private Shared varController As ActieLijstController
        ''' <summary>
        ''' Shared across instances, so Reset does not drop it; only Notify(Nothing, None) clears
        ''' it.
        ''' </summary>
        Private Shared varCache As BindingList(Of Actie)
        Private Shared varLock As New Object()
        Private Sub New()
        End Sub

        Public Shared Sub Reset()
            varController = Nothing
        End Sub

        Public Shared Function InstanceGet() As ActieLijstController
            SyncLock varLock
                If varController Is Nothing Then
                    varController = New ActieLijstController()

                End If
            End SyncLock
            Return varController
        End Function

        ''' <summary>
        ''' With a unit of work, reads from the database with its related data and throws if no row
        ''' has this id (First). Without one, searches the cache and returns Nothing when absent.
        ''' </summary>
        Public Function GetById(id As Integer, Optional unitOfWork As IUnitOfWork = Nothing) As Actie
            Dim actieResult As Actie
            If unitOfWork IsNot Nothing Then
                actieResult = unitOfWork.Actie.AsNoTracking()?.Include(Function(a) a.Kortingperiode1)?.Include(Function(a) a.ActieOmschrijving)?.Include(Function(a) a.ActieAccommodatie)?.Where(Function(a) a.ID = id)?.Select(Function(a) a)?.First()
            Else
                actieResult = FetchAll().Where(Function(a) a.ID = id).FirstOrDefault()
            End If

            Return actieResult
        End Function

        ''' <summary>
        ''' Reads all links for the given actions in one query, grouped by action id. Actions
        ''' without links get an empty list rather than Nothing, so callers can call Any on it.
        ''' </summary>
        Public Shared Sub FillActieAccommodatie(accommodaties As List(Of Actie), unitOfWork As UnitOfWork)
            Dim actieIDs = accommodaties.Select(Function(a) a.ID)
            Dim actieAccommodatiesGrouped = unitOfWork.ActieAccommodatie.AsNoTracking()?.Where(Function(a) actieIDs.Contains(a.Actie))?.GroupBy(Function(k) k.Actie)?.ToDictionary(Function(k) k.Key)
            For Each actieAccommodatie In accommodaties
                actieAccommodatie.ActieAccommodatie = If(actieAccommodatiesGrouped.ContainsKey(actieAccommodatie.ID), actieAccommodatiesGrouped(actieAccommodatie.ID).ToList(), New List(Of ActieAccommodatie))
            Next
        End Sub

        Public Shared Sub FillActieOmschrijving(accommodaties As List(Of Actie), unitOfWork As UnitOfWork)
            Dim actieIDs = accommodaties.Select(Function(a) a.ID)
            ' Loads each description together with its Taal, in one query for all actions.
            Dim actieOmschrijvingenGrouped = unitOfWork.ActieOmschrijving.IncludeOptimizedByPath("Taal").Where(Function(a) actieIDs.Contains(a.Actie)).GroupBy(Function(k) k.Actie)?.ToDictionary(Function(k) k.Key)
            For Each actieAccommodatie In accommodaties
                actieAccommodatie.ActieOmschrijving = If(actieOmschrijvingenGrouped.ContainsKey(actieAccommodatie.ID), actieOmschrijvingenGrouped(actieAccommodatie.ID).ToList(), New List(Of ActieOmschrijving))
            Next
        End Sub

        Public Shared Sub FillKortingperiode(accommodaties As List(Of Actie), unitOfWork As UnitOfWork)
            ' Distinct keeps the IN list short when many actions share a period.
            Dim kortingPeriodeIDs = accommodaties.[Select](Function(a) a.KortingPeriode).Distinct()
            Dim kortingPerioden = unitOfWork.Kortingperiode.AsNoTracking()?.Where(Function(a) kortingPeriodeIDs.Contains(a.ID))?.ToDictionary(Function(k) k.ID)
            For Each actieAccommodatie In accommodaties
                ' The lookup has no fallback, so every action's KortingPeriode must exist in the
                ' fetched set.
                actieAccommodatie.Kortingperiode1 = kortingPerioden(actieAccommodatie.KortingPeriode)
            Next
        End Sub

        Public Overrides Property DisableNotify() As Boolean
            Get
                Return MyBase.DisableNotify
            End Get

            Set
                MyBase.DisableNotify = Value
                ' Silences the BindingList's own change events together with observer
                ' notifications, so bulk edits don't redraw bound views per item. The cache must
                ' already be loaded.
                varCache.RaiseListChangedEvents = Not Value
            End Set
        End Property

        Public Overloads Sub Notify(item As Actie, action As CrudActie)
            ' Nothing with None clears the cache so the next FetchAll reloads from the database.
            If item Is Nothing AndAlso action = CrudActie.None Then
                varCache = Nothing
            Else
                Dim isUpdated = False
                ' Matches on ID. Update replaces the entry and Delete removes it; any other action
                ' on an existing ID leaves the list as is.
                For nr = 0 To varCache.Count - 1
                    If varCache(nr).ID = item.ID Then
                        If action = CrudActie.Update Then
                            varCache(nr) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(nr)
                        End If

                        isUpdated = True
                        Exit For
                    End If
                Next

                ' An unmatched item is appended unless the action was a delete. For example, an
                ' update for ID 7 that is not cached adds it at the end, outside the name order.
                If Not isUpdated AndAlso action <> CrudActie.Delete Then
                    varCache.Add(item)
                End If
            End If

            If Not DisableNotify Then
                ' Observers receive a fresh List copy, not the live BindingList.
                Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Lijst accommodaties bijgewerkt", ""))
            End If
        End Sub

        ''' <summary>
        ''' The actions that are not deleted, with their units, descriptions and discount period,
        ''' read once into the shared cache; later calls return that same list until Notify(Nothing,
        ''' None) drops it.
        ''' </summary>
        Public Function FetchAll() As BindingList(Of Actie)
            ' Shares varLock with InstanceGet, so two threads can't both load the cache.
            SyncLock varLock
                If varCache Is Nothing Then
                    Using unitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        Dim acties = unitOfWork.Actie.AsNoTracking().Where(Function(a) a.IsDeleted Is Nothing).OrderBy(Function(a) a.Naam).ToList()
                        FillActieAccommodatie(acties, unitOfWork)
                        FillActieOmschrijving(acties, unitOfWork)
                        FillKortingperiode(acties, unitOfWork)
                        varCache = New BindingList(Of Actie)(acties)
                    End Using
                End If
            End SyncLock
            Return varCache
        End Function

        Public Overrides Function GetObservableObject() As List(Of Actie)
            ' Copies the cache so observers can't change the shared list.
            Return FetchAll().ToList()
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

        Public Function GetActies(datum As DateTime?, aankomstdatum As DateTime, vertrekdatum As DateTime, accommodatie As Integer) As List(Of Actie)
            ' Keeps non-discount actions that are valid on datum (today when Nothing) and linked
            ' to the accommodation. Their discount period must contain the arrival date or start
            ' strictly between arrival and departure. For example, with arrival 1 June, departure
            ' 8 June and a period starting 5 June, the test 5 > 1 and 5 < 8 passes.
            Return FetchAll().Where(Function(a) Not a.IsKorting And a.ActieVanaf <= datum.GetValueOrDefault(Date.Now).Date And a.ActieTotEnMet >= datum.GetValueOrDefault(Date.Now).Date And a.ActieAccommodatie.Any(Function(ac) ac.Accommodatie = accommodatie) And ((a.Kortingperiode1.Vanaf <= aankomstdatum.Date And a.Kortingperiode1.TotEnMet >= aankomstdatum.Date) Or (a.Kortingperiode1.Vanaf < vertrekdatum.Date And a.Kortingperiode1.Vanaf > aankomstdatum.Date))).OrderBy(Function(a) a.ActieVanaf).ToList()
        End Function

        Public Function GetActiesZonderCoupon(datum As DateTime?, aankomstdatum As DateTime, vertrekdatum As DateTime, accommodatie As Integer) As List(Of Actie)
            ' Same filter as GetActies, but also excludes actions that need a coupon code or are
            ' optional.
            Return FetchAll().Where(Function(a) Not a.IsKorting And a.ActieVanaf <= datum.GetValueOrDefault(Date.Now).Date And a.ActieTotEnMet >= datum.GetValueOrDefault(Date.Now).Date And a.ActieAccommodatie.Any(Function(ac) ac.Accommodatie = accommodatie) And Not a.CouponCodeVereist And Not a.Optioneel And ((a.Kortingperiode1.Vanaf <= aankomstdatum.Date And a.Kortingperiode1.TotEnMet >= aankomstdatum.Date) Or (a.Kortingperiode1.Vanaf < vertrekdatum.Date And a.Kortingperiode1.Vanaf > aankomstdatum.Date))).OrderBy(Function(a) a.ActieVanaf).ToList()
        End Function

        Public Shared Function GetActieIds() As Integer()
            Using unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Queries the database directly, bypassing the cache.
                Return unitOfWork.Actie.FindAll().Where(Function(a) a.IsDeleted = Nothing).Select(Function(a) a.ID).ToArray()
            End Using
        End Function

        ''' <summary>
        ''' Haal acties op die niet voorkomen in de parameter lijst
        ''' </summary>
        ''' <param name="guids">guids</param>
        Public Shared Function GetActiesWithDifferentGuid(guids As Guid()) As List(Of Actie)
            If (guids Is Nothing OrElse guids.Length = 0) Then
                ' An empty or missing list is replaced by one random Guid, so every action then
                ' passes the filter.
                guids = {Guid.NewGuid()}
            End If

            Dim guidList = New List(Of Guid?)()
            For Each guidWaarde In guids
                guidList.Add(New Guid?(guidWaarde))
            Next

            ' Also returns actions with no GUID, since Nothing never matches the list.
            Return InstanceGet().FetchAll().Where(Function(a) Not guidList.Contains(a.GUID) Or a.GUID.HasValue = False).ToList()
        End Function
    End Class
End Namespace
