' Loads reservations from the database for list screens, each function running one query in its
' own short-lived unit of work. Related rows are eager-loaded with IncludeOptimizedByPath, so
' callers can use them after the context is gone. Every query compares dates only, skips rows
' whose IsDeleted is set, and sorts by arrival date.
#Region "Imports"

Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Models
Imports Garrofen.Shared
Imports System.Data.Entity
Imports Z.EntityFramework.Plus

#End Region

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Reserveringen ophalen "


    ''' <summary>
    ''' Returns reservations whose number lies inclusively between vanafNr and totNr and whose
    ''' arrival day lies in the range, keeping only those where TotaalInclusiefBtw differs from
    ''' Betaald.
    ''' </summary>
    Public Shared Function ReserveringenOpenstaand(vanafNr As Integer, totNr As Integer, aankomstVanaf As DateTime, aankomstTotEnMet As DateTime) As List(Of Reservering)

        Dim res As List(Of Reservering)
        Using _unitOfWork As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)

            ' The ids query is not run here. It stays an IQueryable, so the ids.Contains below
            ' becomes a subquery in the same SQL statement. TruncateTime and .Date strip the time,
            ' so an arrival at 14:00 on aankomstTotEnMet still matches.
            Dim ids As IQueryable(Of Integer) = (From r In _unitOfWork.OpenstaandeReserveringen.FindAll Where r.Reserveringnummer >= vanafNr And r.Reserveringnummer <= totNr _
                And DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date _
                            And DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date Select r.ID)

            ' ToList must run inside the Using block. Lazy navigation after disposal would fail,
            ' which is why the paths are included here.
            res = (From r In _unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1.ExtraKostenLand").IncludeOptimizedByPath("ReserveringReiziger") _
                Where r.IsDeleted Is Nothing And ids.Contains(r.ID) And r.TotaalInclusiefBtw <> r.Betaald).OrderBy(Function(r) r.Aankomstdatum).ToList

        End Using

        Return res

    End Function

    ''' <summary>
    ''' Filters on the departure day but still sorts by arrival date.
    ''' </summary>
    Public Shared Function FetchAllReserveringenOpVertrekdatum(vertrekVanaf As DateTime, vertrekTotEnMet As DateTime) As List(Of Reservering)

        Dim res As List(Of Reservering)
        Using _unitOfWork As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            res = (From r In _unitOfWork.Reservering.IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("ReserveringRegel").IncludeOptimizedByPath("ReserveringReiziger")
                   Where DbFunctions.TruncateTime(r.Vertrekdatum) >= vertrekVanaf.Date And DbFunctions.TruncateTime(r.Vertrekdatum) <= vertrekTotEnMet.Date And
                   r.IsDeleted Is Nothing Select r).OrderBy(Function(r) r.Aankomstdatum).ToList

        End Using

        Return res

    End Function



    ''' <summary>
    ''' Filters on the arrival day and loads the widest set of related data: lines with costs,
    ''' accommodation and action, payments, travellers, and customer and invoice-customer language
    ''' and country.
    ''' </summary>
    Public Shared Function FetchAllReserveringen(aankomstVanaf As DateTime, aankomstTotEnMet As DateTime) As List(Of Reservering)

        Dim res As List(Of Reservering)
        Using _unitOfWork As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
            res = (From r In _unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1.ExtraKostenLand").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1")
                   Where DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date And DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date And
                   r.IsDeleted Is Nothing Select r).OrderBy(Function(r) r.Aankomstdatum).ToList

        End Using
        Return res

    End Function

#End Region

End Class

End Namespace
