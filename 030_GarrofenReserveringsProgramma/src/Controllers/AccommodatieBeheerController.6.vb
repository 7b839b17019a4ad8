' Holds the editing operations of the accommodation management controller, which change the loaded
' Accommomodatie in memory and report each change to observers through Notify. Most setters write
' one property or one channel-settings field and then notify. Entity removals and additions go
' through the controller's own _UnitOfWork, so nothing is stored until Update or Commit runs. The
' copy methods work in two directions: with vanAccommodatie True they pull data from
' accommodaties(0) into the current accommodation. Otherwise they open a separate controller per
' target ID, have it pull from this one, and save it.
Imports System.Threading.Tasks
Imports Garrofen.Business
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models
Imports Garrofen.Shared
Imports Unity
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public Class AccommodatieBeheerController
    Inherits Observable(Of Accommodatie, ViewUpdateArgs)
    Implements IDisposable

    ''' <summary>
    ''' Both lists start empty, so code that adds to them needs no Nothing check first.
    ''' </summary>
    Private _Prijzen As List(Of Prijs) = New List(Of Prijs)
    Private varKortingenToDelete As List(Of KortingJaar) = New List(Of KortingJaar)
    ''' <summary>
    ''' Copies feature values by matching KenmerkID only. Features that the source has and the
    ''' target lacks are not added, and target features that have no match keep their value.
    ''' </summary>
    Public Sub CopyKenmerken(vanAccommodatie As Boolean, accommodaties As List(Of Integer))

        If vanAccommodatie Then
            ' With vanAccommodatie True the list must hold at least one ID; an empty list throws
            ' on accommodaties(0).
            Dim Accommodatie = GetAccommodatie(accommodaties(0))
            For Each kenmerkvan In Accommodatie.AccommodatieKenmerk
                For Each kenmerkTo In Me.Accommomodatie.AccommodatieKenmerk
                    If kenmerkvan.KenmerkID = kenmerkTo.KenmerkID Then
                        kenmerkTo.Waarde = kenmerkvan.Waarde
                    End If
                Next
            Next
        Else
            ' Each target gets its own controller, and so its own UnitOfWork, which the Using
            ' block disposes. Calling with True and this accommodation's ID makes the target copy
            ' from here before y.Update() stores it.
            For Each id In accommodaties
                Using y As New AccommodatieBeheerController
                    y.Read(id)
                    y.CopyKenmerken(True, New List(Of Integer)({Me.Accommomodatie.ID}))
                    y.Update()
                End Using
            Next
        End If

        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
    End Sub
    ''' <summary>
    ''' Replaces all extra costs of the current accommodation with those of the source. It reuses
    ''' the source's cost entities as new rows rather than building fresh objects.
    ''' </summary>
    Public Sub CopyExtraKosten(vanAccommodatie As Boolean, accommodaties As List(Of Integer))

        If vanAccommodatie Then
            Dim Accommodatie = GetAccommodatie(accommodaties(0))
            ' The loop runs backwards so the indexes stay valid if RemoveKosten takes the item out
            ' of the collection being walked.
            For i = Me.Accommomodatie.AccommodatieKosten.Count - 1 To 0 Step -1
                RemoveKosten(Me.Accommomodatie.AccommodatieKosten(i))
            Next
            For Each kenmerkvan In Accommodatie.AccommodatieKosten
                With kenmerkvan
                    ' Setting ID to 0 and clearing both navigation properties makes the row count
                    ' as a new one owned by this accommodation. The source's row is then left
                    ' alone when it is passed to _UnitOfWork.
                    .ID = 0
                    .Accommodatie = Me.Accommomodatie.ID
                    .Accommodatie1 = Nothing
                    .ExtraKosten = kenmerkvan.ExtraKosten
                    .ExtraKosten1 = Nothing
                    Me.Accommomodatie.AccommodatieKosten.Add(kenmerkvan)
                    _UnitOfWork.AccommodatieKosten.Update(kenmerkvan)

                End With
            Next
        Else
            For Each id In accommodaties
                Using y As New AccommodatieBeheerController
                    y.Read(id)
                    y.CopyExtraKosten(True, New List(Of Integer)({Me.Accommomodatie.ID}))
                    y.Update()
                End Using
            Next
        End If

        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatie()", ""))
    End Sub
    Public Sub WijzigIsMaster(isMaster As Boolean)
        Me.Accommomodatie.IsMaster = isMaster
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigIsMaster", isMaster))
    End Sub

    Public Sub WijzigAtlPriceCode(code As String)
        Me.Accommomodatie.ATLPriceCode = code
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAtlPriceCode", code))
    End Sub

    ''' <summary>
    ''' Returns the first Airbnb settings row and creates one if none exists. A new row has
    ''' ToeslagIsPercentage True and is added to the collection, so the next save stores it with the
    ''' accommodation.
    ''' </summary>
    Private Function GetAirbnbChannelSettings() As AccommodatieChannelSetting
        Dim channelSettings = Accommomodatie.AccommodatieChannelSettings.Where(Function(x) x.ChannelType = ChannelType.Airbnb).FirstOrDefault()
        If channelSettings Is Nothing Then
            channelSettings = New AccommodatieChannelSetting With {
                .ChannelType = ChannelType.Airbnb,
                .ToeslagIsPercentage = True
            }
            Accommomodatie.AccommodatieChannelSettings.Add(channelSettings)
        End If
        Return channelSettings
    End Function
    ''' <summary>
    ''' Works like GetAirbnbChannelSettings but for Booking.com. Each setter below can be called
    ''' first without any setup, because the row is created on demand.
    ''' </summary>
    Private Function GetBookingComChannelSettings() As AccommodatieChannelSetting
        Dim channelSettings = Accommomodatie.AccommodatieChannelSettings.Where(Function(x) x.ChannelType = ChannelType.BookingCom).FirstOrDefault()
        If channelSettings Is Nothing Then
            channelSettings = New AccommodatieChannelSetting With {
                .ChannelType = ChannelType.BookingCom,
                .ToeslagIsPercentage = True
            }
            Accommomodatie.AccommodatieChannelSettings.Add(channelSettings)
        End If
        Return channelSettings
    End Function

    Public Sub WijzigAirbnbRoomCode(v As String)
        GetAirbnbChannelSettings().ChannelAccommodatieIdentifier = v
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAirbnbRoomCode", v))
    End Sub

    Public Sub WijzigAirbnbMetaData(v As String)
        GetAirbnbChannelSettings().ChannelAccommodatieIdentifier = v
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAirbnbMetaData", v))
    End Sub

    Public Sub WijzigBookingComRoomCode(v As String)
        ' The code is trimmed before it is stored, while the notification carries the untrimmed
        ' value. A Nothing input stays Nothing through the ?. operator.
        GetBookingComChannelSettings().ChannelAccommodatieIdentifier = v?.Trim()
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBookingComRoomCode", v))
    End Sub

    Public Sub WijzigBookingComRateCode(v As String)
        GetBookingComChannelSettings().ChannelRateCode = v?.Trim()
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBookingComRateCode", v))
    End Sub
    ''' <summary>
    ''' Maps the checkbox to ChannelPriceType 1 when it is checked and 0 when it is not.
    ''' </summary>
    Public Sub WijzigBookingComSyncPrices(checked As Boolean)
        If checked Then
            GetBookingComChannelSettings().ChannelPriceType = 1
        Else
            GetBookingComChannelSettings().ChannelPriceType = 0
        End If
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBookingComSyncPrices", checked))
    End Sub

    Public Sub WijzigAirbnbToeslag(v As Decimal)
        GetAirbnbChannelSettings().Toeslag = v
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAirbnbToeslag", v))
    End Sub
    Public Sub WijzigBookingComToeslag(v As Decimal)
        GetBookingComChannelSettings().Toeslag = v
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBookingComToeslag", v))
    End Sub
    Public Sub WijzigBeschikaarInEigenarenOmgeving(checked As Boolean)
        Accommomodatie.BeschikbaarInEigenarenOmgeving = checked
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBeschikaarInEigenarenOmgeving", checked))
    End Sub

    Public Sub WijzigHotekCode(code As String)
        Me.Accommomodatie.HotekCode = code
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHotekCode", code))
    End Sub
    Public Sub WijzigHControlSendLicencePlate(sendPlate As Boolean)
        Me.Accommomodatie.HcontrolSendPlate = sendPlate
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHControlSendLicencePlate ", sendPlate))
    End Sub
    Public Sub WijzigHControlSendPhone(sendPhone As Boolean)
        Me.Accommomodatie.HcontrolSendPhone = sendPhone
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHcontrolSendPhone ", sendPhone))
    End Sub
    Public Sub WijzigHotekDoors(doors As String)
        Me.Accommomodatie.HotekDoors = doors
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHotekDoors", doors))
    End Sub
    Public Sub WijzigBarrier(barriers As String)
        Me.Accommomodatie.BarrierCode = barriers
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBarrier", barriers))
    End Sub
    Public Sub AddRoom()
        Accommomodatie.AccommodationRoom.AddNew()
        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "AddRoom", True))
    End Sub

    ''' <summary>
    ''' Takes the room out of the accommodation's collection and also marks it for deletion in the
    ''' unit of work, so the next commit removes it.
    ''' </summary>
    Public Sub RemoveRoom(tag As AccommodationRoom)
        Accommomodatie.AccommodationRoom.Remove(tag)
        _UnitOfWork.AccommodationRoom.Delete(tag)
        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "RemoveRoom", True))
    End Sub
    Public Sub WijzigRoomType(room As AccommodationRoom, editValue As AccommodationRoomType)
        room.AccommodationRoomType = editValue
        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigRoomType", editValue))
    End Sub
    ''' <summary>
    ''' Deletes the first feature row with the given KenmerkID through the unit of work. The room's
    ''' own collection is not changed here.
    ''' </summary>
    Public Sub RemoveRoomFeature(room As AccommodationRoom, kenmerk As Integer)
        Dim obj = room.AccommodationRoomFeature.Where(Function(x) x.KenmerkID = kenmerk).FirstOrDefault
        _UnitOfWork.AccommodationRoomFeature.Delete(obj)
        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "RemoveRoomFeature", kenmerk))
    End Sub
    ''' <summary>
    ''' Updates the first feature with a matching KenmerkID and returns at once. Only when none
    ''' matches does it add a new feature row for this room.
    ''' </summary>
    Public Sub WijzigRoomFeature(room As AccommodationRoom, kenmerk As Integer, waarde As String)
        For Each item In room.AccommodationRoomFeature
            If item.KenmerkID = kenmerk Then
                item.Waarde = waarde
                Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigRoomFeature", waarde))
                Exit Sub
            End If
        Next
        Dim obj = room.AccommodationRoomFeature.AddNew()
        obj.AccommodationRoomID = room.ID
        obj.KenmerkID = kenmerk
        obj.Waarde = waarde
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAccommodatieKenmerk", waarde))
    End Sub
    Public Sub AddRoomFeature(room As AccommodationRoom, kenmerk As Garrofen.Data.Models.Kenmerk)
        ' Does nothing if the room already has this feature, which keeps at most one row per
        ' KenmerkID.
        If room.AccommodationRoomFeature.Any(Function(x) x.KenmerkID = kenmerk.ID) = False Then
            Dim obj = room.AccommodationRoomFeature.AddNew()
            obj.KenmerkID = kenmerk.ID
            obj.AccommodationRoomID = room.ID
            ' A feature of Soort 0 starts as "true", and any other kind starts with the feature's
            ' DefaultWaarde.
            obj.Waarde = If(kenmerk.Soort = 0, "true", kenmerk.DefaultWaarde)
            Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "AddRoomFeature", kenmerk))
        End If
    End Sub

    ''' <summary>
    ''' Makes the number of SleepPlaces equal to Slaapplaatsen, trimming from the end or padding
    ''' with new beds. A Nothing Slaapplaatsen removes every bed, because GetValueOrDefault gives 0,
    ''' and then adds none.
    ''' </summary>
    Public Sub FillSleepPlacesIfNeeded()

        ' Removes entries from the highest index down to the target count. For example, with 5
        ' places and Slaapplaatsen 3, indexes 4 and 3 are removed and 3 remain. When the target is
        ' at or above the count, the loop does not run.
        For SleepPlace = Me.Accommomodatie.SleepPlaces.Count - 1 To Me.Accommomodatie.Slaapplaatsen.GetValueOrDefault() Step -1
            Dim x = Me.Accommomodatie.SleepPlaces(SleepPlace)
            ' Both links are cleared before removal so the bed is no longer tied to this
            ' accommodation.
            x.Accommodatie = Nothing
            x.AccommodatieID = Nothing
            Me.Accommomodatie.SleepPlaces.Remove(x)
        Next

        Do While Accommomodatie.Slaapplaatsen > Me.Accommomodatie.SleepPlaces.Count
            With Me.Accommomodatie.SleepPlaces.AddNew()
                ' BedNumber is read after AddNew, so numbering starts at 1. For example, with 3
                ' beds and a target of 5, the new beds get numbers 4 and 5.
                .BedNumber = Me.Accommomodatie.SleepPlaces.Count
                .SuitedForChild = True
                .SuitedForAdult = True
                .SuitedForBaby = True
                .SuitedForYouth = True
                .SuitedForSenior = True
            End With
        Loop
    End Sub

    Public Sub WijzigBabyCountWithouBed(v As Integer)
        Me.Accommomodatie.BabyCountWithoutBed = v
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBabyCountWithouBed", v))
    End Sub

    Public Sub WijzigSortOrderRecommended(v As Integer)
        Me.Accommomodatie.RecommendedSortOrder = v
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigSortOrderRecommended", v))
    End Sub

    ''' <summary>
    ''' Adds at most one agreement row when mvrRowHandle is just past the end. For example, with 2
    ''' rows and handle 2, 1 &lt; 2 adds a third row at index 2. A handle two or more past the end
    ''' still fails at the indexer.
    ''' </summary>
    Public Sub WijzigCommissionValidFrom(mvrRowHandle As Integer, value As Date?)
        If Accommomodatie.AccommodationCommisionAgreement.Count - 1 < mvrRowHandle Then
            Accommomodatie.AccommodationCommisionAgreement.AddNew()
        End If
        Accommomodatie.AccommodationCommisionAgreement(mvrRowHandle).ValidFrom = value
        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigCommissionValidFrom", value))
    End Sub
    ''' <summary>
    ''' Uses the same grow-by-one rule as WijzigCommissionValidFrom, so a new grid row can get its
    ''' agreement ID before or after its start date.
    ''' </summary>
    Public Sub WijzigCommissionAgreement(mvrRowHandle As Integer, value As Integer)
        If Accommomodatie.AccommodationCommisionAgreement.Count - 1 < mvrRowHandle Then
            Accommomodatie.AccommodationCommisionAgreement.AddNew()
        End If
        Accommomodatie.AccommodationCommisionAgreement(mvrRowHandle).CommissionAgreementID = value
        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "WijzigCommissionAgreement", value))
    End Sub
    ''' <summary>
    ''' Marks the agreement for deletion in the unit of work and then takes it out of the
    ''' collection. The Contains check keeps Remove from running on an item that is no longer in the
    ''' collection.
    ''' </summary>
    Sub RemoveAgreement(index As Integer)
        Dim x = Accommomodatie.AccommodationCommisionAgreement(index)
        _UnitOfWork.AccommodationCommisionAgreement.Delete(x)
        If Accommomodatie.AccommodationCommisionAgreement.Contains(x) Then
            Accommomodatie.AccommodationCommisionAgreement.Remove(x)
        End If
        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.None, "RemoveAgreement()", index))
    End Sub

    Public Sub WijzigUitgeschakeld(uitgeschakeld As Boolean)
        Me.Accommomodatie.Disabled = uitgeschakeld
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigUitgeschakeld", uitgeschakeld))
    End Sub

    Public Sub WijzigAirbnbIsToeslagPercentage(checked As Boolean)
        GetAirbnbChannelSettings().ToeslagIsPercentage = checked
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigAirbnbIsToeslagPercentage", checked))
    End Sub

    Public Sub WijzigBookingComIsToeslagPercentage(checked As Boolean)
        GetBookingComChannelSettings().ToeslagIsPercentage = checked
        Notify(Me.Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBookingComIsToeslagPercentage", checked))
    End Sub

    ''' <summary>
    ''' Replaces this accommodation's booking-table rows with copies of the source's rows, or pushes
    ''' this accommodation's rows to every listed target.
    ''' </summary>
    Public Sub CopyPrijzenFromAccommodatieNew(vanAccommodatie As Boolean, accommodaties As List(Of Integer))

        If vanAccommodatie Then
            Dim Accommodatie As Accommodatie
            ' The source is loaded with its Boekingstabel rows through a short-lived UnitOfWork
            ' that is disposed right away. Its rows are therefore not tracked by this controller's
            ' _UnitOfWork when they are reused below.
            Using x As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim id = accommodaties(0)
                Accommodatie = x.Accommodatie _
                    .IncludeOptimizedByPath("Boekingstabel") _
                    .Where(Function(a) a.ID = id) _
                    .Select(Function(a) a) _
                    .FirstOrDefault
            End Using

            ' Existing rows are removed from the unit of work in reverse order, and the local list
            ' is then cleared, so old and copied rows never mix in _boekingTabel.
            For i = _boekingTabel.Count - 1 To 0 Step -1
                _UnitOfWork.Boekingstabel.Remove(_boekingTabel(i))
            Next
            _boekingTabel.Clear()

            For Each prijs In Accommodatie.Boekingstabel
                With prijs
                    ' Each copied row becomes a new row for this accommodation and is always
                    ' marked Beschikbaar, whatever its value was in the source.
                    .ID = 0
                    .AccommodatieID = Me.Accommomodatie.ID
                    .Accommodatie = Nothing
                    .PrijsID = prijs.PrijsID
                    .Prijs = Nothing
                    .Beschikbaar = True
                    Me._boekingTabel.Add(prijs)
                    Me._UnitOfWork.Boekingstabel.Update(prijs)
                End With
            Next
        Else
            For Each id In accommodaties
                Using y As New AccommodatieBeheerController
                    y.Read(id)
                    y.CopyPrijzenFromAccommodatieNew(True, New List(Of Integer)({Me.Accommomodatie.ID}))
                    y.Update()
                    ' After saving a target, its availability is recalculated over the span the
                    ' copied rows cover, from the earliest Datum to the latest EindDatum. This is
                    ' skipped when no rows were copied.
                    If y._boekingTabel IsNot Nothing AndAlso y._boekingTabel?.Count > 0 Then
                        PrijsBeheerController.BeschikbaarheidBijwerken(id, y._boekingTabel.Min(Function(a) a.Datum), y._boekingTabel.Max(Function(a) a.EindDatum))
                    End If
                End Using
            Next
        End If

        Notify(Me.Accommomodatie, New ViewUpdateArgs(True, CrudActie.Update, "CopyPrijzenFromAccommodatieNew()", ""))
        ' The accommodation list is notified as well, because copying prices can change what the
        ' list shows for the targets.
        AccommodatieLijstController.InstanceGet.Notify(Nothing, CrudActie.None)
    End Sub

    ''' <summary>
    ''' Each controller owns its own UnitOfWork. The price controller and the channel update helper
    ''' come from the Unity root container and are released again in Dispose.
    ''' </summary>
    Public Sub New()
        _UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF, 120)

        _PriceController = Container.RootContainer.Resolve(Of IPriceController)()
        _updateChannels = Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()

    End Sub

    ' Detecteer overbodige aanroepen

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes repeated Dispose calls do nothing. Each field is set to Nothing
        ' after it is disposed, so later code sees that the resource is gone.
        If Not Me.disposedValue Then
            If disposing Then
                If _UnitOfWork IsNot Nothing Then
                    _UnitOfWork.Dispose()
                    _UnitOfWork = Nothing
                End If

                If _PriceController IsNot Nothing Then
                    ' DirectCast assumes the resolved implementation is IDisposable. If it is not,
                    ' Dispose throws InvalidCastException.
                    DirectCast(_PriceController, IDisposable).Dispose()
                    _PriceController = Nothing
                End If

                If _updateChannels IsNot Nothing Then
                    DirectCast(_updateChannels, IDisposable).Dispose()
                    _updateChannels = Nothing
                End If
            End If

        End If
        Me.disposedValue = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Private Async Function PrijzenLezenAsync() As Task
    End Function

    ''' <summary>
    ''' Marks the row as manually adjusted and saves it at once through a separate UnitOfWork that
    ''' is committed and disposed. The change is stored independently of the controller's pending
    ''' edits.
    ''' </summary>
    Public Async Function BoekingTabelAanpassen(prijs As Boekingstabel) As Task
        Using uo As New UnitOfWork(DatabaseController.ConnectionStringEF)
            prijs.HandmatigAangepast = True
            uo.Boekingstabel.Update(prijs)
            uo.Commit()
        End Using

        ' Prices are read again after the commit so the controller's data includes the row just
        ' saved.
        Me.PrijzenLezen()
    End Function

End Class

End Namespace
