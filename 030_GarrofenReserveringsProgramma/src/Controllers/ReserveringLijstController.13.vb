' Loads the reservations that arrive within an inclusive date range, sorted by arrival, along with
' their lines and each line's accommodation, from a short-lived unit of work.
Imports System.Data.Entity
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Enums
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Z.EntityFramework.Plus


Namespace Controllers

    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

        Public Shared Function FetchAllReserveringenVoorTouristenbelasting(aankomstVanaf As Date, aankomstTotEnMet As Date) As List(Of Garrofen.Data.Models.Reservering)

            Dim result As List(Of Garrofen.Data.Models.Reservering)

            Using DB = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Only the date parts are compared, so a range of 1 Mar 14:30 to 31 Mar includes
                ' an arrival on 31 Mar 18:00. ToList runs inside Using because the context is
                ' disposed afterwards. The include preloads the lines and accommodations so they
                ' can still be read after that.
                result = (From r In DB.Reservering.IncludeOptimizedByPath("ReserveringRegel.Accommodatie1")
                    Where DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date And DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date And r.IsDeleted = Nothing
                    Select r Order By r.Aankomstdatum).ToList()

            End Using

            Return result
        End Function

    End Class
End Namespace
