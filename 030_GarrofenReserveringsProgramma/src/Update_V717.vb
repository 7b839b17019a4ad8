Public Class Update_V717
    Inherits DbUpdate

#Region "Public Methods"

    ''' <summary>
    ''' Voert de database update door.
    ''' </summary>
    ''' <param name="connection">De SQL connection.</param>
    ''' <param name="trans">De SQL transactie.</param>
    ''' <param name="isBackup">Geeft aan of het gaat om een backup.</param>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Adding NOT NULL columns with defaults fills every existing rate plan: 0 for the
            ' three int columns and 1 for OnlineAvailable. Each DEFAULT creates a system-named
            ' constraint that must be dropped before its column can be.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Rateplan 
                    ADD [MinBookNightsBefore] int NOT NULL DEFAULT 0,
                        [OnlineAvailable] bit NOT NULL DEFAULT 1,
                        [PolicyType] int NOT NULL DEFAULT 0,
                        [MealType] int NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.17D
    End Function

#End Region

End Class
