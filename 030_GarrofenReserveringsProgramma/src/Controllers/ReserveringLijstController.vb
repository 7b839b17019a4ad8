' Reads reservation data for list screens, availability checks and the bookkeeping export. Most
' shared methods open their own UnitOfWork, build deferred Entity Framework queries and run them
' with ToList inside the Using block, so callers get plain lists after the context is disposed.
' The availability queries instead use the caller's unit of work, which must stay open until the
' returned list or task has completed. The single instance from InstanceGet is an Observable of
' ReserveringLijstItem lists. The fetch methods keep no shared state.
Imports System.Data.Entity
Imports Garrofen.Classes
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Garrofen.Shared.Extensions
Imports Garrofen.Shared.Logging
Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)
    ''' <summary>
    ''' Private, so the only instance is the one created by InstanceGet.
    ''' </summary>
    Private Sub New()

    End Sub

    Private Shared varController As ReserveringLijstController
    ''' <summary>
    ''' Serializes the first creation so that concurrent first callers all get the same instance;
    ''' later calls take the lock only to read the field.
    ''' </summary>
    Private Shared varLock As New Object
    Public Shared Function InstanceGet() As ReserveringLijstController

        SyncLock varLock
            If varController Is Nothing Then varController = New ReserveringLijstController
        End SyncLock

        Return varController

    End Function

    ''' <summary>
    ''' With klant Nothing every traveller in the table is returned. Otherwise only travellers whose
    ''' reservation has that KlantID are returned, found by joining on the reservation ID. Both
    ''' queries are deferred and run inside the Using block when ToList executes.
    ''' </summary>
    Public Shared Function FetchReizigers(klant As Integer?) As List(Of ReserveringReiziger)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim qReizigers = uw.ReserveringReiziger.FindAll

            Dim qReserveringen = uw.Reservering.FindAll

            If klant Is Nothing Then
                Return qReizigers.ToList

            Else

                Dim result = (From rr In qReizigers Join r In qReserveringen
                              On rr.Reservering Equals r.ID
                              Where r.KlantID = klant.Value
                              Select rr).ToList

                Return result

            End If
        End Using

    End Function

    ''' <summary>
    ''' Collects the distinct non-null GevondenVia values of reservations arriving after the current
    ''' moment, so past reservations add nothing. There is no ordering, so the list order is not
    ''' defined.
    ''' </summary>
    Public Shared Function GetGevondenViaHistorieLijst() As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            result = (From r In uw.Reservering.FindAll
                      Where r.Aankomstdatum > Date.Now And
                      r.GevondenVia IsNot Nothing
                      Select r.GevondenVia).Distinct.ToList

        End Using

        Return result

    End Function
    ''' <summary>
    ''' kolom selects which of Vrijveld1 to Vrijveld5 is collected, with the same future-arrival and
    ''' non-null filters as the other history lists. Any other value throws NotImplementedException
    ''' before a query runs.
    ''' </summary>
    Public Shared Function GetVrijveldHistorieLijst(kolom As Integer) As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            Dim sel As IQueryable(Of String)
            Select Case kolom
                Case 1
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld1 IsNot Nothing
                          Select r.Vrijveld1

                Case 2
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld2 IsNot Nothing
                          Select r.Vrijveld2

                Case 3
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld3 IsNot Nothing
                          Select r.Vrijveld3

                Case 4
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld4 IsNot Nothing
                          Select r.Vrijveld4

                Case 5
                    sel = From r In uw.Reservering.FindAll
                          Where r.Aankomstdatum > Date.Now And
                          r.Vrijveld5 IsNot Nothing
                          Select r.Vrijveld5

                Case Else
                    Throw New NotImplementedException

            End Select

            ' The chosen query runs once here with Distinct, so a value used on many reservations
            ' appears only once.
            result = (sel).Distinct.ToList

        End Using

        Return result

    End Function
    ''' <summary>
    ''' Same future-arrival, non-null and distinct pattern, applied to EigenKenmerk.
    ''' </summary>
    Public Shared Function GetLabelHistorieLijst() As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            result = (From r In uw.Reservering.FindAll
                      Where r.Aankomstdatum > Date.Now And
                      r.EigenKenmerk IsNot Nothing
                      Select r.EigenKenmerk).Distinct.ToList

        End Using

        Return result

    End Function
    ''' <summary>
    ''' Same pattern, applied to Bron.
    ''' </summary>
    Public Shared Function GetBronHistorieLijst() As List(Of String)

        Dim result As List(Of String)

        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)

            result = (From r In uw.Reservering.FindAll
                      Where r.Aankomstdatum > Date.Now And
                      r.Bron IsNot Nothing
                      Select r.Bron).Distinct.ToList

        End Using

        Return result

    End Function

    ''' <summary>
    ''' One item per row of ReserveringenView (a reservation line) of the reservations overlapping
    ''' [vanaf, totEnMet], narrowed by filter when given. Columns are copied to the item's
    ''' properties of the same name; the line's accommodation goes to ObjectID for object lines and
    ''' to AccommodatieID otherwise, and its price counts as rent on such lines, else as costs.
    ''' </summary>
    Public Shared Function FetchAll(vanaf As Date, totEnMet As Date, filter As System.Linq.Expressions.Expression(Of Func(Of ReserveringenView, Boolean))) As List(Of ReserveringLijstItem)
        Using uw As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' The overlap test is inclusive at both ends, times included: a reservation departing
            ' exactly at vanaf or arriving exactly at totEnMet is kept.
            Dim rijen = uw.ReserveringenView.FindWhere(Function(r) r.Aankomstdatum <= totEnMet AndAlso r.Vertrekdatum >= vanaf)
            ' The filter is added to the IQueryable, so it runs in the database rather than in
            ' memory.
            If filter IsNot Nothing Then rijen = rijen.Where(filter)
            ' The writable target properties are looked up once, not once per row.
            Dim eigenschappen = GetType(ReserveringLijstItem).GetProperties().Where(Function(p) p.CanWrite).ToList()
            Dim result As New List(Of ReserveringLijstItem)
            For Each rij In rijen.ToList()
                Dim item As New ReserveringLijstItem
                For Each bron In GetType(ReserveringenView).GetProperties()
                    ' Properties are matched by exact name, so view columns without a writable
                    ' property of the same name are ignored.
                    Dim doel = eigenschappen.FirstOrDefault(Function(p) p.Name = bron.Name)
                    Dim waarde = bron.GetValue(rij)
                    ' Null column values are skipped, so the item keeps its own default for that
                    ' property.
                    If doel Is Nothing OrElse waarde Is Nothing Then Continue For
                    ' A Nullable(Of T) target is unwrapped, so an Integer column can fill an
                    ' Integer? property.
                    Dim doelType = If(Nullable.GetUnderlyingType(doel.PropertyType), doel.PropertyType)
                    ' An enum property takes the column's raw number: a value of 2 becomes the
                    ' member whose value is 2, through Enum.ToObject.
                    If doelType.IsEnum Then
                        doel.SetValue(item, [Enum].ToObject(doelType, waarde))
                    ElseIf doelType.IsAssignableFrom(waarde.GetType()) Then
                        doel.SetValue(item, waarde)
                    End If
                Next
                ' Each line with an accommodation puts its ID into exactly one list: ObjectID for
                ' object lines, AccommodatieID for every other kind.
                If rij.Accommodatie.HasValue Then
                    If rij.RegelSoort = RegelSoort.Object Then item.ObjectID.Add(rij.Accommodatie.Value) Else item.AccommodatieID.Add(rij.Accommodatie.Value)
                End If
                ' Example: a line of another kind with accommodation 12 gets 12 in AccommodatieID,
                ' yet its price goes to costs. A missing price becomes 0.
                If rij.Accommodatie.HasValue AndAlso (rij.RegelSoort = RegelSoort.Accommodatie OrElse rij.RegelSoort = RegelSoort.Object) Then
                    item.HuurInclusief = rij.PrijsInclusief.GetValueOrDefault()
                    ' The before-discount rent starts equal to the rent; no discount is applied
                    ' here.
                    item.HuurInclusiefVoorKorting = item.HuurInclusief
                    item.HuurExclusief = rij.PrijsExclusief.GetValueOrDefault()
                Else
                    item.KostenInclusief = rij.PrijsInclusief.GetValueOrDefault()
                    item.KostenExclusief = rij.PrijsExclusief.GetValueOrDefault()
                End If
                result.Add(item)
            Next
            Return result
        End Using
    End Function

    ''' <summary>
    ''' The lines of the given accommodations on reservations that hold them (reservation,
    ''' confirmation, invoice, downloaded, part invoice) or are in error (status 5), overlapping
    ''' [vanaf, totEnMet], ordered by arrival. AddBlokkeringen adds the blocks.
    ''' </summary>
    Public Shared Function ReserveringenVoorBeschikbaarheid(accommodaties As List(Of Integer), vanaf As Date, totEnMet As Date, unitOfWork As Data.Interfaces.IUnitOfWork) As List(Of BeschikbaarheidReservering)
        ' Shares BeschikbaarheidQuery with the async variant, so both return the same rows.
        Return BeschikbaarheidQuery(accommodaties, vanaf, totEnMet, unitOfWork).ToList()
    End Function

    Public Shared Function ReserveringenVoorBeschikbaarheidAsync(accommodaties As List(Of Integer), vanaf As Date, totEnMet As Date, unitOfWork As Data.Interfaces.IUnitOfWork) As Task(Of List(Of BeschikbaarheidReservering))
        ' The returned task reads through the caller's unit of work, so that unit of work must not
        ' be disposed before the task completes.
        Return BeschikbaarheidQuery(accommodaties, vanaf, totEnMet, unitOfWork).ToListAsync()
    End Function

    Private Shared Function BeschikbaarheidQuery(accommodaties As List(Of Integer), vanaf As Date, totEnMet As Date, unitOfWork As Data.Interfaces.IUnitOfWork) As IQueryable(Of BeschikbaarheidReservering)
        Dim statussen As Integer() = {0, 1, 2, 5, 7, 16}
        Dim van = vanaf.Date
        ' Dropping the time and adding one day includes arrivals at any hour on the totEnMet day.
        ' Example: totEnMet on the 10th at 15:00 gives tot of the 11th at 00:00, so an arrival on
        ' the 10th at 22:00 matches. Likewise any departure on the vanaf day counts.
        Dim tot = totEnMet.Date.AddDays(1)
        Return From rr In unitOfWork.ReserveringRegel.FindAll()
               Join r In unitOfWork.Reservering.FindAll() On rr.Reservering Equals r.ID
               Where rr.Accommodatie.HasValue AndAlso accommodaties.Contains(rr.Accommodatie.Value) AndAlso r.IsDeleted Is Nothing AndAlso
                     statussen.Contains(r.Status) AndAlso r.Aankomstdatum < tot AndAlso r.Vertrekdatum >= van
               Order By r.Aankomstdatum
               Select New BeschikbaarheidReservering With {.Status = r.Status, .Accommodatie = rr.Accommodatie.Value, .AankomstRegel = rr.KostenVanaf,
                                                           .VertrekRegel = rr.KostenTotEnMet, .Aankomst = r.Aankomstdatum, .Vertrek = r.Vertrekdatum, .Resnr = r.Reserveringnummer}
    End Function

    ''' <summary>
    ''' The payments to send to the bookkeeping: paid with a method that has a ledger account,
    ''' changed after laatsteExport or never booked, on an invoice dated after exportVanaf whose
    ''' status is an invoice kind (2, 3, 8, 10, 11, 13, 15, 17).
    ''' </summary>
    Public Shared Function BetalingenVoorExportSnelStart(laatsteExport As Date, exportVanaf As Date) As List(Of Betaling)
        Return BetalingenVoorExport(laatsteExport, exportVanaf, Nothing)
    End Function

    ''' <summary>
    ''' As BetalingenVoorExportSnelStart, for the invoices (reservation IDs) given only.
    ''' </summary>
    Public Shared Function BetalingenVoorToevoegingFactuur(laatsteExport As Date, exportVanaf As Date, reserveringIds As List(Of Integer)) As List(Of Betaling)
        Return BetalingenVoorExport(laatsteExport, exportVanaf, reserveringIds)
    End Function

    Private Shared Function BetalingenVoorExport(laatsteExport As Date, exportVanaf As Date, reserveringIds As List(Of Integer)) As List(Of Betaling)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' This ID query stays deferred and is folded into the payment query below, so
            ' everything runs as a single database query.
            Dim betaalwijzen = From bw In uow.Betaalwijze.FindAll()
                               Where bw.Grootboekrekening IsNot Nothing And bw.IsDeleted Is Nothing
                               Select bw.ID
            Dim factuurStatussen As Integer() = {2, 3, 8, 10, 11, 13, 15, 17}
            ' Factuurdatum must be strictly after exportVanaf, and the reservation must have an
            ' invoice number.
            Dim reserveringen = uow.Reservering.FindAll().Where(Function(r) r.Factuurdatum > exportVanaf AndAlso r.Factuurnummer.HasValue AndAlso factuurStatussen.Contains(r.Status))
            ' Nothing leaves all invoices in the query; an empty list matches none.
            If reserveringIds IsNot Nothing Then reserveringen = reserveringen.Where(Function(r) reserveringIds.Contains(r.ID))
            Return (From b In uow.Betaling.FindAll()
                    Join r In reserveringen On b.BetalingVanReservering Equals r.ID
                    Where betaalwijzen.Contains(b.Via) And (b.DatumtijdLaatstGewijzigd.Value > laatsteExport Or b.Journaalpost Is Nothing)
                    Select b).ToList()
        End Using
    End Function

    ''' <summary>
    ''' Reservations within the number and arrival ranges (both inclusive, dates only) that have an
    ''' amount to pay and nothing paid yet, ordered by arrival, with their lines and travellers.
    ''' </summary>
    Public Shared Function ReserveringenZonderBetaling(vanafNr As Integer, totNr As Integer, aankomstVanaf As Date, aankomstTotEnMet As Date) As List(Of Reservering)
        Using uw = New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Include loads the lines with their extra costs and cost country, plus the
            ' travellers, so they are available after the context is disposed on return.
            Return uw.Reservering.FindAll().Include("ReserveringRegel.ExtraKosten1.ExtraKostenLand").Include("ReserveringReiziger").
                Where(Function(r) r.IsDeleted Is Nothing AndAlso r.Reserveringnummer >= vanafNr AndAlso r.Reserveringnummer <= totNr AndAlso
                          DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date AndAlso DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date AndAlso
                          If(r.TotaalInclusiefBtw, 0D) <> 0D AndAlso If(r.Betaald, 0D) = 0D).
                OrderBy(Function(r) r.Aankomstdatum).ToList()
        End Using
    End Function

    ''' <summary>
    ''' Adds every block of the given accommodations, with no date filter, as an entry without
    ''' Status or Resnr.
    ''' </summary>
    Private Shared Sub AddBlokkeringen(unitOfWork As Data.Interfaces.IUnitOfWork, reserveringen As List(Of BeschikbaarheidReservering), accommodatie As List(Of Integer))

        For Each blokkering In (From a In unitOfWork.AccommodatieBlokkering.FindWhere(Function(a) accommodatie.Contains(a.Accommodatie))
                                Select a.Vanaf, a.MetTijd, a.TotEnMet, AccommodatieId = a.Accommodatie)
            ' Blocks with a time keep their exact start and end moments.
            If blokkering.MetTijd Then
                Dim res As New BeschikbaarheidReservering With {.Aankomst = blokkering.Vanaf, .Vertrek = blokkering.TotEnMet}

                res.Accommodatie = blokkering.AccommodatieId
                reserveringen.Add(res)

            Else
                ' Day blocks move the end to the following day so the TotEnMet day itself stays
                ' covered: a block from the 1st to the 3rd becomes a departure on the 4th.
                Dim res As New BeschikbaarheidReservering With {.Aankomst = blokkering.Vanaf, .Vertrek = blokkering.TotEnMet.AddDays(1)}
                res.Accommodatie = blokkering.AccommodatieId
                reserveringen.Add(res)
            End If
        Next
    End Sub
End Class
End Namespace
