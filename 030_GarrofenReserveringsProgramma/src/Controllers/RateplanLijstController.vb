' Keeps one shared instance with a lazily loaded cache of non-deleted rate plans, ordered by name,
' and answers lookups, per-day price calculations and closing changes from it. The cache includes
' prices, closed dates and channel settings. FetchAll fills the cache on first use under a lock,
' and most other members read through it, so they share the same list. Notify with a rate plan and
' an action patches the cache in place. Notify with Nothing and None drops the cache so the next
' read reloads it. Either way, Notify then pushes the current list to observers. Closing or
' reopening a rate plan writes straight to the database and leaves the cache as it is.
Imports Garrofen.Data.Interfaces
Imports System.ComponentModel
Imports System.Data.Entity
Imports Garrofen.Data.Models
Imports Garrofen.Data
Imports Z.EntityFramework.Plus

Namespace Controllers
    Public Class RateplanLijstController
        Inherits Observable(Of List(Of Rateplan), ViewUpdateArgs)

        Private Shared varController As RateplanLijstController
        Private Shared varCache As BindingList(Of Rateplan)
        Private Shared varLock As New Object

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The instance is created under varLock, so concurrent first calls get the same object;
        ''' the private constructor makes this the only way to obtain one.
        ''' </summary>
        Public Shared Function InstanceGet() As RateplanLijstController
            SyncLock varLock
                If varController Is Nothing Then varController = New RateplanLijstController
            End SyncLock
            Return varController
        End Function

        ''' <summary>
        ''' With a unit of work, the rate plan is read fresh from the database without change
        ''' tracking and without an IsDeleted filter; otherwise it comes from the cache. Either way,
        ''' First throws when no rate plan has the id.
        ''' </summary>
        Public Function GetById(id As Integer, Optional unitOfWork As IUnitOfWork = Nothing) As Rateplan
            Dim result As Rateplan
            If unitOfWork IsNot Nothing Then
                result = unitOfWork.Rateplan.AsNoTracking.Include(Function(r) r.Prices).Include(Function(r) r.RateplanClosed).Include(Function(r) r.RateplanChannelSettings).Where(Function(r) r.ID = id).Select(Function(a) a).First
            Else
                result = FetchAll.Where(Function(mvrItem) mvrItem.ID = id).First
            End If
            Return result
        End Function
        Public Shared Function GetRateplanIds() As Integer()
            Dim ids() As Integer
            Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Ids are read from the database rather than the cache, keeping only rows whose
                ' IsDeleted is Nothing.
                ids = uow.Rateplan.FindAll.Where(Function(a) a.IsDeleted Is Nothing).Select(Function(a) a.ID).ToArray
            End Using
            Return ids
        End Function

        Public Function FetchAllExcept(id As Long) As List(Of Rateplan)
            Return FetchAll.Where(Function(mvrItem) mvrItem.ID <> id).ToList
        End Function

        Public Function FetchAll() As BindingList(Of Rateplan)
            ' Returning before the lock keeps reads of an already loaded cache lock-free; the
            ' second check inside the lock stops two threads that both saw Nothing from loading
            ' twice.
            If varCache IsNot Nothing Then Return varCache
            SyncLock varLock
                If varCache Is Nothing Then
                    Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                        ' Related collections are loaded here, before the unit of work is
                        ' disposed, because the cached entities outlive it.
                        varCache = New BindingList(Of Rateplan)(uow.Rateplan.IncludeOptimized(Function(r) r.Prices).IncludeOptimized(Function(r) r.RateplanClosed).IncludeOptimized(Function(r) r.RateplanChannelSettings).Where(Function(a) a.IsDeleted Is Nothing).OrderBy(Function(a) a.Naam).Select(Function(a) a).ToList)
                    End Using
                End If
            End SyncLock
            Return varCache
        End Function

        Public Function GetRateplansForPrice(price As Integer, prices As IEnumerable(Of Boekingstabel), vanaf As Date, totEnMet As Date, prijsType As PrijsType) As List(Of RateplanAvailability)
            ' A rate plan matches when it is linked to the price id and its Vanaf to TotenMet
            ' range overlaps the period; the strict comparisons leave out a plan whose range only
            ' touches an end of the period.
            Dim matchingRateplans = FetchAll.Where(Function(r) r.Prices.Any(Function(p) p.PriceID = price) AndAlso r.Vanaf < totEnMet AndAlso vanaf < r.TotenMet).Select(Function(r) r).ToList
            Dim rateplanAvailabilities As New List(Of RateplanAvailability)
            Dim day = vanaf
            Dim priceForDay As Decimal = 0
            ' Walks each calendar day from vanaf to totEnMet inclusive, comparing dates only, and
            ' adds one entry per matching rate plan per day with a non-zero price.
            While day.Date <= totEnMet.Date
                For Each rateplan In matchingRateplans
                    priceForDay = GetPrice(rateplan, day, prices, prijsType)
                    ' A price of 0 doubles as "no price", so a day whose computed price is exactly
                    ' 0 is skipped as well.
                    If priceForDay <> 0 Then
                        Dim rpClosed = rateplan.RateplanClosed.Where(Function(c) c.Datum.Date = day.Date).ToList
                        ' Only closing rows for accommodations present in prices count; the first
                        ' such row decides Closed, and no row means open.
                        Dim closed = rpClosed.Where(Function(c) prices.Any(Function(p) p.AccommodatieID.Value = c.AccommodationId)).ToList
                        rateplanAvailabilities.Add(New RateplanAvailability With {.Rateplan = rateplan, .Closed = If(closed.FirstOrDefault?.Closed, False), .Datum = day, .Price = priceForDay})
                    End If
                Next
                day = day.AddDays(1)
            End While

            Return rateplanAvailabilities
        End Function

        Public Function AdjustBoekingsTabelRestrictionsAccoringToRateplan(rateplanID As Integer, boekingstabel As Boekingstabel) As Boekingstabel
            Return [Shared].RateHelper.AdjustBoekingsTabelRestrictionsAccoringToRateplan(FetchAll.Where(Function(r) r.ID = rateplanID).FirstOrDefault, boekingstabel)
        End Function

        Private Function GetPrice(rateplan As Rateplan, datum As Date, prices As IEnumerable(Of Boekingstabel), prijsType As PrijsType) As Decimal
            ' Takes the first booking row for that date; with no row or no price the day yields 0.
            Dim regel = prices.Where(Function(p) p.Datum.Date = datum.Date).FirstOrDefault
            If regel Is Nothing Then Return 0
            Dim dp = regel.GetPrice
            If Not dp.HasValue Then Return 0

            Dim toeslag As Decimal
            ' Each type uses its own surcharge when it is set and falls back to the general
            ' Toeslag; ErvaringsSleutel shares the extra-person surcharge, and any other type
            ' keeps toeslag at 0.
            Select Case prijsType
                Case PrijsType.Accommodatie
                    toeslag = rateplan.Toeslag
                Case PrijsType.AccommodatieSingle
                    toeslag = If(rateplan.ToeslagSingle, rateplan.Toeslag)
                Case PrijsType.AccommodatieTriple
                    toeslag = If(rateplan.ToeslagTriple, rateplan.Toeslag)
                Case PrijsType.AccommodatieQuadruple
                    toeslag = If(rateplan.ToeslagQuad, rateplan.Toeslag)
                Case PrijsType.ExtraPersoon
                    toeslag = If(rateplan.ToeslagExtraPerson, rateplan.Toeslag)
                Case PrijsType.ExtraKind
                    toeslag = If(rateplan.ToeslagExtraChild, rateplan.Toeslag)
                Case PrijsType.ErvaringsSleutel
                    toeslag = If(rateplan.ToeslagExtraPerson, rateplan.Toeslag)
            End Select
            ' Example: a base of 80 with Toeslag 10 gives 88 when IsPercentage (80 + 80/100*10)
            ' and 90 otherwise.
            If rateplan.IsPercentage Then
                Return dp.Value + (dp.Value / 100 * toeslag)
            Else
                Return dp.Value + toeslag
            End If
        End Function

        Public Overrides Function GetObservableObject() As List(Of Rateplan)
            Return FetchAll.ToList
        End Function

        Public Overloads Sub Notify()
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

        Public Overloads Sub Notify(item As Rateplan, action As CrudActie)
            ' Nothing with None clears the cache, so GetObservableObject below reloads it from the
            ' database.
            If item Is Nothing AndAlso action = CrudActie.None Then
                varCache = Nothing
            Else
                Dim refreshed As Boolean = False
                ' This branch expects varCache to be loaded already: a matching id is replaced on
                ' Update or removed on Delete.
                For i As Integer = 0 To varCache.Count - 1
                    If varCache(i).ID = item.ID Then
                        If action = CrudActie.Update Then
                            varCache(i) = item
                        ElseIf action = CrudActie.Delete Then
                            varCache.RemoveAt(i)
                        End If
                        refreshed = True
                        Exit For
                    End If
                Next
                ' An item with no match is appended unless the action is Delete, so both Create
                ' and an unmatched Update add it.
                If refreshed = False AndAlso action <> CrudActie.Delete Then varCache.Add(item)
            End If
            Notify(GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Lijst Rateplans bijgewerkt", ""))
        End Sub

        Public Sub RateplanClosedBijwerken(rateplan As RateplanAvailability, datum As Date, sluiten As Boolean, accId As Integer)
            Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Closing adds a new row. Reopening removes the first closed row that matches the
                ' accommodation, exact date and rate plan, and does nothing when none exists.
                If sluiten Then
                    uow.RateplanClosed.Add(New Data.Models.RateplanClosed With {.AccommodationId = accId, .Closed = sluiten, .Datum = datum, .RatePlanID = rateplan.Rateplan.ID})
                Else
                    Dim item = uow.RateplanClosed.FirstOrDefault(Function(c) c.AccommodationId = accId AndAlso c.Datum = datum AndAlso c.Closed = True AndAlso c.RatePlanID = rateplan.Rateplan.ID)
                    If item IsNot Nothing Then uow.RateplanClosed.Remove(item)
                End If
                uow.Commit()
            End Using
        End Sub
    End Class

End Namespace
