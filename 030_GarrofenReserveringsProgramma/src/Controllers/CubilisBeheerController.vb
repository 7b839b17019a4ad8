' Links the program's accommodations to the Cubilis channel manager. Every call first checks that
' the Cubilis module is licensed and that the settings hold a Cubilis e-mail and password; if not,
' it returns an empty list or False and contacts nothing. GetAllotment turns local availability of
' all accommodations that share a Cubilis room ID into one count per day, and the other methods
' pass availability, rates and restrictions or receipt notices to CubilisHelperController, or read
' the room list and rate plans back from it.
Imports Garrofen.Business.Interfaces
Imports GarrofenModels = Garrofen.Data.Models
Imports ReserveringenWebReference = Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference
Imports Garrofen.Data.Interfaces
Imports Garrofen.Shared

Namespace Controllers
    Public Class CubilisBeheerController

        ''' <summary>
        ''' Builds one allotment per day in [van, tot) that is not before today, for the
        ''' accommodation's Cubilis room. Availability for that day is the number of items from all
        ''' accommodations sharing the Cubilis ID whose status is neither Reserveerbaar nor
        ''' NoArrival. Example: three accommodations share an ID and on one day one is Reserveerbaar
        ''' and two are booked, so the day gets "2". This overload uses the given accommodation
        ''' controller and unit of work instead of the shared singletons.
        ''' </summary>
        Public Shared Function GetAllotment(accommodatie As GarrofenModels.Accommodatie, beschikbaarheidItems As List(Of ReserveringenWebReference.Beschikbaarheid), van As Date, tot As Date, instelling As GarrofenModels.InstellingBase, accommodatieLijstController As IAccommodationController, unitOfWork As IUnitOfWork) As List(Of AllotmentBase)
            ' An accommodation that has no Cubilis ID yields no allotments.
            If String.IsNullOrWhiteSpace(accommodatie.CubilisId) Then
                Return New List(Of AllotmentBase)
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                If Not String.IsNullOrWhiteSpace(instelling.CubilisEmail) AndAlso Not String.IsNullOrWhiteSpace(instelling.CubilisPassword) Then
                    Dim items As New List(Of ReserveringenWebReference.Beschikbaarheid)
                    ' Copied into a new list so adding the other accommodations' items leaves the
                    ' caller's list untouched.
                    items.AddRange(beschikbaarheidItems)

                    'Add availability for other accommodations with the same Cubilis room id.
                    Dim accommodations = accommodatieLijstController.GetByCubilisId(accommodatie.CubilisId)
                    For Each acc In accommodations
                        ' The accommodation itself is skipped because its items are already in
                        ' beschikbaarheidItems.
                        If acc.ID <> accommodatie.ID Then
                            items.AddRange(ReserveringLijstController.GetBeschikbaarheid(acc, van, tot, unitOfWork, Nothing))
                        End If
                    Next

                    ' The items are put in date order before counting; the counts do not depend on
                    ' this order.
                    items.Sort(Function(a, b) a.Datum.CompareTo(b.Datum))
                    Dim allotments As New Dictionary(Of Date, Integer)

                    For Each item In items
                        If Not item.Datum.Date >= van.Date Then
                            Continue For
                        End If

                        ' Days are grouped by the full Datum value, and each day seen after van
                        ' starts at 0.
                        If Not allotments.ContainsKey(item.Datum) Then
                            allotments.Add(item.Datum, 0)
                        End If

                        ' Any error item on a day sets it to -1. The ">= 0" test stops later items
                        ' from raising it again, so the day stays at -1 and is published as 0
                        ' through Math.Max.
                        If item.IsFout Then
                            allotments.Item(item.Datum) = -1
                        ElseIf item.Beschikbaar <> ReserveringenWebReference.Beschikbaarheid.BeschikbaarheidType.Reserveerbaar AndAlso item.Beschikbaar <> ReserveringenWebReference.Beschikbaarheid.BeschikbaarheidType.NoArrival AndAlso allotments.Item(item.Datum) >= 0 Then
                            allotments.Item(item.Datum) += 1
                        End If
                    Next

                    Dim allot As New List(Of AllotmentBase)
                    For Each item In allotments
                        ' Only days from today onward, and from van up to but not including tot,
                        ' are sent.
                        If item.Key.Date >= Date.Now.Date AndAlso item.Key.Date >= van.Date AndAlso item.Key.Date < tot.Date Then
                            Dim allotment As New AllotmentBase
                            allotment.Id = accommodatie.CubilisId
                            allotment.Start = item.Key
                            ' Each allotment covers exactly one day, from its date to the next
                            ' day.
                            allotment.End = item.Key.AddDays(1)
                            allotment.Availability = CStr(Math.Max(0, item.Value))
                            allot.Add(allotment)
                        End If
                    Next

                    Return allot
                End If
            End If

            Return New List(Of AllotmentBase)
        End Function

        ''' <summary>
        ''' Same calculation as the overload above, but the other accommodations come from the
        ''' AccommodatieLijstController singleton and their availability from the shorter
        ''' GetBeschikbaarheid overload.
        ''' </summary>
        Public Shared Function GetAllotment(accommodatie As GarrofenModels.Accommodatie, beschikbaarheidItems As List(Of ReserveringenWebReference.Beschikbaarheid), van As Date, tot As Date, instelling As GarrofenModels.InstellingBase) As List(Of AllotmentBase)
            If String.IsNullOrWhiteSpace(accommodatie.CubilisId) Then
                Return New List(Of AllotmentBase)
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                If Not String.IsNullOrWhiteSpace(instelling.CubilisEmail) AndAlso Not String.IsNullOrWhiteSpace(instelling.CubilisPassword) Then
                    Dim items As New List(Of ReserveringenWebReference.Beschikbaarheid)
                    items.AddRange(beschikbaarheidItems)

                    'Add availability for other accommodations with the same Cubilis room id.
                    Dim accommodations = AccommodatieLijstController.InstanceGet.GetByCubilisId(accommodatie.CubilisId)
                    For Each acc In accommodations
                        If acc.ID <> accommodatie.ID Then
                            items.AddRange(ReserveringLijstController.GetBeschikbaarheid(acc, van, tot))
                        End If
                    Next

                    items.Sort(Function(a, b) a.Datum.CompareTo(b.Datum))
                    Dim allotments As New Dictionary(Of Date, Integer)

                    For Each item In items
                        If Not item.Datum.Date >= van.Date Then
                            Continue For
                        End If

                        If Not allotments.ContainsKey(item.Datum) Then
                            allotments.Add(item.Datum, 0)
                        End If

                        If item.IsFout Then
                            allotments.Item(item.Datum) = -1
                        ElseIf item.Beschikbaar <> ReserveringenWebReference.Beschikbaarheid.BeschikbaarheidType.Reserveerbaar AndAlso item.Beschikbaar <> ReserveringenWebReference.Beschikbaarheid.BeschikbaarheidType.NoArrival AndAlso allotments.Item(item.Datum) >= 0 Then
                            allotments.Item(item.Datum) += 1
                        End If
                    Next

                    Dim allot As New List(Of AllotmentBase)
                    For Each item In allotments
                        If item.Key.Date >= Date.Now.Date AndAlso item.Key.Date >= van.Date AndAlso item.Key.Date < tot.Date Then
                            Dim allotment As New AllotmentBase
                            allotment.Id = accommodatie.CubilisId
                            allotment.Start = item.Key
                            allotment.End = item.Key.AddDays(1)
                            allotment.Availability = CStr(Math.Max(0, item.Value))
                            allot.Add(allotment)
                        End If
                    Next

                    Return allot
                End If
            End If

            Return New List(Of AllotmentBase)
        End Function

        ''' <summary>
        ''' The single ids string is wrapped in a one-item list, because the helper takes a list.
        ''' </summary>
        Public Shared Sub NotifyRecieved(ids As String, instelling As GarrofenModels.InstellingBase)
            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                If Not String.IsNullOrWhiteSpace(instelling.CubilisEmail) AndAlso Not String.IsNullOrWhiteSpace(instelling.CubilisPassword) Then
                    Dim holder As New List(Of String)
                    holder.Add(ids)
                    CubilisClasses.CubilisHelperController.NotifyCubilisReceived(instelling.CubilisEmail, instelling.CubilisPassword, holder)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns True once the availability is handed to the helper; any result from
        ''' SetAvailability is not checked. Returns False when the module or the credentials are
        ''' missing.
        ''' </summary>
        Public Shared Function BezettingBijwerken(items As List(Of AllotmentBase), instelling As GarrofenModels.InstellingBase) As Boolean
            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                If Not String.IsNullOrWhiteSpace(instelling.CubilisEmail) AndAlso Not String.IsNullOrWhiteSpace(instelling.CubilisPassword) Then
                    CubilisClasses.CubilisHelperController.SetAvailability(instelling.CubilisEmail, instelling.CubilisPassword, items)
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Same True/False rule as BezettingBijwerken, here for rates and restrictions sent in one
        ''' call.
        ''' </summary>
        Public Shared Function PrijzenEnRestrictiesBijwerken(items As List(Of RateBase), items2 As List(Of RestrictionBase), instelling As GarrofenModels.InstellingBase) As Boolean
            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                If Not String.IsNullOrWhiteSpace(instelling.CubilisEmail) AndAlso Not String.IsNullOrWhiteSpace(instelling.CubilisPassword) Then
                    CubilisClasses.CubilisHelperController.SetRatesAndRestrictions(instelling.CubilisEmail, instelling.CubilisPassword, items, items2)
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Uses the settings object held by the InstellingenBeheerController singleton.
        ''' </summary>
        Public Shared Function BezettingBijwerken(items As List(Of AllotmentBase)) As Boolean
            Return BezettingBijwerken(items, InstellingenBeheerController.InstanceGet().GetObservableObject)
        End Function

        Public Shared Function GetAccommodations() As List(Of Room)
            Dim result As New List(Of Room)
            Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject
            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                If Not String.IsNullOrWhiteSpace(instelling.CubilisEmail) AndAlso Not String.IsNullOrWhiteSpace(instelling.CubilisPassword) Then
                    Dim rooms = CubilisClasses.CubilisHelperController.GetRoomList(instelling.CubilisEmail, instelling.CubilisPassword)
                    ' Rooms are read only when the response's Success value passes this check;
                    ' otherwise the result stays empty.
                    If rooms.Success = "" Then
                        For Each list In rooms.HotelRoomLists
                            For Each stay In list.RoomStays
                                For Each room In stay.RoomTypes
                                    ' Every room type of every room stay in every list becomes a
                                    ' Room, and duplicates are not removed.
                                    result.Add(New Room With {.Name = room.RoomDescription.Name, .Id = room.RoomID})
                                Next
                            Next
                        Next
                    End If
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Collects the rate plans from the Cubilis room list, one RateCode per distinct name and
        ''' ID pair, each with the room IDs of every stay that lists that plan.
        ''' </summary>
        Public Shared Function GetRateCodes(instelling As GarrofenModels.InstellingBase) As List(Of RateCode)
            Dim result As New List(Of RateCode)
            If LicentiecodeController.IsModuleActive(GarrofenModule.Cubilis) Then
                If Not String.IsNullOrWhiteSpace(instelling.CubilisEmail) AndAlso Not String.IsNullOrWhiteSpace(instelling.CubilisPassword) Then
                    Dim rooms = CubilisClasses.CubilisHelperController.GetRoomList(instelling.CubilisEmail, instelling.CubilisPassword)
                    If rooms.Success = "" Then
                        For Each list In rooms.HotelRoomLists
                            For Each stay In list.RoomStays
                                For Each plan In stay.RatePlans
                                    ' The dedupe key is the name and ID together, so one ID under
                                    ' two names gives two rate codes.
                                    If Not result.Any(Function(r) r.Name = plan.RatePlanName AndAlso r.Id = plan.RatePlanID) Then
                                        result.Add(New RateCode With {.Name = plan.RatePlanName, .Id = plan.RatePlanID})
                                    End If
                                    ' Single always finds exactly one entry here, because the
                                    ' block above adds the pair if it is missing.
                                    Dim rateCode = result.Single(Function(r) r.Name = plan.RatePlanName AndAlso r.Id = plan.RatePlanID)
                                    For Each roomType In stay.RoomTypes
                                        ' Room IDs are appended for each stay, so a room listed
                                        ' with the same plan in two stays appears twice. Example:
                                        ' rooms 10 and 11 in one stay and room 10 in another give
                                        ' 10, 11, 10.
                                        rateCode.RoomIds.Add(roomType.RoomID)
                                    Next
                                Next
                            Next
                        Next
                    End If
                End If
            End If

            Return result
        End Function
    End Class
End Namespace
