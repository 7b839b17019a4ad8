''' <summary>
''' Adds the BookNightsBefore integer column to InstellingenOnline in the caller's transaction and
''' reports 5.77 as its version.
''' </summary>
Public Class Update_V577
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' NOT NULL is accepted on a table with rows only because the default fills every
            ' existing row with 0.
            Using cmd As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.InstellingenOnline ADD BookNightsBefore int NOT NULL default 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.77D
    End Function


End Class
