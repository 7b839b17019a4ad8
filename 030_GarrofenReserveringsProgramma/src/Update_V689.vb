''' <summary>
''' Adds a required IsFavorite bit column to Analyse, with default 0 so existing rows are filled,
''' and reports version 6.89. Errors are rethrown to the caller unchanged.
''' </summary>
Public Class Update_V689
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Analyse
                    ADD [IsFavorite] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.89D
    End Function
End Class
