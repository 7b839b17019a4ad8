' Writes audit records to the Audit table through a UnitOfWork and reads them back with their
' timestamps shifted into the configured display time zone. Each record stores compressed before
' and after snapshots, the acting user, the machine account, the application version and the id of
' the time zone it was recorded in. The synchronous and asynchronous writers fill the record with
' identical logic, and both readers repeat the same conversion steps. Every call opens and
' disposes its own UnitOfWork; the only state shared between calls is CurrentUser and the online
' settings instance.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Z.EntityFramework.Plus
Namespace Controllers

    Public Class AuditBeheerController

        ''' <summary>
        ''' If CurrentUser is Nothing, the user is forced to 1 whatever was passed, which also keeps
        ''' the CurrentUser.ID lookup below from failing. Otherwise a positive user wins and zero
        ''' falls back to the current user's ID.
        ''' </summary>
        Public Shared Sub AddAuditRecord(ByVal actie As CrudActie, ByVal type As BusinessType, ByVal objectVoor As String, ByVal objectNa As String, ByVal id As Integer, Optional ByVal info As String = "", Optional ByVal user As Integer = 0, Optional ByVal timeZone As TimeZoneInfo = Nothing)

            If GebruikerBeheerController.CurrentUser Is Nothing Then user = 1 'installatieprocedure

            Dim a As New Data.Models.Audit
            a.Actie = actie
            ' The local wall-clock time is stored, not UTC, so readers rely on the TimeZone column
            ' to rebuild its offset.
            a.Datum = DateTime.Now
            a.Gebruiker = If(user > 0, user, GebruikerBeheerController.CurrentUser.ID)
            a.ObjectType = type
            a.ObjectVoor = CompressString.StringCompressor.CompressString(objectVoor)
            a.ObjectNa = CompressString.StringCompressor.CompressString(objectNa)
            a.ObjectID = id
            a.Info = $"{info} ({Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString(3)})"
            a.TimeZone = If(timeZone Is Nothing, OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.TijdZone, timeZone.Id)
            a.Computer = $"{Environment.UserDomainName}_{Environment.UserName}"

            ' This catches a current user whose ID is 0.
            If a.Gebruiker = 0 Then a.Gebruiker = 1 'installatieprocedure
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                uow.Audit.Add(a)
                uow.Commit()
            End Using

        End Sub

        ''' <summary>
        ''' Returns new detached Audit objects holding only Gebruiker1, Info, Datum, ID and
        ''' TimeZone, so snapshots and action are not loaded.
        ''' </summary>
        Public Shared Function GetAuditRecords(ByVal type As BusinessType, ByVal id As Integer) As List(Of Data.Models.Audit)

            Dim tz As String
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)

                'Converteer de datum naar de target timezone

                tz = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.TijdZone
                If tz Is Nothing Then tz = "W. Europe Standard Time"

                ' If the configured id is unknown, FindSystemTimeZoneById throws, the empty Catch
                ' swallows it, and the machine's local zone is used.
                Dim tzTo As TimeZoneInfo = TimeZoneInfo.Local
                Try
                    tzTo = TimeZoneInfo.FindSystemTimeZoneById(tz)
                Catch
                End Try

                ' ToList materializes the projection, so the time zone conversion in the next
                ' Select runs in memory and not in the database query.
                Dim result = (From a In uow.Audit.IncludeOptimizedByPath("Gebruiker1")
                             Where a.ObjectType = type And a.ObjectID = id).
                    Select(Function(a) New With {.Info = a.Info, .Gebruiker1 = a.Gebruiker1, .Datum = a.Datum, .ID = a.ID, .TimeZone = a.TimeZone}).
                    ToList.
                    Select(Function(ad)
                               Dim tzFrom As TimeZoneInfo = TimeZoneInfo.Local
                               Try
                                   ' A record without a stored zone is read as being in the
                                   ' display zone, which leaves its time unchanged.
                                   tzFrom = TimeZoneInfo.FindSystemTimeZoneById(If(String.IsNullOrWhiteSpace(ad.TimeZone), tz, ad.TimeZone))
                               Catch
                               End Try

                               ' For example, 14:00 recorded in W. Europe Standard Time in summer
                               ' gets +02:00; converted to the zone "UTC" this becomes 12:00.
                               Dim utcOffset As TimeSpan = tzFrom.GetUtcOffset(ad.Datum)
                               Dim tempDatum As DateTimeOffset = New DateTimeOffset(ad.Datum, utcOffset)
                               ad.Datum = TimeZoneInfo.ConvertTime(tempDatum, tzTo).DateTime
                               Return New Audit With {.Gebruiker1 = ad.Gebruiker1, .Info = ad.Info, .Datum = ad.Datum, .ID = ad.ID, .TimeZone = ad.TimeZone}
                           End Function).ToList

                Return result
            End Using

        End Function

        ''' <summary>
        ''' Returns the full entity including the compressed snapshots, or Nothing if no record has
        ''' this ID; only its in-memory Datum is converted.
        ''' </summary>
        Public Shared Function GetAuditRecord(ByVal id As Integer) As Data.Models.Audit

            Dim tz As String
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)

                'Converteer de datum naar de target timezone

                tz = OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.TijdZone
                If tz Is Nothing Then tz = "W. Europe Standard Time"

                Dim tzTo As TimeZoneInfo = TimeZoneInfo.Local
                Try
                    tzTo = TimeZoneInfo.FindSystemTimeZoneById(tz)
                Catch
                End Try

                Dim result As Data.Models.Audit = (From a In uow.Audit.IncludeOptimizedByPath("Gebruiker1")
                                              Where a.ID = id).
                        FirstOrDefault

                If result Is Nothing Then Return Nothing

                Dim tzFrom As TimeZoneInfo = TimeZoneInfo.Local
                Try
                    tzFrom = TimeZoneInfo.FindSystemTimeZoneById(If(String.IsNullOrWhiteSpace(result.TimeZone), tz, result.TimeZone))
                Catch
                End Try
                Dim utcOffset As TimeSpan = tzFrom.GetUtcOffset(result.Datum)
                Dim tempDatum As DateTimeOffset = New DateTimeOffset(result.Datum, utcOffset)
                result.Datum = TimeZoneInfo.ConvertTime(tempDatum, tzTo).DateTime
                Return result

            End Using

        End Function

        ''' <summary>
        ''' Mirrors AddAuditRecord and differs only in awaiting CommitAsync, so any change to how a
        ''' record is filled must be made in both methods.
        ''' </summary>
        Public Shared Async Function AddAuditRecordAsync(ByVal actie As CrudActie, ByVal type As BusinessType, ByVal objectVoor As String, ByVal objectNa As String, ByVal id As Integer, Optional ByVal info As String = "", Optional ByVal user As Integer = 0, Optional ByVal timeZone As TimeZoneInfo = Nothing) As Task

            If GebruikerBeheerController.CurrentUser Is Nothing Then user = 1 'installatieprocedure

            Dim a As New Data.Models.Audit
            a.Actie = actie
            a.Datum = DateTime.Now
            a.Gebruiker = If(user > 0, user, GebruikerBeheerController.CurrentUser.ID)
            a.ObjectType = type
            a.ObjectVoor = CompressString.StringCompressor.CompressString(objectVoor)
            a.ObjectNa = CompressString.StringCompressor.CompressString(objectNa)
            a.ObjectID = id
            a.Info = $"{info} ({Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString(3)})"
            a.TimeZone = If(timeZone Is Nothing, OnlineInstellingenBeheerController.InstanceGet.GetObservableObject.TijdZone, timeZone.Id)
            a.Computer = $"{Environment.UserDomainName}_{Environment.UserName}"

            If a.Gebruiker = 0 Then a.Gebruiker = 1 'installatieprocedure
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                uow.Audit.Add(a)
                Await uow.CommitAsync
            End Using

        End Function

    End Class

End Namespace
