' Loads, copies and cancels the reservation held in the shared varReservering field of the
' reservation management controller. Reads go through GetByID or GetByNumber on the long-lived
' _UnitOfWork with a wide include graph, and their result goes to SetReservering;
' GetCompareObjectByID loads a separate instance through a short-lived UnitOfWork. MaakKopie loads
' through its own unit of work, strips the identity, financial, payment and traveller data, then
' saves through Update and reloads through Read. MaakAnnulering only records the cancellation
' parameters in fields, moves the status and notifies observers. ProcessInformationalLines turns
' extra-cost lines that are excluded from the invoice into informational lines and reprices all
' informational lines.
Imports System.Data.Entity
Imports System.Data.SqlClient
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Z.EntityFramework.Plus
Namespace Controllers
    Partial Public Class ReserveringBeheerController
        Inherits Observable(Of Reservering, ViewUpdateArgs)
        Implements IReserveringBeheerController

#Region "Declarations"


        'Annuleringsverwerking


#End Region


        ''' <summary>
        ''' Copies the currently held reservation and points its accommodation lines at
        ''' accommodatieId. The copy replaces varReservering and is returned after a save and
        ''' reload.
        ''' </summary>
        Public Function MaakKopie(accommodatieId As Integer) As Reservering Implements IReserveringBeheerController.MaakKopie
            Dim huidigeReservering As Reservering = Nothing

            Using UoW As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' The source is read through a separate unit of work that includes its lines, and
                ' it is matched on the ID of the reservation currently held.
                huidigeReservering = UoW.Reservering.IncludeOptimizedByPath("ReserveringRegel").FirstOrDefault(Function(k) k.ID = varReservering.ID)
                huidigeReservering.Status = ReserveringStatus.Reservering
                Dim RegelsVanHuidigeReservering = huidigeReservering.ReserveringRegel
                ' Takes the lines out of the reservation's collection, so the loop below handles
                ' them one by one instead of through the parent.
                huidigeReservering.ReserveringRegel = Nothing

                ' A copy is allowed only with at most one line that is an accommodation line with
                ' an accommodation set, and with no line that has a ParentID. Either exception is
                ' thrown inside the Using, so UoW is still disposed.
                If RegelsVanHuidigeReservering.Where(Function(r) r.Accommodatie IsNot Nothing AndAlso r.RegelSoort = RegelSoort.Accommodatie).Count > 1 Then
                    Throw New Exception("Kan geen kopie maken van een reservering met meerdere regels.")
                End If
                If RegelsVanHuidigeReservering.Where(Function(r) r.ParentID IsNot Nothing).Count > 0 Then
                    Throw New Exception("Kan geen kopie maken van een reservering met subregels.")
                End If
                _UnitOfWork.Reservering.Update(huidigeReservering)

                ' Clears the key so the copy doesn't carry the source reservation's ID. The
                ' invoice, confirmation, cancellation and number fields below are cleared for the
                ' same reason.
                huidigeReservering.ID = 0

                huidigeReservering.Geblokkeerd = False

                'financieel
                huidigeReservering.JournaalpostId = Nothing
                huidigeReservering.Factuurdatum = Nothing
                huidigeReservering.Factuurnummer = Nothing
                huidigeReservering.FactuurNummerId = Nothing
                huidigeReservering.Bevestigingdatum = Nothing
                huidigeReservering.Annuleringdatum = Nothing

                huidigeReservering.Reserveringnummer = Nothing
                huidigeReservering.ReserveringNummerId = Nothing
                huidigeReservering.Betaling.Clear()
                huidigeReservering.ReserveringReiziger.Clear()

                huidigeReservering.Betaald = 0

                'pas alle regels aan
                For Each regel In RegelsVanHuidigeReservering
                    ' Each line loses its key as well, and any line that had an accommodation or
                    ' arrangement accommodation is moved to accommodatieId.
                    regel.ID = 0
                    If regel.Accommodatie IsNot Nothing Then
                        regel.Accommodatie = accommodatieId
                    End If
                    If Not (regel.ArrangementAccommodatieID Is Nothing) Then
                        regel.ArrangementAccommodatieID = accommodatieId
                    End If
                    _UnitOfWork.ReserveringRegel.Update(regel)
                Next regel
            End Using

            ' The copy must be the held reservation before Update, because Update and Read act on
            ' varReservering.
            varReservering = huidigeReservering

            Update(UpdateCheckAction.ThrowException, True, True, False)

            ' Reloads by the ID the copy carries after Update, so the returned object is the
            ' freshly loaded one.
            Read(huidigeReservering.ID)

            Return varReservering
        End Function

        ''' <summary>
        ''' The cancellation parameters are only kept in fields, with _VerwerkAnnulering set to
        ''' True, and nothing is written to the database here. A reservation that is already
        ''' cancelled or credited is left unchanged without an error.
        ''' </summary>
        Sub MaakAnnulering(datum As Date, percentageHuurAnnuleren As Decimal, cancellationLines As List(Of CancellationLine), Optional cancellationFee As Decimal? = Nothing, Optional extraKosten As ExtraKosten = Nothing, Optional reason As String = "") Implements IReserveringBeheerController.MaakAnnulering
            ' A reservation that was never saved (ID 0), or one already on a collective invoice,
            ' can't be cancelled.
            If varReservering.ID = 0 Then Throw New AnnuleringException(My.Resources.ControllerStrings.KanGeenAnnuleringMakenVanEenReserveringDie1)
            If varReservering.VerzamelFactuurID IsNot Nothing Then Throw New AnnuleringException(My.Resources.ControllerStrings.ReserveringIsAlVerwerktInEenVerzamelfactuu1)
            If varReservering.Status = ReserveringStatus.GeannuleerdeFactuur Or varReservering.Status = ReserveringStatus.GecrediteerdeFactuur Then Return
            _percentageAnnuleren = percentageHuurAnnuleren
            _AnnuleringBedrag = cancellationFee
            _AnnuleringExtraKosten = extraKosten
            _cancellationLines = cancellationLines
            _VerwerkAnnulering = True
            _cancellationreason = reason
            varReservering.Annuleringdatum = datum
            ' AanvullendeFactuur becomes GecrediteerdeFactuur and INFORMATIEF becomes
            ' GEANNULEERD_GEANNULEERD. Any other status becomes GeannuleerdeFactuur.
            If varReservering.Status = ReserveringStatus.AanvullendeFactuur Then
                varReservering.Status = ReserveringStatus.GecrediteerdeFactuur
            ElseIf varReservering.Status = ReserveringStatus.INFORMATIEF Then
                varReservering.Status = ReserveringStatus.GEANNULEERD_GEANNULEERD
            Else
                varReservering.Status = ReserveringStatus.GeannuleerdeFactuur
            End If

            ' Observers get the cancellation date and the method name so the view can update.
            Notify(varReservering, New ViewUpdateArgs(True, CrudActie.None, "MaakAnnulering()", datum))
        End Sub

        ''' <summary>
        ''' An id of 0 gives Nothing. The instance comes from a unit of work that is disposed on
        ''' return, so it stays apart from the held reservation, and its include list has no
        ''' informational lines.
        ''' </summary>
        Public Function GetCompareObjectByID(id As Integer) As Reservering Implements IReserveringBeheerController.GetCompareObjectByID
            If id = Nothing Then Return Nothing

            Using UoW As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return (From r In UoW.Reservering.IncludeOptimizedByPath("UsedPricePart").IncludeOptimizedByPath("PaymentStatusses").IncludeOptimizedByPath("FactuurNummerRecord").IncludeOptimizedByPath("ReserveringNummerRecord").IncludeOptimizedByPath("ReserveringRegel.Acties").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1")
                        Where r.ID = id
                        Select r).FirstOrDefault
            End Using
        End Function

        ''' <summary>
        ''' An id of 0 gives Nothing. Before the query, the held reservation is refreshed through
        ''' the shared unit of work, and the query runs on that same unit of work.
        ''' </summary>
        Private Function GetByID(id As Integer) As Reservering
            If id = Nothing Then Return Nothing

            If varReservering IsNot Nothing Then
                _UnitOfWork.Reservering.Refresh(varReservering)
            End If

            Return (From r In _UnitOfWork.Reservering.IncludeOptimizedByPath("InformationalReservationLines").IncludeOptimizedByPath("UsedPricePart").IncludeOptimizedByPath("PaymentStatusses").IncludeOptimizedByPath("FactuurNummerRecord").IncludeOptimizedByPath("ReserveringNummerRecord").IncludeOptimizedByPath("ReserveringRegel.Acties").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1")
                    Where r.ID = id
                    Select r).FirstOrDefault
        End Function

        ''' <summary>
        ''' A number of 0 gives Nothing. Otherwise it matches the first reservation whose
        ''' Reserveringnummer equals number.
        ''' </summary>
        Private Function GetByNumber(number As Integer) As Reservering
            If number = Nothing Then Return Nothing

            If varReservering IsNot Nothing Then
                _UnitOfWork.Reservering.Refresh(varReservering)
            End If

            Return (From r In _UnitOfWork.Reservering.IncludeOptimizedByPath("InformationalReservationLines").IncludeOptimizedByPath("UsedPricePart").IncludeOptimizedByPath("PaymentStatusses").IncludeOptimizedByPath("FactuurNummerRecord").IncludeOptimizedByPath("ReserveringNummerRecord").IncludeOptimizedByPath("ReserveringRegel.Acties").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1")
                    Where If(r.Reserveringnummer = number, False)
                    Select r).FirstOrDefault
        End Function

        ''' <summary>
        ''' Skips soft-deleted rows and uses no tracking. The result is Nothing both when no row
        ''' matches and when the first match has no number.
        ''' </summary>
        Public Function GetNumberByFreeField5(freefield As String) As Integer? Implements IReserveringBeheerController.GetNumberByFreeField5
            Return (From r In _UnitOfWork.Reservering.AsNoTracking() Where r.IsDeleted Is Nothing AndAlso r.Vrijveld5 = freefield Select r.Reserveringnummer).FirstOrDefault
        End Function

        Public Function Read(id As Integer) As ReserveringStatus Implements IReserveringBeheerController.Read
            ' Id 0 means a new reservation, so the Reservering status comes back without any
            ' loading.
            If id = 0 Then Return ReserveringStatus.Reservering

            Return SetReservering(GetByID(id))

        End Function

        ''' <summary>
        ''' Moves extra-cost lines whose cost is ExcludeFromInvoice into
        ''' InformationalReservationLines, then recomputes amount and price for every informational
        ''' line.
        ''' </summary>
        Private Sub ProcessInformationalLines()
            Dim changed As Boolean = False
            ' Walks backwards because lines are removed during the loop, and a forward index would
            ' skip the line after each removal.
            For i = varReservering.ReserveringRegel.Count - 1 To 0 Step -1
                If varReservering.ReserveringRegel(i).Extrakosten IsNot Nothing Then
                    If GetCostById(varReservering.ReserveringRegel(i).Extrakosten).ExcludeFromInvoice Then
                        ' Btw is 0, so PrijsExclusief takes the inclusive price. Percentage is the
                        ' ID of the first active percentage whose current rate is 0, and First
                        ' throws if there is none.
                        Dim line = New InformationalReservationLine With {.Datum = varReservering.ReserveringRegel(i).Datum, .Aantal = varReservering.ReserveringRegel(i).Aantal, .AantalNachten = varReservering.ReserveringRegel(i).AantalNachten, .Autoregel = varReservering.ReserveringRegel(i).Autoregel,
                            .Btw = 0, .EenheidPrijs = varReservering.ReserveringRegel(i).EenheidPrijs, .Extrakosten = varReservering.ReserveringRegel(i).Extrakosten, .HideOnPrint = False, .PrijsInclusief = varReservering.ReserveringRegel(i).PrijsInclusief,
                            .PrijsExclusief = varReservering.ReserveringRegel(i).PrijsInclusief, .Lock = False, .Omschrijving = varReservering.ReserveringRegel(i).Omschrijving, .Percentage = _activePercentages.Value.First(Function(x) x.PercentageHuidig = 0).ID,
                            .Regelnummer = varReservering.ReserveringRegel(i).Regelnummer, .RegelSoort = varReservering.ReserveringRegel(i).RegelSoort, .Reservering = varReservering.ReserveringRegel(i).Reservering}
                        changed = True
                        varReservering.InformationalReservationLines.Add(line)
                        _UnitOfWork.InformationalReservationLines.Add(line)
                        Dim regel = varReservering.ReserveringRegel(i)
                        _UnitOfWork.ReserveringRegel.Delete(regel)
                        ' Delete may already have taken the line out of the collection, so it is
                        ' removed only if it is still there.
                        If varReservering.ReserveringRegel.Contains(regel) Then
                            varReservering.ReserveringRegel.Remove(varReservering.ReserveringRegel(i))
                        End If
                    End If
                End If
            Next

            For Each line In varReservering.InformationalReservationLines
                Dim obj As ExtraKosten = Nothing

                obj = GetCostById(line.Extrakosten)

                ' The unit price falls back to 0 when no price is found for the cost.
                line.EenheidPrijs = If(BepaalPrijsVoorExtraKosten(obj, Nothing, Nothing, -1), 0)

                ' The nights come from calendar dates only. An arrival at 14:00 and a departure
                ' three days later at 10:00 gives 3, because .Date drops the time.
                line.Aantal = [Shared].ExtraCostHelper.DetermineAmount(obj.AantalCorrectie, (varReservering.Vertrekdatum.Date - varReservering.Aankomstdatum.Date).Days, varReservering.AantalPersonen, varReservering.Volwassen, varReservering.Baby, varReservering.Kind, varReservering.Jongeren, varReservering.Senior, varReservering.Huisdier, obj.PrijsSoort, obj.Leeftijdgroepen, obj.Xdagen, obj.XdagenFirstDay, obj.XdagenSecondDay)
                line.AantalNachten = 1

                'Bereken bedrag
                If GetInstellingen.PrijzenInclusiefBtw = True Then
                    line.PrijsInclusief = line.Aantal * line.EenheidPrijs
                    line.PrijsExclusief = line.PrijsInclusief / (1 + line.Btw / 100)
                Else
                    line.PrijsExclusief = line.Aantal * line.EenheidPrijs
                    line.PrijsInclusief = line.PrijsExclusief * (1 + line.Btw / 100)
                End If

            Next

            ' Totals are recalculated only when a line was moved. Repricing existing informational
            ' lines alone does not trigger BerekenTotalen.
            If changed = True Then
                BerekenTotalen()
            End If


        End Sub

        Public Function ReadByNumber(number As Integer) As ReserveringStatus Implements IReserveringBeheerController.ReadByNumber
            ' Number 0 returns the Reservering status without a lookup. Otherwise the match found
            ' by GetByNumber goes to SetReservering.
            If number = Nothing Then Return ReserveringStatus.Reservering

            Return SetReservering(GetByNumber(number))

        End Function


    End Class
End Namespace
