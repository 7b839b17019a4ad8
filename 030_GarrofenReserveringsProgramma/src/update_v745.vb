''' <summary>
''' Schema update for version 7.45: it adds a HcontrolSendPlate bit column to dbo.Accommodatie
''' within the caller's transaction.
''' </summary>
Public Class Update_V745
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Because the column is NOT NULL with DEFAULT 0, every existing accommodation row
            ' receives 0, so the ALTER works on a filled table.
            Using sqlCommand = New SqlClient.SqlCommand("
                 ALTER TABLE dbo.Accommodatie ADD
                	HcontrolSendPlate bit NOT NULL DEFAULT 0
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.45D
    End Function

End Class
