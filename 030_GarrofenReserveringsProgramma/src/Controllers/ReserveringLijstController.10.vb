' Gathers reservations for a date window into a Wissellijst. Each query eagerly loads reservation
' lines with their extra costs, accommodations and actions, plus payments, travellers, and the
' language and country of both the client and the invoice client. Every query keeps only rows
' whose status is in the chosen set and whose IsDeleted equals Nothing. The first
' InstellingenOnline settings row is handed to the Wissellijst along with the rows.
#Region " Imports "

Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared
Imports Z.EntityFramework.Plus

#End Region

Namespace Controllers

    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region " Shared Methods "


        ''' <summary>
        ''' With vanTot set, this returns reservations arriving or departing anywhere in vanaf to
        ''' totEnMet; otherwise only those departing or arriving on the single day vanaf, and
        ''' totEnMet is ignored.
        ''' </summary>
        Public Shared Function GetWisselLijst(vanaf As Date, totEnMet As Date, inclusiefReserveringen As Boolean, vanTot As Boolean) As Wissellijst

            Dim status() As Integer
            ' Status 0 joins the filter only when inclusiefReserveringen is True; 1, 2 and 16 are
            ' always included.
            If inclusiefReserveringen Then
                status = {0, 1, 2, 16}
            Else
                status = {1, 2, 16}
            End If

            Dim items As New List(Of Reservering)
            If vanTot Then
                Using UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

                    ' TruncateTime compares calendar dates only, so times of day never exclude a
                    ' row. One combined Or filter means a reservation that both arrives and
                    ' departs in the window is listed once.
                    items.AddRange(UnitOfWork.Reservering _
                        .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1") _
                        .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1") _
                        .IncludeOptimizedByPath("ReserveringRegel.Actie") _
                        .IncludeOptimizedByPath("Betaling") _
                        .IncludeOptimizedByPath("ReserveringReiziger") _
                        .IncludeOptimizedByPath("Klant.Taal1") _
                        .IncludeOptimizedByPath("FactuurKlant.Taal1") _
                        .IncludeOptimizedByPath("Klant.Land1") _
                        .IncludeOptimizedByPath("FactuurKlant.Land1") _
                        .Where(Function(r) ((DbFunctions.TruncateTime(r.Aankomstdatum) >= vanaf.Date And DbFunctions.TruncateTime(r.Aankomstdatum) <= totEnMet.Date) Or (DbFunctions.TruncateTime(r.Vertrekdatum) >= vanaf.Date And DbFunctions.TruncateTime(r.Vertrekdatum) <= totEnMet.Date)) And status.Contains(r.Status) And r.IsDeleted = Nothing))

                    ' AddRange has already materialized the rows, and the settings are read here
                    ' while the unit of work is still open.
                    Return New Wissellijst(items, vanaf, totEnMet, UnitOfWork.InstellingenOnline.FindAll.FirstOrDefault)

                End Using
            Else
                Using UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

                    ' Both bounds are vanaf.Date, so this matches departures on exactly that day.
                    items.AddRange(UnitOfWork.Reservering _
                        .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1") _
                        .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1") _
                        .IncludeOptimizedByPath("ReserveringRegel.Actie") _
                        .IncludeOptimizedByPath("Betaling") _
                        .IncludeOptimizedByPath("ReserveringReiziger") _
                        .IncludeOptimizedByPath("Klant.Taal1") _
                        .IncludeOptimizedByPath("FactuurKlant.Taal1") _
                        .IncludeOptimizedByPath("Klant.Land1") _
                        .IncludeOptimizedByPath("FactuurKlant.Land1") _
                        .Where(Function(r) DbFunctions.TruncateTime(r.Vertrekdatum) >= vanaf.Date And DbFunctions.TruncateTime(r.Vertrekdatum) <= vanaf.Date And status.Contains(r.Status) And r.IsDeleted = Nothing))

                End Using

                ' Arrivals on vanaf are appended to the same plain list. A reservation arriving
                ' and departing on vanaf matches both queries and so appears twice.
                Using UnitOfWork As New UnitOfWork(DatabaseController.ConnectionStringEF)

                    items.AddRange(UnitOfWork.Reservering _
                        .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1") _
                        .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1") _
                        .IncludeOptimizedByPath("ReserveringRegel.Actie") _
                        .IncludeOptimizedByPath("Betaling") _
                        .IncludeOptimizedByPath("ReserveringReiziger") _
                        .IncludeOptimizedByPath("Klant.Taal1") _
                        .IncludeOptimizedByPath("FactuurKlant.Taal1") _
                        .IncludeOptimizedByPath("Klant.Land1") _
                        .IncludeOptimizedByPath("FactuurKlant.Land1") _
                        .Where(Function(r) DbFunctions.TruncateTime(r.Aankomstdatum) >= vanaf.Date And DbFunctions.TruncateTime(r.Aankomstdatum) <= vanaf.Date And status.Contains(r.Status) And r.IsDeleted = Nothing))

                    ' This overload receives no end date, unlike the range branch.
                    Return New Wissellijst(items, vanaf, UnitOfWork.InstellingenOnline.FindAll.FirstOrDefault)

                End Using
            End If

        End Function

#End Region

    End Class

End Namespace
