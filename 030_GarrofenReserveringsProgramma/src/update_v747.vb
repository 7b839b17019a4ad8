''' <summary>
''' Schema update for version 7.47: it adds a PrijsOmschrijving text column of up to 512 characters
''' to dbo.AccommodatieLand within the caller's transaction.
''' </summary>
Public Class Update_V747
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' The DEFAULT gives existing rows a value, so they meet the NOT NULL rule while the
            ' column is added.
            Using sqlCommand = New SqlClient.SqlCommand("
                 ALTER TABLE dbo.AccommodatieLand ADD
                	PrijsOmschrijving nvarchar(512) NOT NULL DEFAULT ''
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.47D
    End Function

End Class
