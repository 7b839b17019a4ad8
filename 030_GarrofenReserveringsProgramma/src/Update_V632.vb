''' <summary>
''' Creates a nonclustered index on Reservering over BronReserveringID, then IsDeleted, inside the
''' caller's transaction, tagged 6.32.
''' </summary>
Public Class Update_V632
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' These are the two columns that the subquery of ReserveringenView filters on.
            Using cmd As New SqlClient.SqlCommand("
                    CREATE NONCLUSTERED INDEX ixViewPerf1
                    ON [dbo].[Reservering] ([BronReserveringID],[IsDeleted])
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.32D
    End Function
End Class
