' Adds a nullable LastSyncGarrofenPlatformClient timestamp to Park inside the caller's transaction
' and reports version 6.1.
Imports System.Data.SqlClient

Public Class Update_V610
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Nieuw veld in [Park]

            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.Park
                    ADD [LastSyncGarrofenPlatformClient] DateTime NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        ' As a Decimal, 6.1 equals 6.10, so it compares above 6.09 and below 6.11.
        Return 6.1
    End Function

End Class
