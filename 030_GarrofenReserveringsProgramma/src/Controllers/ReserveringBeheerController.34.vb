' Deletes a reservation after checking permission and invoice rules, then frees its rooms and
' refreshes prices on outside booking channels. DeleteAsync works on the loaded varReservering. It
' compares that record with a fresh copy from the list controller, and re-checks any source
' reservation through a second controller. After the first commit, the DisableChannelsForDelete
' and DisableNotify flags decide which follow-up work runs.
Imports System.ServiceModel
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Controllers
Imports Garrofen.Business.Interfaces.EventArgs
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared

Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController, IDisposable


        Public Async Function DeleteAsync() As Task Implements IReserveringBeheerController.DeleteAsync

            Dim reden As String = String.Empty

            ' An ID of 0 marks a reservation that was never saved. It returns quietly without
            ' checking rights or changing anything.
            If varReservering.ID = 0 Then Exit Function

            If Not GebruikerBeheerController.ActieToegestaan("Planbord.Reserveringen.Verwijderen") Then Throw New DeleteFactuurException("U heeft geen rechten om reserveringen te verwijderen.")

            Dim oudeReservering As Reservering = Nothing

            ' This fetches the stored version with its lines, so that lines changed in memory but
            ' not yet saved still get their rooms freed below.
            If varReservering.ID > 0 AndAlso Not String.IsNullOrWhiteSpace(DatabaseController.ConnectionStringEF) Then
                oudeReservering = Await ReserveringLijstController.FetchByIDAsync(varReservering.ID, "ReserveringRegel")
            End If

            ' MagFactuurVerwijderen receives reden, and reden becomes the exception message when
            ' deletion is refused.
            If Not MagFactuurVerwijderen(varReservering, reden) Then Throw New DeleteFactuurException(reden)

            ' The source reservation ID is captured before the record is marked deleted and
            ' removed.
            Dim basisreservering As Integer? = varReservering.BronReserveringID

            varReservering.IsDeleted = Date.Now
            If varReservering.Factuurnummer IsNot Nothing Then
                InstellingenBeheerController.Reset()
                InstellingenBeheerController.InstanceGet.WijzigVolgendFactuurnummer(varReservering.Factuurnummer.Value)
                InstellingenBeheerController.InstanceGet.Update()
                ' A stored invoice number is negated, so 1042 becomes -1042. Before that, the
                ' number goes to the settings controller as the next invoice number and is saved.
                varReservering.Factuurnummer = Convert.ToInt32(-CDec(varReservering.Factuurnummer.Value))
            End If

            If basisreservering IsNot Nothing Then
                ' A separate, disposed controller reloads the source reservation and runs
                ' UpdateAsync with the status-to-error check action.
                Using controller As New ReserveringBeheerController
                    Await controller.ReadAsync(basisreservering.Value)
                    If controller.Reservering IsNot Nothing Then Await controller.UpdateAsync(UpdateCheckAction.StatusNaarFout, False, True, False)
                End Using
            End If

            _UnitOfWork.Reservering.Delete(Me.varReservering)
            Await _UnitOfWork.CommitAsync()

            ' When set, this returns after the commit and skips the availability update, cache
            ' removal, notifications, per-line channel updates and the second commit.
            If DisableChannelsForDelete Then Exit Function

            Await UpdateAvailabilityAsync()

            ReserveringLijstController.RemoveReserveringFromCache(varReservering.ID)

            If Not DisableNotify Then

                Notify(Me.varReservering, New ViewUpdateArgs(True, CrudActie.None, "Delete()", varReservering.ID))

                Dim r As Reservering = Await GetByIDAsync(varReservering.ID)
                For Each lijstItem As ReserveringLijstItem In ReserveringLijstItem.ConvertToLijstItems(r)
                    ReserveringLijstController.InstanceGet.Notify(lijstItem, CrudActie.Delete)
                Next

            End If

            ' The list holds both current and stored lines, so a line present in both is sent to
            ' the channels twice.
            Dim l As List(Of ReserveringRegel) = New List(Of ReserveringRegel)
            l.AddRange(Me.varReservering.ReserveringRegel)
            If oudeReservering IsNot Nothing Then l.AddRange(oudeReservering.ReserveringRegel)

            For Each regel As ReserveringRegel In l

                'kamer vrij geven
                If regel.Accommodatie IsNot Nothing AndAlso regel.RegelSoort <> RegelSoort.SchoonmaakKosten Then
                    ' Lines without their own dates fall back to the reservation's arrival and
                    ' departure dates. Cleaning-cost lines and lines without accommodation are
                    ' skipped.
                    Await _UpdateChannels.UpdateAvailabilityAsync(regel.KostenVanaf.GetValueOrDefault(varReservering.Aankomstdatum), regel.KostenTotEnMet.GetValueOrDefault(varReservering.Vertrekdatum), regel.Accommodatie.Value, varReservering.Reserveringnummer.GetValueOrDefault, UpdateType.Reservation)

                    'prices updaten
                    If LicentiecodeController.IsModuleActive(GarrofenModule.Tor) Then
                        ' Travelbase prices are pushed only when the Tor module is licensed, while
                        ' Booking.com prices are pushed for every qualifying line.
                        Await _UpdateChannels.UpdatePrices(regel.KostenVanaf.GetValueOrDefault(varReservering.Aankomstdatum), regel.KostenTotEnMet.GetValueOrDefault(varReservering.Vertrekdatum), regel.Accommodatie.Value, varReservering.Reserveringnummer.GetValueOrDefault, {Channel.Travelbase})
                    End If

                    Await _UpdateChannels.UpdatePrices(regel.KostenVanaf.GetValueOrDefault(varReservering.Aankomstdatum), regel.KostenTotEnMet.GetValueOrDefault(varReservering.Vertrekdatum), regel.Accommodatie.Value, varReservering.Reserveringnummer.GetValueOrDefault, {Channel.BookingCom})

                End If
            Next

            Await _UnitOfWork.CommitAsync()

        End Function

        Private Async Function UpdateChannels() As Task
            ' Sends this reservation's ID to the AtLeisure channel as a reservation update.
            Await _UpdateChannels.UpdateReservation({Channel.AtLeisure}, varReservering.ID)
        End Function
    End Class

End Namespace
