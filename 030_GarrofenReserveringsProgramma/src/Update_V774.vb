''' <summary>
''' Adds a nullable CostCondition text column to ExtraKosten and a HideBankDetailsInPortal flag to
''' InstellingenOnline. Both statements run on the given connection inside the given transaction,
''' and the class reports 7.74 as its version number.
''' </summary>
Public Class Update_V774
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using command As New SqlClient.SqlCommand("
                     ALTER TABLE dbo.ExtraKosten ADD [CostCondition] nvarchar(2040) NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' A NOT NULL column needs its DEFAULT 0, which SQL Server writes into every existing
            ' row, so the flag starts out false everywhere.
            Using command As New SqlClient.SqlCommand("
                     ALTER TABLE dbo.InstellingenOnline ADD [HideBankDetailsInPortal] bit NOT NULL DEFAULT 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.74
    End Function

End Class
