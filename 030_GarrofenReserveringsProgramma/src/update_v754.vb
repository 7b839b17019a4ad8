''' <summary>
''' Schema update for version 7.54: it adds a text column AirbnbUseridstr to dbo.Instelling and
''' copies AirbnbUserid into it within the caller's transaction.
''' </summary>
Public Class Update_V754
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' NOT NULL DEFAULT '' gives every existing row a value so the ALTER succeeds, and the
            ' next command overwrites that value.
            Using sqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE dbo.Instelling ADD AirbnbUseridstr nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' This runs as its own batch because the new column must exist when the UPDATE
            ' compiles. Each AirbnbUserid is converted implicitly to nvarchar, and a NULL source
            ' value would violate NOT NULL and fail the update.
            Using sqlCommand = New SqlClient.SqlCommand("
                UPDATE dbo.Instelling SET AirbnbUseridstr = AirbnbUserid
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.54D
    End Function

End Class
