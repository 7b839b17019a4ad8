''' <summary>
''' Schema update for version 7.51: it retypes SeoTitle and MetaDescription on dbo.AccommodatieLand
''' to nvarchar(255), using two commands in the caller's transaction.
''' </summary>
Public Class Update_V751
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' No NULL or NOT NULL is given, so the session's ANSI null default sets each column's
            ' nullability instead of keeping the earlier one. A stored value longer than 255
            ' characters makes the ALTER fail.
            Using sqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE dbo.AccommodatieLand ALTER COLUMN SeoTitle nvarchar(255)
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            Using sqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE dbo.AccommodatieLand ALTER COLUMN MetaDescription nvarchar(255)
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.51D
    End Function

End Class
