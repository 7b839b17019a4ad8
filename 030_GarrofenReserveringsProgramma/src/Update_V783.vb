''' <summary>
''' Replaces the IsNoArrival and IsNoDeparture columns of PriceRestriction with IsArrivalAllowed and
''' IsDepartureAllowed flags and reports version 7.83.
''' </summary>
Public Class Update_V783
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' The old columns are dropped before the new ones are added, and nothing copies their
            ' values across. Every existing restriction therefore ends up allowing both arrival
            ' and departure.
            Using command As New SqlClient.SqlCommand("
                      ALTER TABLE PriceRestriction DROP COLUMN IsNoArrival
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            Using command As New SqlClient.SqlCommand("
                      ALTER TABLE PriceRestriction DROP COLUMN IsNoDeparture
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' DEFAULT 1 fills existing rows with true. The table name has no schema, so SQL Server
            ' resolves it through the connection user's default schema.
            Using command As New SqlClient.SqlCommand("
                      ALTER TABLE PriceRestriction ADD IsArrivalAllowed bit NOT NULL DEFAULT 1
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            Using command As New SqlClient.SqlCommand("
                      ALTER TABLE PriceRestriction ADD IsDepartureAllowed bit NOT NULL DEFAULT 1
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.83
    End Function

End Class
