' Builds and edits a collective invoice, which is a Reservering record with status Verzamelfactuur
' that bundles other reservations, and tells observing views about each change. Editing of the
' invoice record itself is handed to an owned ReserveringBeheerController. The bundled
' reservations are kept in an in-memory list that Read fills, Create and WijzigKlant clear, and
' AddReservations and RemoveReservations change. Each add or remove rebuilds the invoice lines
' from that list. Nothing reaches the database until Update, which saves the invoice and then
' links or releases reservations in one commit. A usual sequence is Create or Read, then edits,
' then Update.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Z.EntityFramework.Plus
Namespace Controllers
    Public Class VerzamelfactuurController
        Inherits Observable(Of Garrofen.Data.Models.Reservering, ViewUpdateArgs)
        Implements IDisposable

        ''' <summary>
        ''' Owns the inner controller that holds the invoice record. It is disposed together with
        ''' this controller.
        ''' </summary>
        Private _reserveringBeheerController As New ReserveringBeheerController
        ''' <summary>
        ''' Reservations meant to be on the invoice. The database links change only when Update
        ''' runs.
        ''' </summary>
        Private _reserveringen As New List(Of Garrofen.Data.Models.Reservering)

        Public ReadOnly Property Factuur As Garrofen.Data.Models.Reservering
            Get
                Return _reserveringBeheerController.Reservering
            End Get
        End Property

        Public ReadOnly Property Reserveringen As List(Of Garrofen.Data.Models.Reservering)
            Get
                Return _reserveringen
            End Get
        End Property

        Public Sub Create()

            _reserveringBeheerController.Create()
            ' The invoice date is set here and then set again to today's date without time, after
            ' the status is set.
            _reserveringBeheerController.MaakFactuur(DateTime.Now)
            _reserveringBeheerController.WijzigDatum(DateTime.Now)
            _reserveringBeheerController.Reservering.Status = ReserveringStatus.Verzamelfactuur
            _reserveringBeheerController.Reservering.Factuurdatum = DateTime.Now.Date
            ' A new invoice starts with no bundled reservations.
            _reserveringen.Clear()
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.Create, "Create", Nothing))
        End Sub
        Public Function GetReserveringen() As List(Of Garrofen.Data.Models.Reservering)
            ' A deferred query over the IDs only. It is evaluated against whatever the list holds
            ' when the database query runs.
            Dim reserveringIds = (From r In _reserveringen Select r.ID)
            Using db As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Reloads the listed reservations with their lines, customer and travellers
                ' included, so the result comes from the database and not from the in-memory
                ' objects. An empty list gives an empty result.
                Return (From r In db.Reservering.IncludeOptimizedByPath("ReserveringRegel").IncludeOptimizedByPath("Klant").IncludeOptimizedByPath("ReserveringReiziger") Where reserveringIds.Contains(r.ID)).ToList
            End Using
        End Function
        Public Sub Read(ByVal factuurId As Integer)
            _reserveringBeheerController.Read(factuurId)
            Dim reserveringen As New List(Of Garrofen.Data.Models.Reservering)
            Using db As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Only reservations that are not soft-deleted and have status Factuur count as
                ' linked. A reservation in any other state stays out of the list, even if its
                ' VerzamelFactuurID points at this invoice.
                reserveringen = (From r In db.Reservering.FindAll Where r.VerzamelFactuurID = factuurId AndAlso r.IsDeleted Is Nothing AndAlso r.Status = ReserveringStatus.Factuur).ToList
            End Using

            ' The whole list is replaced, so any earlier unsaved additions are dropped.
            _reserveringen = reserveringen
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "Read", factuurId))
        End Sub
        Public Sub Update()
            Dim bewerkteReserveringen As New List(Of Garrofen.Data.Models.Reservering)
            Dim factuurID As Integer
            Dim geselecteerdeReserveringIds = (From r In _reserveringen Select r.ID)
            With _reserveringBeheerController
                ' The invoice is saved first, and its ID is read after that, so the ID can be
                ' written onto the linked reservations below.
                .Update(UpdateCheckAction.ThrowException, False, True, False)
                factuurID = .Reservering.ID
                bewerkteReserveringen.Add(.Reservering)
            End With
            Using db As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Reservations still linked to this invoice but no longer in the list are
                ' released. They go back to Bevestiging if they have a confirmation date, otherwise
                ' to Reservering.
                Dim huidigeVerzamelfactuurReserveringen = From r In db.Reservering.IncludeOptimizedByPath("ReserveringRegel") Where r.VerzamelFactuurID = factuurID AndAlso Not geselecteerdeReserveringIds.Contains(r.ID)
                ' A reservation that was dropped from the list loses its link and goes back to
                ' Bevestiging or Reservering, depending on its confirmation date.
                For Each res In huidigeVerzamelfactuurReserveringen
                    res.VerzamelFactuurID = Nothing
                    If res.Bevestigingdatum IsNot Nothing Then
                        res.Status = ReserveringStatus.Bevestiging
                    Else
                        res.Status = ReserveringStatus.Reservering
                    End If
                    db.Reservering.Update(res)
                    bewerkteReserveringen.Add(res)
                Next
                For Each res In Me.Reserveringen
                    ' First throws if a listed reservation no longer exists in the database, and
                    ' the commit is then never reached.
                    Dim reser = (From r In db.Reservering.IncludeOptimizedByPath("ReserveringRegel") Where r.ID = res.ID).First
                    reser.VerzamelFactuurID = factuurID
                    reser.Status = ReserveringStatus.Factuur
                    ' A linked reservation is marked Factuur and blocked.
                    reser.Geblokkeerd = True
                    db.Reservering.Update(reser)
                    bewerkteReserveringen.Add(reser)
                Next
                ' One commit saves every link and release together.
                db.Commit()
            End Using
            ' Views are notified only after the commit: this controller's views of the saved
            ' invoice, the reservation lists once per edited reservation, the invoice included.
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.Update, "Update", ""))
            ' The list includes the invoice itself, so the reservation lists refresh its row as
            ' well.
            For Each res In bewerkteReserveringen
                For Each r In ReserveringLijstItem.ConvertToLijstItems(res)
                    ReserveringLijstController.InstanceGet.Notify(r, CrudActie.Update)
                Next
            Next
        End Sub
        Public Sub Delete()
            ' Emptying the list and recalculating leaves only the header line. Update then
            ' releases every reservation that was linked.
            _reserveringen.Clear()

            ' Try To Calculate Best Reservering, so deleted reservering is deleted from factuur!
            RegelsHerberekenen()

            Update()
        End Sub
        ''' <summary>
        ''' Rebuilds the invoice lines from the listed reservations, one line per VAT percentage.
        ''' For example, lines at 21% for 100 and 9% for 50 on one reservation, plus 21% for 40 on
        ''' another, give a header line, a 21% line of 1 × 140 and a 9% line of 1 × 50. Lines that
        ''' have sub-lines or are hidden on print are skipped.
        ''' </summary>
        Private Sub RegelsHerberekenen()

            Dim i As Integer
            ' Picks whether prices including or excluding VAT are summed, following the global
            ' setting.
            Dim exclusiefTotaalInclusief As Boolean = InstellingenBeheerController.InstanceGet.GetObservableObject.PrijzenInclusiefBtw

            ' Nullable, so one reservation without a provision makes the sum Nothing. The later
            ' greater-than-zero check is then not true, and no provision is set.
            Dim provisieTotaalBedrag As Nullable(Of Decimal) = 0
            Dim touroperatorProvisieTotaalBedrag As Decimal
            Dim btwPercentages As New Dictionary(Of Integer, Decimal)

            ' first: Remove all related Regels
            _reserveringBeheerController.RemoveReserveringRegels()

            ' second: Sum all BTW-Percentages

            For Each r In _reserveringen
                ' Lines are read from a freshly fetched copy, while the provision amounts come
                ' from the in-memory reservation.
                Dim rezz As Garrofen.Data.Models.Reservering = ReserveringLijstController.FetchByID(r.ID)
                For Each regel In rezz.ReserveringRegel
                    If regel.SubRegels.Any = False AndAlso regel.HideOnPrint = False Then
                        If Not btwPercentages.ContainsKey(regel.Percentage) Then
                            btwPercentages.Add(regel.Percentage, 0)
                        End If
                        If exclusiefTotaalInclusief Then
                            btwPercentages(regel.Percentage) += regel.PrijsInclusief
                        Else
                            btwPercentages(regel.Percentage) += regel.PrijsExclusief
                        End If
                    End If
                Next
                provisieTotaalBedrag += r.ProvisieBedrag
                touroperatorProvisieTotaalBedrag += If(r.TouroperatorProvisieBedrag, 0)
            Next

            ' thrid: add aller BTW-Regels
            i = _reserveringBeheerController.AddReserveringRegel(RegelSoort.Product)
            _reserveringBeheerController.WijzigOmschrijving(i, String.Format(My.Resources.ControllerStrings.VerzamelfactuurGewijzigdOpX0D, DateTime.Now))
            For Each percentage In btwPercentages
                i = _reserveringBeheerController.AddReserveringRegel(RegelSoort.Product)
                _reserveringBeheerController.WijzigBtw(i, percentage.Key)
                _reserveringBeheerController.WijzigAantal(i, 1)
                ' Quantity 1 with the summed amount as unit price gives the per-percentage total.
                _reserveringBeheerController.WijzigEenheidPrijs(i, percentage.Value)
            Next

            If provisieTotaalBedrag > 0 Then
                _reserveringBeheerController.WijzigProvisieBedrag(provisieTotaalBedrag)
            End If
            If touroperatorProvisieTotaalBedrag > 0 Then
                _reserveringBeheerController.WijzigTouroperatorProvisieBedrag(touroperatorProvisieTotaalBedrag)
            End If
            ' Recomputes the invoice totals after all the line changes.
            _reserveringBeheerController.Bereken()
        End Sub
        Public Sub AddReservations(ByVal reserveringen As List(Of Garrofen.Data.Models.Reservering))
            For Each r In reserveringen
                ' Matching is by ID, so adding a reservation that is already listed does nothing.
                If Not _reserveringen.Any(Function(rr) rr.ID = r.ID) Then
                    _reserveringen.Add(r)
                End If
            Next
            RegelsHerberekenen()
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "AddReservations", reserveringen))
        End Sub
        Public Sub RemoveReservations(ByVal reserveringen As List(Of Garrofen.Data.Models.Reservering))
            ' Removes by ID, so the objects passed in do not need to be the same instances as
            ' those in the list.
            _reserveringen.RemoveAll(Function(r) reserveringen.Any(Function(rr) rr.ID = r.ID))
            RegelsHerberekenen()
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "RemoveReservations", reserveringen))
        End Sub

        Public Sub WijzigKlant(klant As Integer, ByVal landChanged As Boolean)
            _reserveringBeheerController.WijzigKlant(KlantBeheerController.FetchByID(klant), landChanged)
            ' A new customer empties the list, but the invoice lines are not rebuilt here.
            _reserveringen.Clear()
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "WijzigKlant", klant))
        End Sub

        Public Sub WijzigFactuurnummer(factuurnummer As Integer)
            _reserveringBeheerController.WijzigFactuurnummer(factuurnummer)
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "WijzigFactuurnummer", factuurnummer))
        End Sub
        ''' <summary>
        ''' Unlike the other edits, this sends no notification.
        ''' </summary>
        Public Sub ReCalculateBetaald()
            _reserveringBeheerController.ReCalculateBetaald()
        End Sub

        Public Sub WijzigFactuurDatum(factuurDatum As DateTime)
            _reserveringBeheerController.WijzigFactuurDatum(factuurDatum)
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "WijzigFactuurDatum", factuurDatum))
        End Sub

        Public Overloads Overrides Function GetObservableObject() As Garrofen.Data.Models.Reservering
            Return Me.Factuur
        End Function
        Public Function AddBetaling() As Integer

            ' The value is returned by assigning to the function name. Views are notified before
            ' the value goes back to the caller.
            AddBetaling = _reserveringBeheerController.AddBetaling
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "AddBetaling", Nothing))

        End Function
        Public Sub RemoveBetaling(index As Integer)
            _reserveringBeheerController.RemoveBetaling(index)
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "RemoveBetaling", index))
        End Sub
        Public Sub WijzigBetaling(ByVal index As Integer, datum As DateTime, ByVal via As Integer, ByVal journaalpostId As Integer?, ByVal bedrag As Decimal, ByVal referentie As String)
            _reserveringBeheerController.WijzigBetaling(index, datum, via, journaalpostId, bedrag, referentie)
            Me.Notify(Me.Factuur, New ViewUpdateArgs(True, CrudActie.None, "WijzigBetaling", Nothing))
        End Sub
#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' The guard makes a second Dispose call do nothing, so the inner controller is
            ' disposed at most once.
            If Not Me.disposedValue Then
                If disposing Then
                    _reserveringBeheerController.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub
#End Region

    End Class
End Namespace
