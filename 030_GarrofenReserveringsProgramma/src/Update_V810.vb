''' <summary>
''' Adds two indexes so that searches on reservations and reservation lines can avoid scanning whole
''' tables. Both CREATE statements run in order on the caller's transaction, and a failure in either
''' is rethrown to the caller.
''' </summary>
Public Class Update_V810
    Inherits DbUpdate

    Public Sub New()

    End Sub

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' Key columns serve filters on IsDeleted, Vertrekdatum and Status. The INCLUDE columns
            ' are stored in the index leaf, so queries reading only these columns need no lookup
            ' into Reservering.
            Using cmd As New SqlClient.SqlCommand("
CREATE NONCLUSTERED INDEX idxSearchPlanboardDesktop
ON [dbo].[Reservering] ([IsDeleted],[Vertrekdatum],[Status])
INCLUDE ([Klant],[Volwassen],[Aankomstdatum],[Reserveringnummer],[Factuurnummer],[Datum],[TotaalInclusiefBtw],[Betaald],[EigenKenmerk],[Vlag],[Kleur],[Ingechecked],[Baby],[Kind],[Vrijveld1],[Vrijveld2],[Vrijveld3],[Vrijveld4],[Vrijveld5],[Bron],[Senior],[Huisdier],[Jongeren])


                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' Serves lookups of lines by accommodation, optionally narrowed by RegelSoort;
            ' creating it again fails because the name already exists.
            Using cmd As New SqlClient.SqlCommand("

CREATE INDEX idxSearchAccommodatieRegelsoort
ON [dbo].[ReserveringRegel] ([Accommodatie],[RegelSoort])

                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 8.1D equals 8.10, so it orders between 8.09 and 8.11.
        Return 8.1D
    End Function

End Class
