' Connects the reservation program to the SmartHotel channel service: it pushes rates,
' restrictions and availability, fetches rate codes, rooms and services, and turns local
' availability records into per-day allotments. Each method that talks to SmartHotel first checks
' that the SmartHotel module is licensed and that a SmartHotel password is configured. The stored
' password and API key are decrypted with Cryptography.Decrypt just before each call. Settings
' come either from the caller or from the InstellingenBeheerController singleton. GetAllotment
' builds the same AllotmentBase list type that BezettingBijwerken sends.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference

Namespace Controllers
    Public Class SmartHotelBeheerController
        ''' <summary>
        ''' Returns False when the module is inactive or no password is set. Otherwise it returns
        ''' True once SetRates returns, without inspecting any outcome, and an exception from
        ''' SetRates reaches the caller.
        ''' </summary>
        Public Shared Function PrijzenBijwerken(ByVal items As List(Of [Shared].RateBase), ByVal instelling As InstellingBase) As Boolean
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(instelling.SmartHotelPassword) Then
                ' An empty list returns True without contacting the service. RestrictiesBijwerken
                ' instead returns False for an empty list.
                If items.Count = 0 Then Return True

                Dim controller As New SmartHotelClasses.Classes.SmartHotelController
                controller.SetRates(instelling.SmartHotelHotelCode, instelling.SmartHotelAgentSine, Cryptography.Decrypt(instelling.SmartHotelPassword), items, instelling.SmartHotelUrl, Cryptography.Decrypt(instelling.SmartHotelAPIKey))
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Unlike the rate and availability methods, an empty restriction list returns False before
        ''' the license check is made.
        ''' </summary>
        Public Shared Function RestrictiesBijwerken(ByVal restrities As List(Of [Shared].RestrictionBase), ByVal setting As InstellingBase) As Boolean
            If Not restrities.Any Then Return False
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(setting.SmartHotelPassword) Then
                ' eerst alle restricties instellen
                Dim controller As New SmartHotelClasses.Classes.SmartHotelController
                ' All restrictions go out in one SetRestrictionsNew call with the decrypted
                ' credentials.
                controller.SetRestrictionsNew(setting.SmartHotelHotelCode, setting.SmartHotelAgentSine, Cryptography.Decrypt(setting.SmartHotelPassword), restrities, setting.SmartHotelUrl, Cryptography.Decrypt(setting.SmartHotelAPIKey))
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' There is no empty-list check here, so an empty list is still passed to SetAvailability
        ''' once the module and password checks pass.
        ''' </summary>
        Public Shared Function BezettingBijwerken(items As List(Of [Shared].AllotmentBase), ByVal instelling As InstellingBase) As Boolean
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(instelling.SmartHotelPassword) Then
                Dim controller As New SmartHotelClasses.Classes.SmartHotelController
                controller.SetAvailability(instelling.SmartHotelHotelCode, instelling.SmartHotelAgentSine, Cryptography.Decrypt(instelling.SmartHotelPassword), items, instelling.SmartHotelUrl, Cryptography.Decrypt(instelling.SmartHotelAPIKey))
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Convenience overload that reads the current settings object and delegates to the
        ''' overload above.
        ''' </summary>
        Public Shared Function BezettingBijwerken(items As List(Of [Shared].AllotmentBase)) As Boolean
            Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject
            Return BezettingBijwerken(items, instelling)
        End Function

        ''' <summary>
        ''' Returns an empty list when the module is inactive or no password is set, so callers
        ''' cannot tell that case apart from a hotel with no rate plans.
        ''' </summary>
        Public Shared Function GetRateCodes(ByVal instelling As InstellingBase) As List(Of RateCode)
            Dim result As New List(Of RateCode)
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(instelling.SmartHotelPassword) Then
                Dim controller As New SmartHotelClasses.Classes.SmartHotelController
                Dim RatePlans As SmartHotelClasses.Classes.Dto.RatePlans = controller.GetRateCodes(instelling.SmartHotelHotelCode, instelling.SmartHotelAgentSine, Cryptography.Decrypt(instelling.SmartHotelPassword), instelling.SmartHotelUrl, Cryptography.Decrypt(instelling.SmartHotelAPIKey))
                For Each ratePlan In RatePlans.RatePlan
                    ' A plan with a Text value is named after that text and keyed by Code.
                    ' Otherwise it falls back to Description.Text and RatePlanCode, but only when
                    ' it has sellable products. Any other plan is left out.
                    If Not String.IsNullOrWhiteSpace(ratePlan.Text) Then
                        ' RoomIds gathers the InvTypeCode of every sellable product, linking the
                        ' rate code to the room types it may be sold on.
                        result.Add(New RateCode With {.Name = ratePlan.Text, .Id = ratePlan.Code, .RoomIds = ratePlan.SellableProducts.SellableProduct.Select(Function(s) s.InvTypeCode).ToList})
                    ElseIf ratePlan.SellableProducts IsNot Nothing Then
                        result.Add(New RateCode With {.Name = ratePlan.Description.Text, .Id = ratePlan.RatePlanCode, .RoomIds = ratePlan.SellableProducts.SellableProduct.Select(Function(s) s.InvTypeCode).ToList})
                    End If
                Next
            End If
            Return result
        End Function

        ''' <summary>
        ''' Reads settings from the singleton rather than a parameter. It returns an empty list when
        ''' SmartHotel is not usable.
        ''' </summary>
        Public Shared Function GetAccommodations() As List(Of Room)
            Dim result As New List(Of Room)
            Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(instelling.SmartHotelPassword) Then
                Dim controller As New SmartHotelClasses.Classes.SmartHotelController
                Dim rooms As SmartHotelClasses.Classes.Dto.GuestRooms = controller.GetAccommodations(instelling.SmartHotelHotelCode, instelling.SmartHotelAgentSine, Cryptography.Decrypt(instelling.SmartHotelPassword), instelling.SmartHotelUrl, Cryptography.Decrypt(instelling.SmartHotelAPIKey))
                For Each guestRoom In rooms.GuestRoom
                    ' When CodeContext is present it becomes the name and ID the key. Otherwise
                    ' the name is built from the room type, so a type named Double with code DBL
                    ' gives "Double - DBL", keyed by Code.
                    If Not String.IsNullOrWhiteSpace(guestRoom.CodeContext) Then
                        result.Add(New Room With {.Name = guestRoom.CodeContext, .Id = guestRoom.ID})
                    Else
                        result.Add(New Room With {.Name = String.Format("{0} - {1}", guestRoom.TypeRoom.Name, guestRoom.TypeRoom.RoomTypeCode), .Id = guestRoom.Code})
                    End If
                Next
            End If
            Return result
        End Function

        ''' <summary>
        ''' Services are returned as Room objects, so they can be handled the same way as
        ''' accommodations.
        ''' </summary>
        Public Shared Function GetServices() As List(Of Room)
            Dim result As New List(Of Room)
            Dim instelling = InstellingenBeheerController.InstanceGet.GetObservableObject
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(instelling.SmartHotelPassword) Then
                Dim controller As New SmartHotelClasses.Classes.SmartHotelController
                ' GetServices is called as a shared member, so the controller created just above
                ' plays no part in the request.
                Dim services As SmartHotelClasses.Classes.Dto.HotelServices = SmartHotelClasses.Classes.SmartHotelController.GetServices(instelling.SmartHotelHotelCode, instelling.SmartHotelAgentSine, Cryptography.Decrypt(instelling.SmartHotelPassword), instelling.SmartHotelUrl, Cryptography.Decrypt(instelling.SmartHotelAPIKey))
                For Each service In services.Service
                    ' Only the first service name's text is used as the display name.
                    result.Add(New Room With {.Name = service.ServiceDetails.ServiceNames.ServiceName.First.Text, .Id = service.ID})
                Next
            End If
            Return result
        End Function

        ''' <summary>
        ''' Availability for one external id can span several local accommodations that share a
        ''' CubilisId. An accommodation without a CubilisId yields an empty list. The caller's items
        ''' are treated as the given accommodation's own records. Records for every other
        ''' accommodation with the same CubilisId are loaded through the injected controller and
        ''' unit of work.
        ''' </summary>
        Public Overloads Shared Function GetAllotment(accommodatie As Data.Models.Accommodatie, beschikbaarheidItems As List(Of Beschikbaarheid), van As DateTime, tot As DateTime, instelling As InstellingBase, accommodatieLijstController As IAccommodationController, unitOfWork As IUnitOfWork) As List(Of [Shared].AllotmentBase)
            ' nu nog meerdere accommodaties in koppelingen toestaan 
            ' 15-10-2015 start check of na dezet reservering een overboeking of groepsmutatie moet uitvoeren. Daarom apart bezetting ophalen. 
            If String.IsNullOrWhiteSpace(accommodatie.CubilisId) Then Return New List(Of AllotmentBase)
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(instelling.SmartHotelPassword) Then

                Dim beschikbaarheidAllItems As New List(Of Beschikbaarheid)
                beschikbaarheidAllItems.AddRange(beschikbaarheidItems)
                For Each accom In accommodatieLijstController.GetByCubilisId(accommodatie.CubilisId)
                    ' The given accommodation is skipped because its records were already supplied
                    ' in beschikbaarheidItems.
                    If accom.ID <> accommodatie.ID Then
                        beschikbaarheidAllItems.AddRange(ReserveringLijstController.GetBeschikbaarheid(accom, van, tot, unitOfWork))
                    End If
                Next
                ' Sorting by date means dates enter the dictionary chronologically. Entries are
                ' grouped by their exact Datum value.
                beschikbaarheidAllItems.Sort(Function(a, b) (a.Datum.CompareTo(b.Datum)))
                Dim beschikbaarheidsDict As New Dictionary(Of Date, Integer)
                For Each beschikbaar In beschikbaarheidAllItems
                    ' Records dated before the start day are ignored entirely.
                    If beschikbaar.Datum.Date >= van.Date Then
                        If Not beschikbaarheidsDict.ContainsKey(beschikbaar.Datum) Then
                            beschikbaarheidsDict.Add(beschikbaar.Datum, 0)
                        End If
                        ' An error record pins the date at -1. Later records cannot raise it
                        ' because the increment requires a value of 0 or more, and an earlier
                        ' count is overwritten. The result does not depend on the order of
                        ' records.
                        If beschikbaar.IsFout Then
                            beschikbaarheidsDict(beschikbaar.Datum) = -1
                        Else
                            ' Each record that is neither NotAvl nor Block adds one unit. For
                            ' example, three linked accommodations that are free, blocked and free
                            ' on a day give 2.
                            If beschikbaar.Beschikbaar <> Beschikbaarheid.BeschikbaarheidsCodes.NotAvl AndAlso
                            beschikbaar.Beschikbaar <> Beschikbaarheid.BeschikbaarheidsCodes.Block AndAlso
                            beschikbaarheidsDict(beschikbaar.Datum) >= 0 Then
                                beschikbaarheidsDict(beschikbaar.Datum) += 1
                            End If
                        End If
                    End If
                Next
                Dim result As New List(Of [Shared].AllotmentBase)
                For Each row In beschikbaarheidsDict
                    ' Only days from today onward, from van, and strictly before tot are reported,
                    ' so tot itself is excluded.
                    If row.Key.Date >= Date.Now.Date AndAlso row.Key.Date >= van.Date AndAlso row.Key.Date < tot.Date Then
                        Dim allotment As New SmartHotelClasses.Classes.Allotment
                        allotment.Id = accommodatie.CubilisId
                        allotment.Start = row.Key
                        ' Each allotment covers a single day, so Start and End are the same date.
                        allotment.End = row.Key
                        ' An error day's -1 is reported as 0 availability rather than a negative
                        ' number.
                        allotment.Availability = Math.Max(0, row.Value)
                        result.Add(allotment)
                    End If
                Next
                Return result
            Else
                ' legeresult
                Return New List(Of AllotmentBase)
            End If
        End Function

        ''' <summary>
        ''' Same counting as the overload above, but it uses the AccommodatieLijstController
        ''' singleton and loads availability without an explicit unit of work. It returns concrete
        ''' Allotment objects.
        ''' </summary>
        Public Overloads Shared Function GetAllotment(accommodatie As Data.Models.Accommodatie, beschikbaarheidItems As List(Of Beschikbaarheid), van As DateTime, tot As DateTime, instelling As InstellingBase) As List(Of SmartHotelClasses.Classes.Allotment)
            ' nu nog meerdere accommodaties in koppelingen toestaan 
            ' 15-10-2015 start check of na dezet reservering een overboeking of groepsmutatie moet uitvoeren. Daarom apart bezetting ophalen. 
            If String.IsNullOrWhiteSpace(accommodatie.CubilisId) Then Return New List(Of SmartHotelClasses.Classes.Allotment)
            If LicentiecodeController.IsModuleActive(GarrofenModule.SmartHotel) AndAlso Not String.IsNullOrWhiteSpace(instelling.SmartHotelPassword) Then

                Dim beschikbaarheidAllItems As New List(Of Beschikbaarheid)
                beschikbaarheidAllItems.AddRange(beschikbaarheidItems)
                ' Other accommodations linked by the same CubilisId are found through the
                ' singleton controller.
                For Each accom In AccommodatieLijstController.InstanceGet.GetByCubilisId(accommodatie.CubilisId)
                    If accom.ID <> accommodatie.ID Then
                        beschikbaarheidAllItems.AddRange(ReserveringLijstController.GetBeschikbaarheid(accom, van, tot))
                    End If
                Next
                ' Sorted so dates enter the dictionary in chronological order, as in the other
                ' overload.
                beschikbaarheidAllItems.Sort(Function(a, b) (a.Datum.CompareTo(b.Datum)))
                Dim beschikbaarheidsDict As New Dictionary(Of Date, Integer)
                For Each beschikbaar In beschikbaarheidAllItems
                    If beschikbaar.Datum.Date >= van.Date Then
                        If Not beschikbaarheidsDict.ContainsKey(beschikbaar.Datum) Then
                            beschikbaarheidsDict.Add(beschikbaar.Datum, 0)
                        End If
                        If beschikbaar.IsFout Then
                            ' An error on any linked accommodation marks the whole day with -1,
                            ' which is later clamped to 0.
                            beschikbaarheidsDict(beschikbaar.Datum) = -1
                        Else
                            If beschikbaar.Beschikbaar <> Beschikbaarheid.BeschikbaarheidsCodes.NotAvl AndAlso
                            beschikbaar.Beschikbaar <> Beschikbaarheid.BeschikbaarheidsCodes.Block AndAlso
                            beschikbaarheidsDict(beschikbaar.Datum) >= 0 Then
                                beschikbaarheidsDict(beschikbaar.Datum) += 1
                            End If
                        End If
                    End If
                Next
                Dim result As New List(Of SmartHotelClasses.Classes.Allotment)
                For Each row In beschikbaarheidsDict
                    ' The window is the same as above: from today and van inclusive, up to but not
                    ' including tot.
                    If row.Key.Date >= Date.Now.Date AndAlso row.Key.Date >= van.Date AndAlso row.Key.Date < tot.Date Then
                        Dim allotment As New SmartHotelClasses.Classes.Allotment
                        allotment.Id = accommodatie.CubilisId
                        allotment.Start = row.Key
                        allotment.End = row.Key
                        allotment.Availability = Math.Max(0, row.Value)
                        result.Add(allotment)
                    End If
                Next
                Return result
            Else
                ' legeresult
                Return New List(Of SmartHotelClasses.Classes.Allotment)
            End If
        End Function

    End Class
End Namespace
