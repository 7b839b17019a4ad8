''' <summary>
''' Adds columns to LayoutBrief, Kenmerk and Boekingstabel in turn, then copies Prijs into the new
''' OriginalBasePrice for every Boekingstabel row, and reports version 6.87. Each statement is a
''' separate command in the caller's transaction, and errors are rethrown.
''' </summary>
Public Class Update_V687
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.LayoutBrief
                    ADD [UseForOnlineAcceptanceTerms] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Kenmerk
                    ADD [OnlyOffline] bit NOT NULL DEFAULT 0, Priority int NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            ' NOT NULL with DEFAULT 0 fills existing rows with 0, which lets the column be added;
            ' the UPDATE below then overwrites that 0.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Boekingstabel
                    ADD [OriginalBasePrice] decimal(16,2) NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' There is no WHERE clause, so every row gets OriginalBasePrice = Prijs, and the
            ' timeout is raised to 6000 seconds. This step must follow the ALTER above, because
            ' the column has to exist first.
            Using cmd As New SqlClient.SqlCommand("
                    UPDATE dbo.Boekingstabel SET OriginalBasePrice = Prijs
                ", connection, trans)
                cmd.CommandTimeout = 6000
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.87D
    End Function
End Class
