''' <summary>
''' Adds an optional MaxAantal integer column to ExtraKosten in the caller's transaction, reporting
''' 5.86.
''' </summary>
Public Class Update_V586
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' The column is nullable with no default, so every existing ExtraKosten row starts
            ' with NULL in MaxAantal.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[ExtraKosten]
                    ADD [MaxAantal] [int] NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.86D
    End Function
End Class
