' Bridges the reservation program to the Webhotelier channel. It turns local availability records
' into per-day allotments, and it forwards allotments, sync marks and reservation queries to
' WebhotelierClasses.WebhotelierController. Allotments are counted per Webhotelier code, so all
' local accommodations that share one code are counted together. Each remote wrapper except the
' room listing first requires the Webhotelier licence module and a stored username and password.
' The stored password is decrypted just before each request and is passed along with the shared
' base URL and the caller-supplied HttpClient.
Imports ExactOnline.Client.Models
Imports System.Net.Http
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference
Imports Garrofen.Data.Interfaces

Namespace Controllers
    Public Class WebhotelierBeheerController

        ''' <summary>
        ''' Read once from the Webhotelier.Url app setting. When that key is absent, the built-in
        ''' default endpoint is used, and every remote call below shares this value.
        ''' </summary>
        Private Shared _baseUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("Webhotelier.Url"), "https://rest.reserve-online.net/")

        ''' <summary>
        ''' Builds one allotment per day for the accommodation's Webhotelier code by merging the
        ''' given availability items with those of every other accommodation mapped to the same
        ''' code. Returns an empty list when the code is blank, the module is inactive or
        ''' credentials are missing. Example: on one day the own item has Beschikbaar 1, a sibling
        ''' has 2 and another has 0, giving Availability 2. Any IsFout item that day yields 0.
        ''' </summary>
        Public Shared Function GetAllotment(accommodatie As Accommodatie, beschikbaarheidItems As List(Of Beschikbaarheid), van As Date, tot As Date, instelling As InstellingBase, accommodatieLijstController As IAccommodationController, unitOfWork As IUnitOfWork) As List(Of AllotmentBase)
            If String.IsNullOrWhiteSpace(accommodatie.WebhotelierCode) Then
                Return New List(Of AllotmentBase)
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier) AndAlso Not String.IsNullOrWhiteSpace(instelling.WebhotelierUsername) AndAlso Not String.IsNullOrWhiteSpace(instelling.WebhotelierPassword) Then

                ' Copies the caller's list so that the additions and the sort below leave it
                ' untouched.
                Dim allItems As New List(Of Beschikbaarheid)
                allItems.AddRange(beschikbaarheidItems)

                Dim accommodations = accommodatieLijstController.GetByWebhotelierCode(accommodatie.WebhotelierCode)
                For Each acc In accommodations
                    ' Skips the accommodation itself, whose items already arrive in
                    ' beschikbaarheidItems, so they are not counted twice.
                    If acc.ID <> accommodatie.ID Then
                        allItems.AddRange(ReserveringLijstController.GetBeschikbaarheid(
                            acc,
                            van,
                            tot,
                            unitOfWork,
                            Nothing
                        ))
                    End If

                Next

                ' Sorting by Datum makes dates enter dicCounter in ascending order. The counts
                ' themselves do not depend on this order.
                allItems.Sort(Function(a, b)
                                  Return a.Datum.CompareTo(b.Datum)
                              End Function)

                ' Per date: the number of available units, or -1 once any item for that date is
                ' marked as an error.
                Dim dicCounter As New Dictionary(Of Date, Integer)

                For Each item As Webservices.ReserveringenWebReference.Beschikbaarheid In allItems
                    ' Items before the start day are ignored. Items on or after tot are still
                    ' counted here but are dropped when the result is built.
                    If item.Datum.Date < van.Date Then Continue For
                    If Not dicCounter.ContainsKey(item.Datum) Then
                        dicCounter.Add(item.Datum, 0)
                    End If
                    If item.IsFout Then
                        ' The -1 marker is sticky: the >= 0 check below stops later items from
                        ' raising it again, whatever order they arrive in.
                        dicCounter(item.Datum) = -1
                    ElseIf item.Beschikbaar <> 2 AndAlso item.Beschikbaar <> 3 Then
                        ' Beschikbaar values 2 and 3 are not counted as free. Every other value
                        ' adds one unit unless the date is already marked -1.
                        If dicCounter(item.Datum) >= 0 Then
                            dicCounter(item.Datum) += 1
                        End If
                    End If
                Next

                Dim retval As New List(Of AllotmentBase)

                For Each item In dicCounter
                    ' Keeps only days from today onward within the half-open range from van to
                    ' tot, so the tot day itself is excluded.
                    If item.Key.Date >= Date.Now.Date AndAlso item.Key.Date >= van.Date AndAlso item.Key.Date < tot.Date Then
                        ' Each allotment covers a single day, so Start and End are equal. Math.Max
                        ' turns the -1 error marker into 0 availability.
                        Dim allotmentItem As New AllotmentBase With {
                            .Id = accommodatie.WebhotelierCode,
                            .Start = item.Key,
                            .End = item.Key,
                            .Availability = Math.Max(0, item.Value)
                        }

                        retval.Add(allotmentItem)
                    End If
                Next

                Return retval
            End If

            Return New List(Of AllotmentBase)

        End Function

        ''' <summary>
        ''' Uses the same counting as the overload above, but takes a full Instelling. It fetches
        ''' sibling accommodations and their availability through the shared
        ''' AccommodatieLijstController instance and the three-argument GetBeschikbaarheid, instead
        ''' of an injected controller and unit of work.
        ''' </summary>
        Public Shared Function GetAllotment(accommodatie As Accommodatie, beschikbaarheidItems As List(Of Beschikbaarheid), van As Date, tot As Date, instelling As Instelling) As List(Of AllotmentBase)
            If String.IsNullOrWhiteSpace(accommodatie.WebhotelierCode) Then
                Return New List(Of AllotmentBase)
            End If

            If LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier) AndAlso Not String.IsNullOrWhiteSpace(instelling.WebhotelierUsername) AndAlso Not String.IsNullOrWhiteSpace(instelling.WebhotelierPassword) Then

                Dim allItems As New List(Of Beschikbaarheid)
                allItems.AddRange(beschikbaarheidItems)

                Dim accommodations = AccommodatieLijstController.InstanceGet().GetByWebhotelierCode(accommodatie.WebhotelierCode)
                For Each acc In accommodations
                    If acc.ID <> accommodatie.ID Then
                        allItems.AddRange(ReserveringLijstController.GetBeschikbaarheid(
                        acc,
                        van,
                        tot
                    ))
                    End If

                Next

                allItems.Sort(Function(a, b)
                                  Return a.Datum.CompareTo(b.Datum)
                              End Function)

                Dim dicCounter As New Dictionary(Of Date, Integer)

                For Each item As Beschikbaarheid In allItems
                    If item.Datum.Date < van.Date Then Continue For
                    If Not dicCounter.ContainsKey(item.Datum) Then
                        dicCounter.Add(item.Datum, 0)
                    End If
                    If item.IsFout Then
                        dicCounter(item.Datum) = -1
                    ElseIf item.Beschikbaar <> 2 AndAlso item.Beschikbaar <> 3 Then
                        If dicCounter(item.Datum) >= 0 Then
                            dicCounter(item.Datum) += 1
                        End If
                    End If
                Next

                Dim retval As New List(Of AllotmentBase)

                For Each item In dicCounter
                    If item.Key.Date >= Date.Now.Date AndAlso item.Key.Date >= van.Date AndAlso item.Key.Date < tot.Date Then
                        Dim allotmentItem As New AllotmentBase With {
                            .Id = accommodatie.WebhotelierCode,
                            .Start = item.Key,
                            .End = item.Key,
                            .Availability = Math.Max(0, item.Value)
                        }

                        retval.Add(allotmentItem)
                    End If
                Next

                Return retval
            End If

            Return New List(Of AllotmentBase)

        End Function

        ''' <summary>
        ''' Pushes allotments to Webhotelier. It returns False without any request when the module
        ''' or credentials are missing, and otherwise returns the remote call's result.
        ''' WebhotelierToPMS is passed along unchanged.
        ''' </summary>
        Public Shared Async Function BezettingBijwerkenAsync(items As List(Of AllotmentBase), instelling As InstellingBase, httpClient As HttpClient) As Task(Of Boolean)
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierUsername) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierPassword) Then Return False

            Dim result = Await WebhotelierClasses.WebhotelierController.SetAvailabilityAsync(
                instelling.WebhotelierUsername,
                Cryptography.Decrypt(instelling.WebhotelierPassword, Nothing),
                instelling.WebhotelierPropertyCode,
                _baseUrl,
                items,
                instelling.WebhotelierToPMS,
                httpClient
              )

            Return result
        End Function

        ''' <summary>
        ''' Marks the reservation with the given id as synced on the remote side. It uses the same
        ''' guard and False fallback as BezettingBijwerkenAsync.
        ''' </summary>
        Public Shared Async Function MarkAsSyncedAsync(instelling As InstellingBase, id As Integer, httpClient As HttpClient) As Task(Of Boolean)
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierUsername) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierPassword) Then Return False

            Dim result = Await WebhotelierClasses.WebhotelierController.MarkAsSyncedAsync(
                instelling.WebhotelierUsername,
                Cryptography.Decrypt(instelling.WebhotelierPassword, Nothing),
                instelling.WebhotelierPropertyCode,
                _baseUrl,
                id,
                httpClient
              )

            Return result
        End Function

        ''' <summary>
        ''' Fetches the details of one reservation. It returns Nothing when the guard fails, so
        ''' callers must check for Nothing.
        ''' </summary>
        Public Shared Async Function GetReservationDetailsAsync(instelling As InstellingBase, id As Integer, httpClient As HttpClient) As Task(Of WebhotelierClasses.Data)
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierUsername) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierPassword) Then Return Nothing

            Dim result = Await WebhotelierClasses.WebhotelierController.GetReservationDetailsAsync(
                instelling.WebhotelierUsername,
                Cryptography.Decrypt(instelling.WebhotelierPassword, Nothing),
                instelling.WebhotelierPropertyCode,
                _baseUrl,
                id,
                httpClient
              )

            Return result
        End Function
        ''' <summary>
        ''' Lists reservations from Webhotelier. A failed guard yields an empty list rather than
        ''' Nothing.
        ''' </summary>
        Public Shared Async Function GetReservationsAsync(instelling As InstellingBase, httpClient As HttpClient) As Task(Of List(Of WebhotelierClasses.Reservation))
            If Not LicentiecodeController.IsModuleActive(GarrofenModule.Webhotelier) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierUsername) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierPassword) Then Return New List(Of WebhotelierClasses.Reservation)

            Dim result = Await WebhotelierClasses.WebhotelierController.GetReservationsAsync(
                instelling.WebhotelierUsername,
                Cryptography.Decrypt(instelling.WebhotelierPassword, Nothing),
                instelling.WebhotelierPropertyCode,
                _baseUrl,
                httpClient
              )

            Return result
        End Function

        ''' <summary>
        ''' Convenience overload that reads the current settings from the
        ''' InstellingenBeheerController singleton and delegates to the overload that takes
        ''' settings.
        ''' </summary>
        Public Shared Async Function BezettingBijwerkenAsync(items As List(Of AllotmentBase), httpClient As HttpClient) As Task(Of Boolean)
            Dim result = Await BezettingBijwerkenAsync(items, InstellingenBeheerController.InstanceGet().GetObservableObject, httpClient)

            Return result
        End Function

        ''' <summary>
        ''' Maps remote rooms to Room objects, using code as Id and name as Name. Only blank
        ''' credentials short-circuit to an empty list; the licence module is not checked here.
        ''' </summary>
        Public Shared Async Function GetAccommodationsAsync(httpClient As HttpClient) As Task(Of List(Of Room))
            Dim retval = New List(Of Room)()
            Dim instelling = InstellingenBeheerController.InstanceGet().GetObservableObject

            If String.IsNullOrWhiteSpace(instelling.WebhotelierUsername) OrElse String.IsNullOrWhiteSpace(instelling.WebhotelierPassword) Then Return retval
            Dim rooms = Await WebhotelierClasses.WebhotelierController.GetAccommodationsAsync(instelling.WebhotelierUsername, Cryptography.Decrypt(instelling.WebhotelierPassword, Nothing), instelling.WebhotelierPropertyCode, _baseUrl, httpClient)

            For Each webhotelierRoom In rooms
                retval.Add(New Room() With {.Id = webhotelierRoom.code, .Name = webhotelierRoom.name})
            Next

            Return retval
        End Function

    End Class
End Namespace
