' Seeds seven bookings for two new accommodations in one unit of work and runs the rentals report
' with its Vanaf and TotEnMet parameters. It then reads the rows back from the report's data
' source, keeping only this run's accommodations by their random name prefix.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Reserveringsprogramma.Talrora
Imports Xunit

Public Class TalroraReportTests
    ' The Talrora report "Aantal verhuringen" as 012's report tree makes it: per accommodation the
    ' bookings arriving in the period; cancelled (status 3 and 8) and deleted ones do not count.
    <Fact>
    Public Sub TheRentalsArePerAccommodationWithoutCancelledOrDeletedBookings()
        UseTestDatabase()
        Dim naam = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim btw = uow.BtwPercentage.FindAll().First().ID
            Dim klant As New Klant With {.Contactpersoon = naam, .Land = 136, .Taal = 1}
            uow.Klant.Add(klant)
            Dim a As New Accommodatie With {.Naam = naam & " A", .IsObject = True}, b As New Accommodatie With {.Naam = naam & " B", .IsObject = True}
            uow.Accommodatie.Add(a) : uow.Accommodatie.Add(b)
            ' Tuples are (accommodation, arrival, status, deleted). A has two valid arrivals,
            ' giving 2. Of B's five bookings, the status-3 one, the status-8 one, the deleted one
            ' and the 2038 arrival all fall away, leaving 1.
            For Each boeking In {(a, #3/2/2037#, 1, False), (a, #3/16/2037#, 1, False), (b, #3/9/2037#, 1, False), (b, #4/6/2037#, 3, False), (b, #5/4/2037#, 8, False), (b, #6/1/2037#, 1, True), (b, #1/5/2038#, 1, False)}
                Dim r As New Reservering With {.Klant = klant, .Aankomstdatum = boeking.Item2, .Vertrekdatum = boeking.Item2.AddDays(7), .Status = boeking.Item3, .IsDeleted = If(boeking.Item4, DateTime.Now, CType(Nothing, DateTime?))}
                uow.Reservering.Add(r)
                uow.ReserveringRegel.Add(New ReserveringRegel With {.Reservering1 = r, .Accommodatie1 = boeking.Item1, .RegelSoort = RegelSoort.Accommodatie, .Percentage = btw})
            Next
            uow.Commit()
        End Using

        Dim report As New repAantalVerhuringen()
        report.Parameters("Vanaf").Value = #1/1/2037#
        report.Parameters("TotEnMet").Value = #12/31/2037#
        ' DataSource is read only after CreateDocument has run the report.
        report.CreateDocument()
        ' The rows are typed Object, so Accommodatie and Aantal are read late-bound.
        Dim rows = CType(report.DataSource, IList).Cast(Of Object)().Where(Function(r) r.Accommodatie.StartsWith(naam)).Select(Function(r) $"{r.Accommodatie}={r.Aantal}")
        Assert.Equal({naam & " A=2", naam & " B=1"}, rows.ToArray())
    End Sub
End Class
