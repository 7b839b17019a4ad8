''' <summary>
''' Adds a required AirbnbUserid int column to Instelling with default 0, so existing rows hold 0
''' until it is set, and reports version 6.92. Errors are rethrown.
''' </summary>
Public Class Update_V692
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling
                    ADD [AirbnbUserid] int NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.92D
    End Function
End Class
