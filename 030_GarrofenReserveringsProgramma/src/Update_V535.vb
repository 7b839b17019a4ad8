''' <summary>
''' Adds an ExternalBookkeepingId text column to Reservering, Betaling and Klant in three separate
''' statements on the caller's transaction, then reports 5.35. Each column is NOT NULL with a
''' default, which is what lets the ADD succeed on tables that already hold rows; if one statement
''' throws, the ones after it do not run.
''' </summary>
Public Class Update_V535
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Reservering ADD ExternalBookkeepingId nvarchar(255) NOT NULL default '' ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Betaling ADD ExternalBookkeepingId nvarchar(255) NOT NULL default '' ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand(" ALTER TABLE dbo.Klant ADD ExternalBookkeepingId nvarchar(255) NOT NULL default '' ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.35
    End Function
End Class
