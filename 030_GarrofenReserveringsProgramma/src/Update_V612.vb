' Adds the CanCreateBookingBookingForOther flag to Instelling in the caller's transaction and
' reports version 6.12.
Imports System.Data.SqlClient

Public Class Update_V612
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Nieuw veld in [Instelling]

            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.Instelling
                    ADD [CanCreateBookingBookingForOther] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.12
    End Function

End Class
