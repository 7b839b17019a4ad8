' Reads a TOR booking service's accommodation list over XML-RPC, and pushes per-day availability
' to it for one local accommodation. BezettingBijwerken is the entry point. It initialises the
' channel correction helper and picks an endpoint from TorType. For types above 3 it hands off to
' BezettingBijwerkenV3; otherwise it logs in, fetches the TOR allotments already stored and sends
' back only the values it needs to. Both update paths merge the supplied availability with that of
' every other local accommodation sharing the same TorCode. They then count bookable units per
' date and pass each count through the channel correction helper before sending.
Imports Garrofen.Data.Interfaces
Imports Garrofen.Dto.TOR
Imports Garrofen.Data.Models
Imports ServiceStack.Logging

Namespace Controllers


	Public Class TorBeheerController

		''' <summary>
		''' Logs in with the given credentials and returns the remote accommodation list copied into
		''' a new List. Any exception gives an empty list, so a caller cannot tell a failed login or
		''' connection from an account with no accommodations.
		''' </summary>
		Public Shared Function GetAccommodations(ByVal user As String, ByVal pass As String, ByVal torType As Integer) As List(Of Business.Interfaces.Models.Accommodation)
			Try
				' Process-wide setting: it affects every later ServicePointManager connection, not
				' just this proxy, and allows TLS 1.0 to 1.2 for the HTTPS endpoint.
				System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
				Dim tc As ITorClient = CType(CookComputing.XmlRpc.XmlRpcProxyGen.Create(GetType(ITorClient)), ITorClient)
				If torType = 1 Then
					' An AppSettings value overrides the built-in endpoint. A torType other than
					' 1, 2 or 3 leaves Url at whatever the proxy has by default.
					tc.Url = If(Configuration.ConfigurationManager.AppSettings("Tor.AmelandUrl"), "https://zoekenboek.vvvameland.nl/xmlrpc/")
				ElseIf torType = 2 Then
					tc.Url = If(Configuration.ConfigurationManager.AppSettings("Tor.SchiermonnikoogUrl"), "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/")
				ElseIf torType = 3 Then
					tc.Url = If(Configuration.ConfigurationManager.AppSettings("Tor.TerschellingUrl"), "https://zoekenboek.vvvterschelling.nl/xmlrpc/")
				End If


				' The returned secret is the session token that every later call on tc must pass.
				Dim secret As String = tc.login(user, pass)
				Dim a As New List(Of Garrofen.Business.Interfaces.Models.Accommodation)(tc.getAccommodations(secret))

				Return a
			Catch ex As Exception
				Return New List(Of Business.Interfaces.Models.Accommodation)
			End Try
		End Function
		''' <summary>
		''' Used for TorType above 3. It sends every counted date through TorHelperControllerV3
		''' without reading the remote values first, and uses van as given, without clamping it to
		''' now. It returns True once SetAllotments completes; exceptions are not caught here.
		''' </summary>
		Private Shared Function BezettingBijwerkenV3(ByVal accommodatie As Accommodatie, ByVal beschikbaarheidItems As IEnumerable(Of Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid), ByVal van As Date, ByVal tot As Date, ByVal accommodationController As Business.Interfaces.IAccommodationController, ByVal unitOfWork As IUnitOfWork, ByVal log As ServiceStack.Logging.ILog, ByVal channelCorrectionHelper As Business.Interfaces.Helpers.IChannelCorrectionHelper) As Boolean
			Dim allBeschikbaarheid As New List(Of Webservices.ReserveringenWebReference.Beschikbaarheid)
			allBeschikbaarheid.AddRange(beschikbaarheidItems)
			Dim accommodaties As List(Of Data.Models.Accommodatie)
			If accommodationController IsNot Nothing Then
				' The injected controller is preferred; the static instance is used only when none
				' is passed in.
				accommodaties = accommodationController.GetByTorCode(accommodatie.TorCode)
			Else
				accommodaties = ReserveringsProgramma.Controllers.AccommodatieLijstController.InstanceGet.GetByTorCode(accommodatie.TorCode)
			End If
			For Each a In accommodaties
				' The accommodation itself is skipped, because its availability already arrives in
				' beschikbaarheidItems.
				If a.ID <> accommodatie.ID Then
					If unitOfWork IsNot Nothing Then
						allBeschikbaarheid.AddRange(ReserveringsProgramma.Controllers.ReserveringLijstController.GetBeschikbaarheid(a, van, tot, unitOfWork))
					Else
						allBeschikbaarheid.AddRange(ReserveringsProgramma.Controllers.ReserveringLijstController.GetBeschikbaarheid(a, van, tot))
					End If
				End If
			Next

			' Sorteer de beschikbaarheid op datum
			allBeschikbaarheid.Sort(Function(a, b) a.Datum.CompareTo(b.Datum))

			'deze beschhikbaarheidsitems doorlopen en min aantal kamers per dag bepalen (gooi ze eerst per dag in een dictionary en vervolgens de beschikbaarheidsitems loopen)
			Dim allotments As New Dictionary(Of Date, Integer)

			For Each b In allBeschikbaarheid
				If b.Datum.Date >= van.Date Then
					' Keys are the full Datum values, so items only share a count when their Datum
					' values are exactly equal, time included.
					If allotments.ContainsKey(b.Datum) = False Then
						allotments.Add(b.Datum, 0)
					End If
					' An error marks the whole date as -1, and the >= 0 check below keeps it there
					' whatever other items follow.
					If b.IsFout = True Then
						allotments(b.Datum) = -1
					ElseIf b.Beschikbaar <> 2 AndAlso b.Beschikbaar <> 3 Then
						If allotments(b.Datum) >= 0 Then
							allotments(b.Datum) += 1
						End If
					End If
				End If
			Next
			Dim rotaAllotments As New Dictionary(Of Date, Integer)
			For Each al In allotments
				' Every raw count, including -1, is passed to the helper that BezettingBijwerken
				' initialised with Init before calling this method.
				rotaAllotments.Add(al.Key, channelCorrectionHelper.NewAvailability(al.Key, al.Value))
			Next

			Dim allotmentItems As New List(Of Allotment)
			For Each al In rotaAllotments
				allotmentItems.Add(New Allotment With {.Date = al.Key, .Amount = al.Value})
			Next

			' Blocks the calling thread until the async send finishes, so this method can stay
			' synchronous.
			Return AsyncHelpers.RunSync(Of Boolean)(Async Function()
														Await TorClasses.TorHelperControllerV3.SetAllotments(accommodatie.TorType, allotmentItems, accommodatie.TorCode)
														Return True
													End Function)
		End Function
		''' <summary>
		''' Geef true terug als het gelukt is, false bij fout
		''' </summary>
		Public Shared Function BezettingBijwerken(ByVal accommodatie As Accommodatie, ByVal beschikbaarheidItems As IEnumerable(Of Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid), ByVal van As Date, ByVal tot As Date, ByVal accommodationController As Business.Interfaces.IAccommodationController, ByVal unitOfWork As IUnitOfWork, ByVal log As ServiceStack.Logging.ILog, ByVal channelCorrectionHelper As Business.Interfaces.Helpers.IChannelCorrectionHelper) As Boolean

			' No input is reported as failure (False), while a missing TorCode below is treated as
			' nothing to sync (True).
			If beschikbaarheidItems Is Nothing OrElse beschikbaarheidItems.Count = 0 Then
				'niets te doen
				Return False
			ElseIf String.IsNullOrWhiteSpace(accommodatie.TorCode) = True Then
				Return True
			End If
			' Init must run before any NewAvailability call, and this includes the V3 path, which
			' reuses the helper.
			channelCorrectionHelper.Init(Channel.Travelbase, accommodatie.TorCode, van, tot)
			System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
			Dim tc As ITorClient = CType(CookComputing.XmlRpc.XmlRpcProxyGen.Create(GetType(ITorClient)), ITorClient)
			' These three endpoints are fixed here and do not read AppSettings as
			' GetAccommodations does. A TorType of 0 or below sets no Url and carries on.
			If accommodatie.TorType = 1 Then
				tc.Url = "https://zoekenboek.vvvameland.nl/xmlrpc/"
			ElseIf accommodatie.TorType = 2 Then
				tc.Url = "https://zoekenboek.vvvschiermonnikoog.nl/xmlrpc/"
			ElseIf accommodatie.TorType = 3 Then
				tc.Url = "https://zoekenboek.vvvterschelling.nl/xmlrpc/"
			ElseIf accommodatie.TorType > 3 Then
				Return BezettingBijwerkenV3(accommodatie, beschikbaarheidItems, van, tot, accommodationController, unitOfWork, log, channelCorrectionHelper)

			End If

			' Without credentials nothing can be sent, so the method reports success.
			If String.IsNullOrWhiteSpace(accommodatie.TorUsername) OrElse String.IsNullOrWhiteSpace(accommodatie.TorPassword) OrElse String.IsNullOrWhiteSpace(accommodatie.TorCode) Then
				Return True
			End If

			' There is no Try here, so login and transport failures propagate to the caller.
			Dim secret As String = tc.login(accommodatie.TorUsername, accommodatie.TorPassword)

			'TOReservering
			'get allotment
			Dim tormallotments As New List(Of Business.Interfaces.Models.Allotment)
			For Each a In tc.getAccommodations(secret)
				If accommodatie.TorCode = a.code Then
					' Clamping van also changes the start date used later for the sibling
					' availability and the date filter.
					If van < Date.Now Then
						van = Date.Now
					End If
					If van >= tot Then
						Return False
					End If
					' Limit to six months for now
					Dim vanDatum As Date = van
					' Allotments are fetched in windows of at most six months. Example: van 1 Jan,
					' tot 1 Oct gives 1 Jan–1 Jul, then 1 Jul–1 Oct; vanDatum then reaches tot and
					' the loop ends.
					Dim totDatum As Date = vanDatum.AddMonths(6)
					If totDatum > tot Then
						totDatum = tot
					End If
					Do Until vanDatum >= tot
						If log IsNot Nothing Then
							log.Info($"Get allotment from TOR {accommodatie.TorUsername} - {accommodatie.TorCode} {vanDatum} - {tot}")
						End If
						' The day count passed is the number of day boundaries between the
						' window's start and end.
						tormallotments.AddRange(tc.getAllotments(secret, a.accommodationId, vanDatum.ToString("yyyy-MM-dd"), DateDiff(DateInterval.Day, vanDatum, totDatum)))
						vanDatum = totDatum
						totDatum = vanDatum.AddMonths(6)
						If totDatum > tot Then
							totDatum = tot
						End If
					Loop
					' Only the first remote accommodation whose code matches is used.
					Exit For
				End If
			Next

			' True is returned when no remote accommodation matched or TOR returned no allotments.
			If tormallotments.Count = 0 Then
				Return True
			End If


			Dim allBeschikbaarheid As New List(Of Webservices.ReserveringenWebReference.Beschikbaarheid)
			allBeschikbaarheid.AddRange(beschikbaarheidItems)
			Dim accommodaties As List(Of Data.Models.Accommodatie)
			If accommodationController IsNot Nothing Then
				accommodaties = accommodationController.GetByTorCode(accommodatie.TorCode)
			Else
				accommodaties = ReserveringsProgramma.Controllers.AccommodatieLijstController.InstanceGet.GetByTorCode(accommodatie.TorCode)
			End If
			For Each a In accommodaties
				' This is the same merge as in BezettingBijwerkenV3, but it uses the clamped van.
				If a.ID <> accommodatie.ID Then
					If unitOfWork IsNot Nothing Then
						allBeschikbaarheid.AddRange(ReserveringsProgramma.Controllers.ReserveringLijstController.GetBeschikbaarheid(a, van, tot, unitOfWork))
					Else
						allBeschikbaarheid.AddRange(ReserveringsProgramma.Controllers.ReserveringLijstController.GetBeschikbaarheid(a, van, tot))
					End If
				End If
			Next

			' Sorteer de beschikbaarheid op datum
			allBeschikbaarheid.Sort(Function(a, b) a.Datum.CompareTo(b.Datum))

			'deze beschhikbaarheidsitems doorlopen en min aantal kamers per dag bepalen (gooi ze eerst per dag in een dictionary en vervolgens de beschikbaarheidsitems loopen)
			Dim allotments As New Dictionary(Of Date, Integer)

			For Each b In allBeschikbaarheid
				If b.Datum.Date >= van.Date Then
					If allotments.ContainsKey(b.Datum) = False Then
						allotments.Add(b.Datum, 0)
					End If
					If b.IsFout = True Then
						' Error dates end up as 0 after the Math.Max clamp below.
						allotments(b.Datum) = -1
					ElseIf b.Beschikbaar <> 2 AndAlso b.Beschikbaar <> 3 Then
						If allotments(b.Datum) >= 0 Then
							allotments(b.Datum) += 1
						End If
					End If
				End If
			Next
			'Channel Correction
			Dim rotaAllotments As New Dictionary(Of Date, Integer)
			For Each al In allotments
				rotaAllotments.Add(al.Key, channelCorrectionHelper.NewAvailability(al.Key, al.Value))
			Next

			Dim tormallotmentItems As New List(Of Business.Interfaces.Models.Allotment)
			For Each b In rotaAllotments
				' The lookup compares against the yyyy-MM-dd string TOR returned. Dates TOR has no
				' allotment for are never sent.
				Dim tormallotment = tormallotments _
						.Where(Function(i) i.date = b.Key.ToString("yyyy-MM-dd")) _
						.Take(1) _
						.FirstOrDefault
				If tormallotment IsNot Nothing AndAlso tormallotment.value IsNot Nothing Then
					' CInt throws if TOR returned a non-numeric value.
					If CInt(tormallotment.value) = Math.Max(0, b.Value) Then
						' An unchanged value is skipped only for dates before one year from today.
						' Example: TOR holds "2" and the new count is 2: a date next month is
						' skipped, while a date fourteen months ahead is resent.
						If b.Key < Date.Now.AddYears(1).Date Then
							Continue For
						End If
					End If
					' The fetched object is changed in place and then sent back, so any other
					' fields TOR returned go out unchanged.
					tormallotment.value = Math.Max(0, b.Value).ToString
					tormallotmentItems.Add(tormallotment)
				End If
			Next

			Dim result As Boolean = True
			If tormallotmentItems.Count > 0 Then
				If log IsNot Nothing Then
					log.Info($"Send allotment to TOR {accommodatie.TorUsername} - {accommodatie.TorCode}")
				End If
				If tormallotmentItems.Count > 0 Then
					' Items are sent in batches of 50, starting at indices 0, 50, 100 and so on.
					For filterIndex = 0 To tormallotmentItems.Count - 1 Step 50

						' Each batch overwrites result, so the value returned reflects the last
						' batch, where a count above zero counts as success.
						result = tc.setAllotments(secret, tormallotmentItems _
									.Skip(filterIndex) _
									.Take(50) _
									.ToList _
									.ToArray _
									) > 0
					Next
				End If
			End If

			'Afsluiten
			Return result
		End Function

	End Class

End Namespace
