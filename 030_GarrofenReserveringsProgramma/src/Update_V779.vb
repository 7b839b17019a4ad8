''' <summary>
''' Adds a RecommendedSortOrder integer to both Accommodatie and Park and reports version 7.79.
''' </summary>
Public Class Update_V779
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' NOT NULL with DEFAULT 0 fills every existing row with 0, so all accommodations and
            ' parks start with the same sort order.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Accommodatie] ADD [RecommendedSortOrder] [int] NOT NULL DEFAULT 0
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' Both statements share one transaction, so a failure here still leaves the first
            ' change inside an uncommitted transaction.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Park] ADD [RecommendedSortOrder] [int] NOT NULL DEFAULT 0
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.79
    End Function

End Class
