''' <summary>
''' Schema step for version 5.06 that permanently removes Boekingstabel rows whose IsDeleted is set,
''' keeping rows where it is NULL.
''' </summary>
Public Class Update_V506
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New System.Data.SqlClient.SqlCommand(" DELETE FROM Boekingstabel WHERE IsDeleted IS NOT NULL ", connection, trans)
                ' CommandTimeout is in seconds, so 6000 allows 100 minutes for this delete instead
                ' of the default 30 seconds.
                cmd.CommandTimeout = 6000
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.06
    End Function

End Class
