''' <summary>
''' Adds two unrelated columns, HcontrolMargin on Accommodatie and HideOnline on ReviewResult, each
''' through its own ALTER, for version 6.06.
''' </summary>
Public Class Update_V606
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Both columns are NOT NULL with default 0, so existing accommodations get margin 0
            ' and existing reviews start with HideOnline set to 0.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie
                    ADD [HcontrolMargin] int NOT NULL DEFAULT 0
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            Using cmd2 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ReviewResult
                    ADD [HideOnline] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.06D
    End Function

End Class
