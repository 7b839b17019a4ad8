' Maintains accommodations: shared routines change a header color or add, change or remove a
' blocking period, while instance routines edit the one accommodation this controller holds. Each
' blocking routine first checks the user's right, saves through its own unit of work and commits.
' Only after the commit does it write an audit record, push the accommodation to the channels,
' recompute availability over the blocked range and notify the accommodation list. The instance
' setters only change the in-memory entity and tell observers which field changed; Delete is the
' instance routine that commits, through the shared _UnitOfWork.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Unity

Namespace Controllers

    Partial Public Class AccommodatieBeheerController
        Inherits Observable(Of Accommodatie, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' Uses the caller's unit of work when one is passed, otherwise opens its own; a Nothing
        ''' color clears the stored header color.
        ''' </summary>
        Public Shared Sub UpdateColorHeader(id As Integer, color? As Integer, Optional unitOfWork As IUnitOfWork = Nothing)
            ' Records whether this method created the unit of work, so it disposes only a unit of
            ' work it owns and never one the caller still needs.
            Dim disposeNeeded As Boolean
            If unitOfWork Is Nothing Then
                unitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                disposeNeeded = True
            End If
            Try
                Dim sst = unitOfWork.Accommodatie.FindWhere(Function(a) a.ID = id).SingleOrDefault
                sst.ColorHeader = color
                unitOfWork.Accommodatie.Update(sst)
                unitOfWork.Commit()
                ' The list is notified only when ConnectionString is filled in; this test reads
                ' ConnectionString, not the ConnectionStringEF used to open the unit of work.
                If Not String.IsNullOrWhiteSpace(DatabaseController.ConnectionString) Then
                    AccommodatieLijstController.InstanceGet().Notify(GetAccommodatie(id), CrudActie.Update)
                End If
            Catch ex As Exception

            Finally
                ' Runs in Finally, so a unit of work created here is disposed even when the update
                ' throws.
                If disposeNeeded Then
                    unitOfWork.Dispose()
                End If
            End Try
        End Sub

        Public Shared Sub ChangeBlokkeringAndNotify(blokkering As AccommodatieBlokkering)
            ' The rights check sits outside the Try, so a denied user gets this exception at the
            ' caller.
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Blokkeren") Then Throw New Exception("U heeft geen rechten om een blokkering te wijzigen")
            ' Swaps the dates so Vanaf is never after TotEnMet: Vanaf the 10th and TotEnMet the
            ' 3rd become the 3rd to the 10th before anything is stored.
            If blokkering.TotEnMet < blokkering.Vanaf Then
                Dim ouder As Date = blokkering.TotEnMet
                blokkering.TotEnMet = blokkering.Vanaf
                blokkering.Vanaf = ouder
            End If

            Dim accoId = blokkering.Accommodatie
            Try
                Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                    uow.AccommodatieBlokkering.Update(blokkering)
                    ' The accommodation is loaded and marked updated so that it is saved in the
                    ' same commit as the changed blocking.
                    Dim domainAccommodatie = uow.Accommodatie.FindById(accoId)
                    uow.Accommodatie.Update(domainAccommodatie)
                    uow.Commit()
                End Using
                ' The audit record stores the blocking's debug text and is written only after the
                ' commit succeeded.
                AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Accommodaties, "", ObjectExtensions.ToDebugString(blokkering), accoId, $"Blokkering gewijzigd", 0, Nothing)

                ' The helper is resolved from the Unity root container and disposed by Using;
                ' RunSync blocks until the asynchronous channel update finishes.
                Using updateChannelsHelper = Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    AsyncHelpers.RunSync(Function() updateChannelsHelper.UpdateChannelForAccommodatie(accoId))
                End Using

                Using priceController = Container.RootContainer.Resolve(Of IPriceController)()
                    ' The end passed is TotEnMet plus one day, so the last blocked day falls
                    ' inside the range: a blocking from the 3rd to the 10th recomputes the 3rd up
                    ' to the 11th.
                    priceController.UpdateAvailability(accoId, blokkering.Vanaf, blokkering.TotEnMet.AddDays(1))
                End Using
                ' The list gets a freshly loaded copy of the accommodation rather than the entity
                ' from the closed unit of work.
                AccommodatieLijstController.InstanceGet().Notify(GetAccommodatie(accoId), CrudActie.Update)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Follows the same steps as ChangeBlokkeringAndNotify, but deletes the blocking and does
        ''' not reorder its dates, so the availability range uses the stored Vanaf and TotEnMet.
        ''' </summary>
        Public Shared Sub RemoveBlokkeringAndNotify(blokkering As AccommodatieBlokkering)
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Blokkeren") Then Throw New Exception("U heeft geen rechten om een blokkering te verwijderen")
            Dim accoId = blokkering.Accommodatie
            Try
                Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                    uow.AccommodatieBlokkering.Delete(blokkering)
                    Dim domainAccommodatie = uow.Accommodatie.FindById(accoId)
                    uow.Accommodatie.Update(domainAccommodatie)
                    uow.Commit()
                End Using
                AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Accommodaties, "", ObjectExtensions.ToDebugString(blokkering), accoId, $"Blokkering verwijderd", 0, Nothing)

                Using updateChannelsHelper = Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    AsyncHelpers.RunSync(Function() updateChannelsHelper.UpdateChannelForAccommodatie(accoId))
                End Using

                Using priceController = Container.RootContainer.Resolve(Of IPriceController)()
                    priceController.UpdateAvailability(accoId, blokkering.Vanaf, blokkering.TotEnMet.AddDays(1))

                End Using
                AccommodatieLijstController.InstanceGet().Notify(GetAccommodatie(accoId), CrudActie.Update)
            Catch ex As Exception
            End Try
        End Sub

        Public Shared Sub AddBlokkering(accommodatieId As Integer, vanaf As Date, totEnMet As Date, reden As String, notify As Boolean)
            Try
                ' Here the rights check is inside the Try, so its exception goes to the Catch
                ' below instead of reaching the caller.
                If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Blokkeren") Then Throw New Exception("U heeft geen rechten om een blokkering toe te voegen")
                If totEnMet < vanaf Then
                    Dim ouder As Date = totEnMet
                    totEnMet = vanaf
                    vanaf = ouder
                End If
                ' Both dates are cut to midnight, so the duplicate check and the later hour
                ' offsets start from whole days.
                vanaf = vanaf.Date
                totEnMet = totEnMet.Date
                Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)
                    ' Reads only the first settings row, without tracking, for the time-blocking
                    ' switch and the default arrival and departure times.
                    Dim naam = uow.Instelling.AsNoTracking.Select(Function(i) New With {.BlokkeringenOpTijd = i.BlokkeringenOpTijd, .Aankomsttijd = i.Aankomsttijd, .Vertrektijd = i.Vertrektijd}).FirstOrDefault

                    ' With time-based blockings a single day is stretched to two: the 4th to the
                    ' 4th becomes the 4th to the 5th, so an arrival time on the first day and a
                    ' departure time on the next can both be applied.
                    If naam.BlokkeringenOpTijd AndAlso vanaf.Date = totEnMet.Date Then
                        totEnMet = totEnMet.AddDays(1)
                    End If

                    ' Leaves without any change when this accommodation already has a blocking
                    ' with exactly these dates; the comparison uses the midnight values, before
                    ' arrival and departure times are added below.
                    Dim bestaandeBlokkeringVanaf = uow.AccommodatieBlokkering.AsNoTracking().Any(Function(b) b.Vanaf = vanaf AndAlso totEnMet = b.TotEnMet AndAlso b.Accommodatie = accommodatieId)
                    If bestaandeBlokkeringVanaf Then
                        Exit Sub
                    End If
                    Dim dac = uow.Accommodatie.FindById(accommodatieId)
                    If naam.BlokkeringenOpTijd Then
                        With naam
                            ' The accommodation's own time wins, then the setting's time, and a
                            ' missing value gives 0 hours and 0 minutes.
                            Dim van = dac.Aankomsttijd.GetValueOrDefault(.Aankomsttijd.GetValueOrDefault)
                            Dim tot = dac.Vertrektijd.GetValueOrDefault(.Vertrektijd.GetValueOrDefault)
                            ' With arrival 15:00 and departure 10:00, the 4th to the 5th becomes
                            ' the 4th at 15:00 up to the 5th at 10:00.
                            vanaf = vanaf.AddHours(van.Hour).AddMinutes(van.Minute)
                            totEnMet = totEnMet.AddHours(tot.Hour).AddMinutes(tot.Minute)
                        End With
                    End If
                    ' MetTijd stores whether times were added, and CreatedBy stores the name of
                    ' the user who is logged in.
                    Dim dtb As New AccommodatieBlokkering With {.Accommodatie = accommodatieId, .Vanaf = vanaf, .TotEnMet = totEnMet, .Reden = reden, .MetTijd = naam.BlokkeringenOpTijd, .CreatedBy = GebruikerBeheerController.CurrentUser.Naam}
                    uow.AccommodatieBlokkering.Add(dtb)
                    ' Marking the accommodation updated saves it together with the new blocking in
                    ' one commit.
                    uow.Accommodatie.Update(dac)
                    uow.Commit()
                    AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Accommodaties, "", ObjectExtensions.ToDebugString(dtb), accommodatieId, $"Blokkering toegevoegd", 0, Nothing)
                End Using

                Using updateChannelsHelper = Container.RootContainer.Resolve(Of IUpdateChannelsHelper)()
                    AsyncHelpers.RunSync(Function() updateChannelsHelper.UpdateChannelForAccommodatie(accommodatieId))
                End Using

                Using priceController = Container.RootContainer.Resolve(Of IPriceController)()
                    ' The possibly time-shifted dates are used, and the extra day keeps the last
                    ' blocked day inside the recomputed range.
                    priceController.UpdateAvailability(accommodatieId, vanaf, totEnMet.AddDays(1))
                End Using
                ' The list refresh runs only when notify is True; the blocking, channels and
                ' availability are updated either way.
                If notify Then
                    AccommodatieLijstController.InstanceGet().Notify(GetAccommodatie(accommodatieId), CrudActie.Update)
                End If
            Catch ex As Exception
            End Try
        End Sub

        Public Function GetJarenVoorAccommodaties() As List(Of KortingJaar)
            ' Returns a new list of the held accommodation's discount years in ascending Jaar
            ' order; the identity Select changes no item.
            Return Accommomodatie.KortingJaar.OrderBy(Function(j) j.Jaar).Select(Function(j) j).ToList
        End Function

        Public Sub Delete()
            ' The right is checked before anything is deleted or committed.
            If Not GebruikerBeheerController.ActieToegestaan("Stamgegevens.Accommodaties.Verwijderen") Then Throw New Exception("U heeft geen rechten om accommodaties te verwijderen.")

            _UnitOfWork.Accommodatie.Delete(Accommomodatie)
            _UnitOfWork.Commit()
            ' Own observers receive Nothing with a Delete action first; the list then gets the
            ' removed entity, which this controller still holds.
            Notify(Nothing, New ViewUpdateArgs(True, CrudActie.Delete, "Delete", ""))
            AccommodatieLijstController.InstanceGet().Notify(Accommomodatie,CrudActie.Delete)
        End Sub
        ''' <summary>
        ''' Like the other Wijzig setters, this changes only the held entity without committing, and
        ''' passes observers the method name as a key with the new value; Nothing clears the VAT
        ''' rate.
        ''' </summary>
        Public Sub WijzigBtwTariefAccommodatie(Optional id As Integer? = Nothing)
            Accommomodatie.BtwTarief = id
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigBtwTariefAccommodatie", id))
        End Sub

        Public Sub WijzigCode(Optional code As Integer? = Nothing)
            Accommomodatie.Code = code
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigCode", code))
        End Sub

        Public Sub WijzigCubilisId(id As String)
            Accommomodatie.CubilisId = id
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigCubilisId", id))
        End Sub

        Public Sub WijzigWebhoteliersCode(id As String)
            Accommomodatie.WebhotelierCode = id
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigWebhoteliersCode", id))
        End Sub

        Public Sub WijzigChannelManagerRateCode(id As String)
            Accommomodatie.ChannelManagerRateCode = id
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigChannelManagerRateCode", id))
        End Sub

        Public Sub WijzigEigenaar(eigenaar? As Integer)
            Accommomodatie.Eigenaar = eigenaar
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigEigenaar", eigenaar))
        End Sub

        Public Sub WijzigLegionellaApiKey(apiKey As String)
            Accommomodatie.LegionellaApiKey = apiKey
            ' This setter and the next pass GetObservableObject() instead of Accommomodatie, and
            ' their key strings end in "()".
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "WijzigLegionellaApiKey()", apiKey))
        End Sub

        Public Sub WijzigLegionellaLocationId(locationId As Integer)
            Accommomodatie.LegionellaLocationID = locationId
            Notify(GetObservableObject(), New ViewUpdateArgs(False, CrudActie.None, "WijzigLegionellaLocationId()", locationId))
        End Sub
        Public Sub WijzigSyncWithChannelmanager(checked As Boolean)
            Accommomodatie.SyncWithChannelManager = checked
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigSyncWithChannelmanager", checked))
        End Sub

        Public Sub WijzigOmzetTonen(checked As Boolean)
            Accommomodatie.OmzetEigenaarTonen = checked
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmzetTonen", checked))
        End Sub

        Public Sub WijzigAfrekenenUitPoule(checked As Boolean)
            Accommomodatie.AfrekenenUitPoule = checked
            ' The key sent is "WijzigOmzetUitPoule", not the method name, so observers must match
            ' on that string.
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigOmzetUitPoule", checked))
        End Sub

        Public Sub WijzigGrootboekrekening(grootboek As Integer)
            Accommomodatie.Grootboekrekening = grootboek
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigGrootboekrekening", grootboek))
        End Sub

        Public Sub WijzigHuisdierenMax(editValue As Integer)
            Accommomodatie.AantalHuisdieren = editValue
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigHuisdierenMax", editValue))
        End Sub

        Public Sub WijzigGeoCode(text As String)
            Accommomodatie.GeoCode = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigGeoCode", text))
        End Sub

        Public Sub WijzigSpecificatieCode(text As String)
            Accommomodatie.SpecificatieCode = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigSpecificatieCode", text))
        End Sub

        Public Sub WijzigVrijveld1(text As String)
            Accommomodatie.VrijVeld1 = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld1", text))
        End Sub

        Public Sub WijzigVrijveld2(text As String)
            Accommomodatie.VrijVeld2 = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld2", text))
        End Sub

        Public Sub WijzigVrijveld3(text As String)
            Accommomodatie.VrijVeld3 = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld3", text))
        End Sub

        Public Sub WijzigVrijveld4(text As String)
            Accommomodatie.VrijVeld4 = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld4", text))
        End Sub

        Public Sub WijzigVrijveld5(text As String)
            Accommomodatie.VrijVeld5 = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigVrijveld5", text))
        End Sub

        Public Sub WijzigLocatie(text As String)
            Accommomodatie.Locatie = text
            Notify(Accommomodatie, New ViewUpdateArgs(False, CrudActie.None, "WijzigLocatie", text))
        End Sub

        Private Sub InitEindafrekeningRegel(regel As AccommodatieEigenaarRegel)
            ' Works only when the accommodation has an owner and the line is not yet marked
            ' Initialised.
            If Accommomodatie.Eigenaar.HasValue AndAlso Not regel.Initialised Then
                ' Reads the owner customer's Provisie; a missing customer or an empty Provisie
                ' both give 0.
                Dim percentage = _UnitOfWork.Klant.FindWhere(Function(k) k.ID = Accommomodatie.Eigenaar.Value).Select(Function(k) k.Provisie).FirstOrDefault.GetValueOrDefault
                regel = SetBtwPercentage(regel)
                ' A percentage already on the line is kept: 10 stays 10, while 0 takes the owner's
                ' value, e.g. 15.
                regel.ProvisiePercentage = If(regel.ProvisiePercentage = 0, percentage, regel.ProvisiePercentage)
                ' An unset date becomes the current date and time.
                regel.Datum = If(regel.Datum = Nothing, Date.Now, regel.Datum)
                regel.Initialised = False
            End If
        End Sub
    End Class
End Namespace
