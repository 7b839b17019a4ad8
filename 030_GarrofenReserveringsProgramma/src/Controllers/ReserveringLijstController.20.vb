' Shared query helpers that read reservations from the database and return them as materialized
' lists. The two loading functions each open their own unit of work and first build a query of
' matching reservation IDs. They then load the reservations whose ID is in it, together with the
' related rows named in the include paths, ordered by arrival date, and close the unit of work
' before returning. The year and period overloads narrow the accommodation list to stays that lie
' inside a date range.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.ReserveringsProgramma.Parameters
Imports Garrofen.ReserveringsProgramma.Services
Imports Garrofen.Shared
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Statische methodes"

#End Region

        Public Shared Function GefactureerdeKostenRegels(vanaf As Date, totEnMet As Date, extrakosten As Integer) As List(Of Reservering)
            ' Only committed, checked-in and checked-out reservations are selected here.
            Dim geselecteerdeStatussen = {ReserveringStatus.Vastgelegd, ReserveringStatus.Checkedin, ReserveringStatus.Checkedout}
            Dim output As New List(Of Reservering)
            Dim aLijst As List(Of Integer)

            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' A reservation qualifies when its invoice date lies on or between the two dates,
                ' whose time parts are dropped. IsDeleted must also be empty, and at least one of
                ' its lines must carry the requested extra-cost value.
                Dim reserveringIds = From rr In uow.ReserveringRegel.AsNoTracking()
                                     Join r In uow.Reservering.AsNoTracking() On rr.Reservering Equals r.ID
                                     Where
                                         r.Factuurdatum >= vanaf.Date And
                                         r.Factuurdatum <= totEnMet.Date And
                                         geselecteerdeStatussen.Contains(r.Status) And
                                         r.IsDeleted Is Nothing And
                                         rr.Extrakosten = extrakosten
                                     Select r.ID

                output = (From r In uow.Reservering.
                          IncludeOptimizedByPath("ReserveringRegel").
                          IncludeOptimizedByPath("ReserveringReiziger")
                          Where reserveringIds.Contains(r.ID)
                          Order By r.Aankomstdatum
                          Select r).ToList
            End Using

            ' The loop walks backwards so that RemoveAt does not shift the indexes still to visit.
            ' aLijst records the IDs already kept, so a repeated reservation is removed.
            aLijst = New List(Of Integer)
            For index As Integer = output.Count - 1 To 0 Step -1
                If aLijst.Contains(output(index).ID) Then
                    output.RemoveAt(index)
                End If

                ' Only the lines for the requested extra cost are kept. GetValueOrDefault makes a
                ' line without an extra cost count as 0. With extrakosten 5, lines holding 5, 7
                ' and nothing keep only the 5; with 0, the empty line stays too.
                For derde As Integer = output(index).ReserveringRegel.Count - 1 To 0 Step -1
                    If output(index).ReserveringRegel(derde).Extrakosten.GetValueOrDefault() <> extrakosten Then
                        output(index).ReserveringRegel.RemoveAt(derde)
                    End If
                Next

                aLijst.Add(output(index).ID)
            Next

            Return output
        End Function

        ''' <summary>
        ''' Loads every reservation with at least one line on the accommodation. It also loads the
        ''' lines' extra costs, accommodation and action, plus payments, travellers, and the
        ''' language and country of both the customer and the invoice customer.
        ''' </summary>
        Public Shared Function FacturenReserveringenEnBevestigingenVoorAccommodatie(id As Long) As List(Of Reservering)
            ' Unlike the invoiced-costs query, this set includes options and cancellations but not
            ' checked-in reservations.
            Dim geselecteerdeStatussen = {ReserveringStatus.Vastgelegd, ReserveringStatus.Optie, ReserveringStatus.Geannuleerd, ReserveringStatus.Checkedout}
            Dim output As List(Of Reservering)

            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim reserveringIds = (From rr In uow.ReserveringRegel.FindAll()
                                      Where rr.Accommodatie = id
                                      Select rr.Reservering
                                     )

                output = (From r In uow.Reservering.
                          IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").
                          IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").
                          IncludeOptimizedByPath("ReserveringRegel.Actie").
                          IncludeOptimizedByPath("Betaling").
                          IncludeOptimizedByPath("ReserveringReiziger").
                          IncludeOptimizedByPath("Klant.Taal1").
                          IncludeOptimizedByPath("FactuurKlant.Taal1").
                          IncludeOptimizedByPath("Klant.Land1").
                          IncludeOptimizedByPath("FactuurKlant.Land1")
                          Where reserveringIds.Contains(r.ID) _
                          And geselecteerdeStatussen.Contains(r.Status) _
                          And r.IsDeleted Is Nothing
                          Order By r.Aankomstdatum
                          Select r).ToList
            End Using

            Return output
        End Function

        ''' <summary>
        ''' The range covers the whole calendar year, from 1 January to 31 December.
        ''' </summary>
        Public Shared Function ReserveringenVoorAccommodatie(id As Integer, jaar As Integer) As List(Of ReserveringenGroupedView)
            Return ReserveringenVoorAccommodatie(id, New Date(jaar, 1, 1), New Date(jaar, 12, 31))
        End Function

        ''' <summary>
        ''' A stay counts only when both its arrival and departure lie in the range. A stay arriving
        ''' 28 December and departing 3 January therefore appears in neither year's list.
        ''' </summary>
        Public Shared Function ReserveringenVoorAccommodatie(id As Integer, van As Date, totEnMet As Date) As List(Of ReserveringenGroupedView)
            Dim output = From r In ReserveringenVoorAccommodatie(id)
                         Where r.Aankomstdatum >= van _
                         AndAlso r.Vertrekdatum <= totEnMet
                         Select r

            Return output.ToList
        End Function

    End Class
End Namespace
