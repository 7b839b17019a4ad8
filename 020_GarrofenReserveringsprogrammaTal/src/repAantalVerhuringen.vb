' Counts the bookings per accommodation name for a date range, as the report's data source. The
' two date parameters are read each time the report demands data. The query filters reservation
' lines to accommodation lines of live reservations that arrive in range, then groups them in
' memory.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

''' <summary>
''' Talrora report "Aantal verhuringen" (012's report tree, accommodation reports): per
''' accommodation the number of bookings renting it that arrive in the chosen period. Deleted and
''' cancelled bookings (status 3 and 8, as 002 counts cancellations) do not count.
''' </summary>
Public Class repAantalVerhuringen
    Inherits GarrofenReport
    Implements ISetReportParameters

    Public Sub New()
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ' Both defaults cover the current calendar year, from 1 January to 31 December.
        Parameters.Add(New Parameter() With {.Description = "Vanaf", .Name = "Vanaf", .Type = GetType(Date), .Value = New Date(Date.Today.Year, 1, 1), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = "Tot en met", .Name = "TotEnMet", .Type = GetType(Date), .Value = New Date(Date.Today.Year, 12, 31), .Visible = True})
    End Sub

    Private Sub repAantalVerhuringen_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        DataSource = AantalVerhuringen(CDate(Parameters("Vanaf").Value), CDate(Parameters("TotEnMet").Value))
    End Sub

    Public Shared Function AantalVerhuringen(vanaf As Date, totEnMet As Date) As IList
        ' The end is exclusive and one day after TotEnMet's date. For example, a TotEnMet of 31
        ' December at 14:00 gives tot = 1 January at 00:00, so arrivals at any time on the last
        ' day still count.
        Dim van = vanaf.Date, tot = totEnMet.Date.AddDays(1)
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim regels = From r In uow.ReserveringRegel.FindAll()
                         Where r.Accommodatie.HasValue AndAlso r.RegelSoort = RegelSoort.Accommodatie AndAlso r.Reservering1.IsDeleted Is Nothing AndAlso
                               r.Reservering1.Status <> 3 AndAlso r.Reservering1.Status <> 8 AndAlso
                               r.Reservering1.Aankomstdatum >= van AndAlso r.Reservering1.Aankomstdatum < tot
                         Select r.Accommodatie1.Naam, r.Reservering
            ' Distinct on name and reservation counts a booking with two lines for one
            ' accommodation only once. Grouping by Naam joins accommodations that share a name
            ' into one row.
            Return (From g In regels.Distinct().ToList() Group By g.Naam Into Aantal = Count() Order By Naam Select Accommodatie = Naam, Aantal).ToList()
        End Using
    End Function
End Class
