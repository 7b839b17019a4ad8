' Adds the AlwaysCalculateForFullStay flag to ExtraKosten in the caller's transaction and reports
' version 6.18.
Imports System.Data.SqlClient

Public Class Update_V618
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Nieuw veld in [ExtraKosten]
            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.ExtraKosten ADD AlwaysCalculateForFullStay bit NOT NULL default 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.18
    End Function

End Class
