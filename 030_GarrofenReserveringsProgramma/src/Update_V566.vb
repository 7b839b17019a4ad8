''' <summary>
''' Adds a bit flag IsArrangementPrice to dbo.Prijs and an int PriceType to dbo.Arrangement. Both
''' are NOT NULL with default 0, so existing rows get 0. The version reported is 5.66.
''' </summary>
Public Class Update_V566
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' This is a plain ADD with no existence check, so a second run fails because the
            ' column is already there.
            Using command As New SqlClient.SqlCommand("
                              ALTER TABLE dbo.Prijs ADD IsArrangementPrice bit NOT NULL default 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("
                              ALTER TABLE dbo.Arrangement ADD PriceType int NOT NULL default 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.66D
    End Function

End Class
