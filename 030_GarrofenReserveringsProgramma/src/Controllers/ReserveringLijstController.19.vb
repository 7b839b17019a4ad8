' Provides shared helpers for the reservation list: it totals payments per booking, finds a
' payment by reference, lists bookings linked to an accommodation, and keeps an in-memory
' planboard cache keyed by month. The first call to the payment total loads all payments from the
' database and keeps them for later calls. Notify clears the cache entries touched by a changed
' list item before it tells observers, so a planboard that is rebuilt reads fresh data. Passing
' Nothing with CrudActie.None empties the whole cache.
Imports System.Windows.Forms
Imports ServiceStack
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Data.Interfaces
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared
Imports Garrofen.Dto
Imports Garrofen.Models

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

        ''' <summary>
        ''' Loaded on first use by BedragBetaaldViaBetaalwijze and reused while it is not Nothing,
        ''' so payments stored later are not counted until it is cleared.
        ''' </summary>
        Public Shared AlleBetalingen As List(Of Betaling)
        Private Shared _LastDate As Date
        ''' <summary>
        ''' Each entry holds a list of PlanboardViewModel under a month key written as "MM-yyyy",
        ''' which is how UpdateCache removes entries.
        ''' </summary>
        Private Shared _planboardcache As New ServiceStack.Caching.MemoryCacheClient

        Public Shared Function BedragBetaaldViaBetaalwijze(betaalwijze As Integer, reservering As Integer) As Decimal
            If AlleBetalingen Is Nothing Then
                Using _unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                    AlleBetalingen = _unitOfWork.Betaling.FindAll.ToList
                End Using
            End If
            Dim lijst As IEnumerable(Of Decimal)
            ' A negative betaalwijze counts every payment method. Example: booking 7 has payments
            ' of 50 via 1 and 20 via 2, so (-1, 7) gives 70 and (2, 7) gives 20.
            If betaalwijze < 0 Then
                lijst = AlleBetalingen.Where(Function(x) x.BetalingVanReservering = reservering).Select(Function(b) b.Bedrag)
            Else
                lijst = AlleBetalingen.Where(Function(x) x.BetalingVanReservering = reservering AndAlso x.Via = betaalwijze).Select(Function(b) b.Bedrag)
            End If
            Dim ret As Decimal
            ' A booking with no matching payments yields 0.
            If lijst.Count > 0 Then ret = lijst.Sum Else ret = 0
            Return ret
        End Function

        Public Shared Function FindBetalingByOmschrijving(omschrijving As String) As Betaling
            Dim result As Betaling
            Using _unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Matches Referentie without regard to case and returns the first hit, or Nothing
                ' when no payment matches.
                result = _unitOfWork.Betaling.FindAll.Where(Function(b) (b.Referentie.Equals(omschrijving, StringComparison.OrdinalIgnoreCase))).Select(Function(b) b).FirstOrDefault()
            End Using
            Return result
        End Function

        ''' <summary>
        ''' Observers are handed a new empty list, not the current items.
        ''' </summary>
        Public Overrides Function GetObservableObject() As List(Of ReserveringLijstItem)
            Return New List(Of ReserveringLijstItem)
        End Function


        Public Shared Sub RemoveReserveringFromCache(id As Integer)
            ' Removes any month whose cached list contains this booking ID, whatever the
            ' accommodation.
            For Each key As String In _planboardcache.GetAllKeys()
                Dim l As List(Of PlanboardViewModel) = _planboardcache.Get(Of List(Of PlanboardViewModel))(key)
                If l.Any(Function(x As PlanboardViewModel) x.ID = id) Then _planboardcache.Remove(key)
            Next
        End Sub

        Public Shared Sub UpdateCache(item As ReserveringLijstItem, action As CrudActie)
            If item Is Nothing AndAlso action = CrudActie.None Then
                _planboardcache.FlushAll()
            Else
                ' Only accommodation rows affect the cache. Other row kinds leave it unchanged.
                If item.RegelSoort = RegelSoort.Accommodatie Then
                    For Each key As String In _planboardcache.GetAllKeys()
                        Dim l As List(Of PlanboardViewModel) = _planboardcache.Get(Of List(Of PlanboardViewModel))(key)
                        ' A month holding this booking on one of its accommodations is dropped, so it
                        ' is rebuilt with the change.
                        If l.Any(Function(x As PlanboardViewModel) item.AccommodatieID.Contains(x.Accommodatie.GetValueOrDefault()) AndAlso x.ID = item.ID) Then _planboardcache.Remove(key)
                    Next
                    ' The arrival and departure months are dropped by key even when they were
                    ' never cached. Months in between are cleared only when their cached lists
                    ' hold the booking.
                    _planboardcache.Remove(item.Aankomstdatum.ToString("MM-yyyy"))
                    _planboardcache.Remove(item.Vertrekdatum.ToString("MM-yyyy"))
                End If
            End If
        End Sub

        Public Shared Property LastDate As Date
            Get
                Return _LastDate
            End Get
            Set(value As Date)
                _LastDate = value
            End Set
        End Property

        Public Overloads Sub Notify(item As ReserveringLijstItem, action As CrudActie)
            If item Is Nothing AndAlso action = CrudActie.None Then
                _planboardcache.FlushAll()
            End If
            UpdateCache(item, action)
            ' The cache is updated even when notification is disabled. Only the observer call is
            ' skipped.
            If Not DisableNotify Then Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
        End Sub

        Public Overrides Property DisableNotify As Boolean
            Get
                Return MyBase.DisableNotify
            End Get
            Set(value As Boolean)
                MyBase.DisableNotify = value
            End Set
        End Property

        Public Shared Function ReserveringenVoorAccommodatie(id As Integer) As List(Of ReserveringenGroupedView)
            Dim result As List(Of ReserveringenGroupedView)
            Using _unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Gathers the IDs of reservations that have a rule row on this accommodation.
                Dim ids = _unitOfWork.ReserveringRegel.FindWhere(Function(r) r.Accommodatie IsNot Nothing AndAlso r.Accommodatie.Value = id).Select(Function(r) r.Reservering).ToList
                ' Keeps those reservations whose status is not Gereserveerd, Checkedin or
                ' Checkedout and whose Accommodaties text contains the ID. The results are sorted
                ' by arrival date.
                result = _unitOfWork.ReserveringenGroupedView.FindAll _
                    .Where(Function(r) ids.Contains(r.ID) AndAlso
                     Not ({ReserveringStatus.Gereserveerd, ReserveringStatus.Checkedin, ReserveringStatus.Checkedout}.Contains(r.Status))) _
                    .Where(Function(mvrReservering) mvrReservering.Accommodaties.Contains(id.ToString)) _
                    .OrderBy(Function(mvrReservering) mvrReservering.Aankomstdatum) _
                    .ToList()
            End Using
            Return result
        End Function

    End Class
End Namespace
