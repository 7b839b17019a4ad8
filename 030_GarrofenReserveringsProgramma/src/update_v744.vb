''' <summary>
''' Schema update for version 7.44: it adds a PayOnArrival bit column to dbo.ExtraKosten on the
''' caller's connection and transaction.
''' </summary>
Public Class Update_V744
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' NOT NULL with DEFAULT 0 makes SQL Server give every existing row the value 0, so the
            ' ALTER also succeeds on a table that already has rows.
            Using sqlCommand = New SqlClient.SqlCommand("
                 ALTER TABLE dbo.ExtraKosten ADD 
                    PayOnArrival bit NOT NULL DEFAULT 0
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.44D
    End Function

End Class
