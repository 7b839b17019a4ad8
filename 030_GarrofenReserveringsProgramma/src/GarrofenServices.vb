' Acts as a static gateway from the program to two remote HTTP services: an account service at
' ApiUrl and a web API at WebApiUrl, both called with ServiceStack request objects. All session
' state is kept in Shared fields, so every method works against whichever login and environment
' were set last. This state covers the token, credentials, database id, environment URLs and a
' listing cache. A caller picks an environment if needed, then calls one of the DoLogin overloads;
' later calls use the bearer token, or on some ApiUrl endpoints fall back to sending the stored
' name and password inside the request. Several ApiUrl methods return an empty or negative result
' instead of calling out when no login is stored.
Imports Garrofen.Airbnb.Models
Imports Garrofen.Api
Imports Garrofen.Api.Services
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Dto.Responses
Imports Garrofen.Models.Commands
Imports Garrofen.Web.Api.ServiceModel
Imports PostcodeAPI.Model
Imports ServiceStack

Imports System
Imports System.Collections.Generic
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Threading.Tasks

''' <summary>
''' Holds no instance state; the only instance member is DeliverMessageAsync, which satisfies
''' IDeliverQueueCommand while reading the same Shared session fields as the static methods.
''' </summary>
Public Class GarrofenServices
    Implements IDeliverQueueCommand

    ''' <summary>
    ''' Process-wide session state, written by the DoLogin overloads and the public properties and
    ''' read by the request methods, so all callers share one login.
    ''' </summary>
    Private Shared _UserIdentifier As String
    Private Shared _DatabaseId As Integer
    Private Shared _AccessToken As String
    Private Shared _LoginName As String
    Private Shared _Tag As String
    Private Shared _LoginPassword As String
    Private Shared _EnabledFlags As List(Of String)

    ''' <summary>
    ''' Defaults match SetToProduction; each request builds its client from the current URL, so
    ''' switching environment affects every later call.
    ''' </summary>
    Private Shared ApiUrl As String = "https://services.hostplatform.example/api/"
    Private Shared WebApiUrl As String = "https://web-api.hostplatform.example/api"
    ''' <summary>
    ''' Shared by the ApiUrl calls; each call rewrites its default Authorization header with the
    ''' current AccessToken before use.
    ''' </summary>
    Private Shared _httpClient As New HttpClient() With {.Timeout = TimeSpan.FromSeconds(10)}
    ''' <summary>
    ''' Used by the web-API calls that keep the 10-second timeout.
    ''' </summary>
    Private Shared _httpClientWebApi As New HttpClient() With {.Timeout = TimeSpan.FromSeconds(10)}
    ''' <summary>
    ''' Same role as the web-API client but with a 300-second timeout; within this class only
    ''' CreateUpdateAirbnbListingContent uses it.
    ''' </summary>
    Private Shared _httpClientWebApiLong As New HttpClient() With {.Timeout = TimeSpan.FromSeconds(300)}
    ''' <summary>
    ''' Cache of GetListingsAsync results keyed by listing id; nothing in this class removes
    ''' entries, so a cached list is reused for the rest of the process unless other code clears it.
    ''' </summary>
    Public Shared _airbnblistings As New Dictionary(Of String, List(Of AirbnbListing))

    ''' <summary>
    ''' Must run before DoLogin to take effect for login, since login posts to ApiUrl as it stands
    ''' at call time.
    ''' </summary>
    Public Shared Sub SetToLocal()
        ApiUrl = "http://localhost:19102/api/"
        WebApiUrl = "https://localhost:7203/api/"
    End Sub

    Public Shared Sub SetToStaging()
        ApiUrl = "https://services-staging.hostplatform.example/api/"
        WebApiUrl = "https://web-api-staging.hostplatform.example/api/"
    End Sub

    Public Shared Sub SetToProduction()
        ApiUrl = "https://services.hostplatform.example/api/"
        WebApiUrl = "https://web-api.hostplatform.example/api"
    End Sub

    ''' <summary>
    ''' Neither UserIdentifier nor DatabaseId is set by this class; callers must assign them before
    ''' the connection-string, support-access and web-API calls that send them.
    ''' </summary>
    Public Shared Property UserIdentifier As String
        Get
            Return _UserIdentifier
        End Get
        Set(value As String)
            _UserIdentifier = value
        End Set
    End Property
    Public Shared Property DatabaseId As Integer
        Get
            Return _DatabaseId
        End Get
        Set(value As Integer)
            _DatabaseId = value
        End Set
    End Property
    Public Shared Property AccessToken As String
        Get
            Return _AccessToken
        End Get
        Set(value As String)
            _AccessToken = value
        End Set
    End Property

    Public Shared Property LoginName() As String
        Get
            Return _LoginName
        End Get
        Set(ByVal value As String)
            _LoginName = value
        End Set
    End Property
    ''' <summary>
    ''' Overwritten by each DoLogin with the Tag from the login response.
    ''' </summary>
    Public Shared Property Tag() As String
        Get
            Return _Tag
        End Get
        Set(ByVal value As String)
            _Tag = value
        End Set
    End Property
    Public Shared Property LoginPassword As String
        Get
            Return _LoginPassword
        End Get
        Set(value As String)
            _LoginPassword = value
        End Set
    End Property
    Public Shared Property EnabledFlags As List(Of String)
        Get
            Return _EnabledFlags
        End Get
        Set(value As List(Of String))
            _EnabledFlags = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the name and password before posting, so they stay available to the credential
    ''' fallbacks in HasSupportAccess, GetAdresByPostcode and DeliverMessageAsync even if the post
    ''' throws. AccessToken is left as is, so a token from an earlier token login still takes
    ''' precedence in those methods.
    ''' </summary>
    Public Shared Function DoLogin(naam As String, password As String) As DoLoginResponse
        Using client = New JsonServiceClient(ApiUrl)
            LoginName = naam
            LoginPassword = password
            Dim r = client.Post(New Garrofen.Api.Services.DoLogin() With {.Username = naam, .Password = password, .IsV2 = False})
            Tag = r.Tag
            Return r
        End Using
    End Function
    ''' <summary>
    ''' Stores the token before the DoAuth post and sends it as the bearer token; from then on every
    ''' method that checks AccessToken takes its token path.
    ''' </summary>
    Public Shared Function DoLogin(token As String) As DoLoginResponse
        AccessToken = token
        Using client = New JsonServiceClient(ApiUrl)
            client.BearerToken = token
            Dim r = client.Post(New Garrofen.Api.Services.DoAuth() With {.IsV2 = True})
            Tag = r.Tag
            Return r
        End Using
    End Function

    ''' <summary>
    ''' Asks for the connection string of the given databaseId, not the shared DatabaseId, sending
    ''' the token and UserIdentifier. Without a token it makes no call and returns an empty string.
    ''' AsyncHelpers.RunSync wraps the async post so synchronous callers get a plain String.
    ''' </summary>
    Public Shared Function GetConnectionstring(databaseId As Integer, accessRequestReason As String) As String
        If Not String.IsNullOrWhiteSpace(AccessToken) Then
            Dim client As New JsonHttpClient(ApiUrl)
            ' Rewriting the shared client's header on each call picks up a token changed by a
            ' later DoLogin; the ServiceStack BearerToken is set as well.
            _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
            client.HttpClient = _httpClient
            client.BearerToken = AccessToken
            Return AsyncHelpers.RunSync(Of String)(Async Function() As Task(Of String)
                                                       Dim connectionString = Await client.PostAsync(New GetConnectionStringAuth() With {.DatabaseId = databaseId, .userIdentifier = UserIdentifier, .DatabaseAccessReason = accessRequestReason})
                                                       Return connectionString
                                                   End Function)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Unlike GetConnectionstring, this uses the shared DatabaseId. With no token it returns True
    ''' without calling the service, so a credential-only session reports success.
    ''' </summary>
    Public Shared Function RefreshConnectionstring() As Boolean
        If Not String.IsNullOrWhiteSpace(AccessToken) Then
            Dim client As New JsonHttpClient(ApiUrl)
            _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
            client.HttpClient = _httpClient
            client.BearerToken = AccessToken
            Return AsyncHelpers.RunSync(Of Boolean)(Async Function() As Task(Of Boolean)
                                                        Dim connectionString = Await client.PostAsync(New RefreshConnectionStringAuth() With {.DatabaseId = DatabaseId, .userIdentifier = UserIdentifier})
                                                        Return connectionString
                                                    End Function)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same shape as RefreshConnectionstring but posts LogoutConnectionStringAuth; True comes back
    ''' without a call when no token is stored.
    ''' </summary>
    Public Shared Function LogoutConnectionstring() As Boolean
        If Not String.IsNullOrWhiteSpace(AccessToken) Then
            Dim client As New JsonHttpClient(ApiUrl)
            _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
            client.HttpClient = _httpClient
            client.BearerToken = AccessToken
            Return AsyncHelpers.RunSync(Of Boolean)(Async Function() As Task(Of Boolean)
                                                        Dim connectionString = Await client.PostAsync(New LogoutConnectionStringAuth() With {.DatabaseId = DatabaseId, .userIdentifier = UserIdentifier})
                                                        Return connectionString
                                                    End Function)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Web-API calls send both the bearer token and an X-Database-Id header holding DatabaseId as
    ''' text; for example, DatabaseId 42 is sent as "42". No token check is made, so a missing login
    ''' still produces a request. doUpdate travels as UpdateSettings, and the settings object from
    ''' the response is returned.
    ''' </summary>
    Public Shared Async Function ListingPriceSettings(ByVal listingId As String, settings As ListingPriceSettings, doUpdate As Boolean) As Task(Of ListingPriceSettings)
        Dim client As New JsonHttpClient(WebApiUrl)
        _httpClientWebApi.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
        client.HttpClient = _httpClientWebApi
        ' Headers belong to this per-call JsonHttpClient, so adding the header does not pile up
        ' across calls on the shared HttpClient.
        client.Headers.Add("X-Database-Id", DatabaseId.ToString())
        client.BearerToken = AccessToken
        Dim listingSettings = Await client.PostAsync(New ListingPriceSettingsRequest() With {.ListingId = listingId, .Settings = settings, .UpdateSettings = doUpdate})
        Return listingSettings
    End Function

    ''' <summary>
    ''' Uses the 300-second client, the only call here allowed more than 10 seconds; the result is
    ''' the String the service returns.
    ''' </summary>
    Public Shared Async Function CreateUpdateAirbnbListingContent(objectId As Integer, settings As AirbnbListing, doUpdate As Boolean) As Task(Of String)
        Dim client As New JsonHttpClient(WebApiUrl)
        _httpClientWebApiLong.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
        client.HttpClient = _httpClientWebApiLong
        client.Headers.Add("X-Database-Id", DatabaseId.ToString())
        client.BearerToken = AccessToken
        Return Await client.PostAsync(New CreateUpdateAirbnbListingContent() With {.ObjectID = objectId, .ListingSettings = settings})
    End Function

    ''' <summary>
    ''' Same pattern as ListingPriceSettings, applied to booking settings.
    ''' </summary>
    Public Shared Async Function ListingBookingSettings(ByVal listingId As String, settings As ListingBookingSettings, doUpdate As Boolean) As Task(Of ListingBookingSettings)
        Dim client As New JsonHttpClient(WebApiUrl)
        _httpClientWebApi.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
        client.HttpClient = _httpClientWebApi
        client.Headers.Add("X-Database-Id", DatabaseId.ToString())
        client.BearerToken = AccessToken
        Dim listingSettings = Await client.PostAsync(New ListingBookingSettingsRequest() With {.ListingId = listingId, .Settings = settings, .UpdateSettings = doUpdate})
        Return listingSettings
    End Function

    ''' <summary>
    ''' Same pattern again for availability settings, returning the AvailabilitySetting from the
    ''' response.
    ''' </summary>
    Public Shared Async Function ListingAvailabilitySettings(ByVal listingId As String, settings As AvailabilitySetting, doUpdate As Boolean) As Task(Of AvailabilitySetting)
        Dim client As New JsonHttpClient(WebApiUrl)
        _httpClientWebApi.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
        client.HttpClient = _httpClientWebApi
        client.Headers.Add("X-Database-Id", DatabaseId.ToString())
        client.BearerToken = AccessToken
        Dim listingSettings = Await client.PostAsync(New ListingAvailabilitySettings() With {.ListingId = listingId, .Settings = settings, .UpdateSettings = doUpdate})
        Return listingSettings
    End Function

    ''' <summary>
    ''' A non-blank listing id already in _airbnblistings returns the stored list with no call, and
    ''' limit is then ignored. A blank id always goes to the service and is never cached. Example:
    ''' the first call with "L1" posts and stores the result under "L1"; a second call with "L1" and
    ''' any limit returns that stored list.
    ''' </summary>
    Public Shared Async Function GetListingsAsync(listingid As String, limit As Integer) As Task(Of List(Of AirbnbListing))
        If Not String.IsNullOrWhiteSpace(listingid) AndAlso _airbnblistings.ContainsKey(listingid) Then
            Return _airbnblistings(listingid)
        Else
            Dim client As New JsonHttpClient(WebApiUrl)
            _httpClientWebApi.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
            client.HttpClient = _httpClientWebApi
            client.Headers.Add("X-Database-Id", DatabaseId.ToString())
            client.BearerToken = AccessToken
            Dim listings = Await client.PostAsync(New GetAirBnbListings() With {.ListingId = listingid, .Limit = limit})
            If Not String.IsNullOrWhiteSpace(listingid) Then
                _airbnblistings.Add(listingid, listings)
            End If
            Return listings
        End If
    End Function

    ''' <summary>
    ''' Posts the cancellation with both messages and the reason pair and returns the Boolean from
    ''' the service.
    ''' </summary>
    Public Shared Async Function CancelReservation(confirmationId As String, messageAirnbn As String, messageGuest As String, reason As String, subReason As String) As Task(Of Boolean)
        Dim client As New JsonHttpClient(WebApiUrl)
        _httpClientWebApi.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
        client.HttpClient = _httpClientWebApi
        client.Headers.Add("X-Database-Id", DatabaseId.ToString())
        client.BearerToken = AccessToken
        Return Await client.PostAsync(New CancelAirbnbReservation() With {.ConfirmationId = confirmationId, .MessageAirbnb = messageAirnbn, .MessageGuest = messageGuest, .Reason = reason, .SubReason = subReason})
    End Function

    ''' <summary>
    ''' Accepted is carried in the same request, so both true and false go through this one method.
    ''' </summary>
    Public Shared Async Function AcceptReservation(confirmationId As String, messageGuest As String, reason As String, accepted As Boolean) As Task(Of Boolean)
        Dim client As New JsonHttpClient(WebApiUrl)
        _httpClientWebApi.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
        client.HttpClient = _httpClientWebApi
        client.Headers.Add("X-Database-Id", DatabaseId.ToString())
        client.BearerToken = AccessToken
        Return Await client.PostAsync(New AcceptAirbnbReservation() With {.ConfirmationId = confirmationId, .MessageGuest = messageGuest, .Reason = reason, .Accepted = accepted})
    End Function

    ''' <summary>
    ''' syncall is forwarded unchanged as Syncall; the result is the service's Boolean.
    ''' </summary>
    Public Shared Async Function ConnectListingAsync(listingId As String, syncall As Boolean) As Task(Of Boolean)
        Dim client As New JsonHttpClient(WebApiUrl)
        _httpClientWebApi.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
        client.HttpClient = _httpClientWebApi
        client.Headers.Add("X-Database-Id", DatabaseId.ToString())
        client.BearerToken = AccessToken
        Return Await client.PostAsync(New ConnectAirBnbListing() With {.ListingId = listingId, .Syncall = syncall})
    End Function

    ''' <summary>
    ''' The token path posts UpdateSupportAccess and the credential path posts GiveSupportAccess;
    ''' both send changeAccess and the shared DatabaseId. Each branch returns, so the final line
    ''' runs only when neither login is stored and reports HasAccess False.
    ''' </summary>
    Public Shared Async Function HasSupportAccess(changeAccess As Boolean) As Task(Of GiveSupportAccessResponse)
        If Not String.IsNullOrWhiteSpace(AccessToken) Then
            Dim client As New JsonHttpClient(ApiUrl)
            _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
            client.HttpClient = _httpClient
            client.BearerToken = AccessToken
            Return Await client.PostAsync(New UpdateSupportAccess With {.ChangeAccess = changeAccess, .DatabaseId = DatabaseId})
        ElseIf Not String.IsNullOrWhiteSpace(LoginName) AndAlso Not String.IsNullOrWhiteSpace(LoginPassword) Then
            ' This path uses a JsonServiceClient of its own, not the shared HttpClient or its
            ' 10-second timeout.
            Using client = New JsonServiceClient(ApiUrl)
                Return Await client.PostAsync(New GiveSupportAccess() With {.Username = LoginName, .Password = LoginPassword, .ChangeAccess = changeAccess, .DatabaseId = DatabaseId})
            End Using
        End If

        Return New GiveSupportAccessResponse() With {.HasAccess = False}
    End Function


    ''' <summary>
    ''' Token only. Without a token it returns a response with an empty AccommodationsTor list
    ''' rather than Nothing, so callers can iterate the result directly.
    ''' </summary>
    Public Shared Async Function GetAccommodationsTor(databaseName As String, torType As Integer) As Task(Of GetAccommodationsTorResponse)
        If Not String.IsNullOrWhiteSpace(AccessToken) Then
            Dim client As New JsonHttpClient(ApiUrl)
            _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
            client.HttpClient = _httpClient
            client.BearerToken = AccessToken
            Return Await client.PostAsync(New GetAccommodationsTor With {.Database = databaseName, .TorType = torType})
        Else
            Return New GetAccommodationsTorResponse() With {.AccommodationsTor = New List(Of Garrofen.Dto.TOR.Partner)}
        End If
    End Function

    ''' <summary>
    ''' Same rule as GetAccommodationsTor: the token path posts, otherwise an empty BoundLocks list
    ''' comes back.
    ''' </summary>
    Public Shared Async Function GetTapKeyBoundLocks(databaseName As String) As Task(Of GetTapKeyBoundLocksResponse)
        If Not String.IsNullOrWhiteSpace(AccessToken) Then
            Dim client As New JsonHttpClient(ApiUrl)
            _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
            client.HttpClient = _httpClient
            client.BearerToken = AccessToken
            Return Await client.PostAsync(New GetTapKeyBoundLocks With {.Database = databaseName})
        Else
            Return New GetTapKeyBoundLocksResponse() With {.BoundLocks = New List(Of Garrofen.Dto.BoundLock)}
        End If
    End Function

    ''' <summary>
    ''' No login, or any exception from either path, yields the same response whose PostcodeArea has
    ''' an empty Streets list, so a failed lookup looks like a postcode with no streets.
    ''' </summary>
    Public Shared Async Function GetAdresByPostcode(postcode As String) As Threading.Tasks.Task(Of GetAdresByPostcodeResponse)
        Try
            If Not String.IsNullOrWhiteSpace(AccessToken) Then
                Dim client As New JsonHttpClient(ApiUrl)
                _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
                client.HttpClient = _httpClient
                client.BearerToken = AccessToken
                Return Await client.PostAsync(New GetAdresByPostcodeAuth() With {.Postcode = postcode})
            ElseIf Not String.IsNullOrWhiteSpace(LoginName) AndAlso Not String.IsNullOrWhiteSpace(LoginPassword) Then
                Using client = New JsonServiceClient(ApiUrl)
                    Return Await client.PostAsync(New GetAdresByPostcode() With {.Username = LoginName, .Password = LoginPassword, .Postcode = postcode})
                End Using
            Else
                Return New GetAdresByPostcodeResponse() With {.PostcodeArea = New PostcodeArea() With {.Streets = New List(Of String)}}
            End If
        Catch ex As Exception
            Return New GetAdresByPostcodeResponse() With {.PostcodeArea = New PostcodeArea() With {.Streets = New List(Of String)}}
        End Try
    End Function

    ''' <summary>
    ''' Sends command.Type, command.Payload as an array and the shared DatabaseId. It uses the token
    ''' if one is stored, otherwise the stored credentials, otherwise nothing is sent. Exceptions in
    ''' either path are caught and dropped, so the returned Task completes normally even when
    ''' delivery fails.
    ''' </summary>
    Public Async Function DeliverMessageAsync(command As ChannelManagerUpdateIdsCommand, Optional initialTime As TimeSpan? = Nothing) As Task Implements IDeliverQueueCommand.DeliverMessageAsync
        If Not String.IsNullOrWhiteSpace(AccessToken) Then
            Try
                Dim client As New JsonHttpClient(ApiUrl)
                _httpClient.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Bearer", AccessToken)
                client.HttpClient = _httpClient
                client.BearerToken = AccessToken
                Await client.PostAsync(New ChannelManagerUpdateIdsAuth() With {.CommandType = command.Type, .DatabaseId = DatabaseId, .UpdateChannelIds = command.Payload.ToArray()})
            Catch ex As Exception

            End Try
        ElseIf Not String.IsNullOrWhiteSpace(LoginName) AndAlso Not String.IsNullOrWhiteSpace(LoginPassword) Then
            Try
                Using client = New JsonServiceClient(ApiUrl)
                    ' The credential path gets a 5-second timeout on its own client, shorter than
                    ' the 10 seconds on the shared client used by the token path.
                    client.Timeout = TimeSpan.FromSeconds(5)
                    Await client.PostAsync(New ChannelManagerUpdateIds() With {.Username = LoginName, .Password = LoginPassword,
                                                                           .CommandType = command.Type, .DatabaseId = DatabaseId,
                                                                           .UpdateChannelIds = command.Payload.ToArray()})
                End Using
            Catch ex As Exception

            End Try
        End If
    End Function
End Class
