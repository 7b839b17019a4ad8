''' <summary>
''' Adds a required SortOrderFavorite int column to Analyse, with default 0 filling existing rows,
''' and reports version 6.90.
''' </summary>
Public Class Update_V690
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Analyse
                    ADD [SortOrderFavorite] int NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 6.9D is the same Decimal value as 6.90, which places it after 6.89 and before 6.91.
        Return 6.9D
    End Function
End Class
