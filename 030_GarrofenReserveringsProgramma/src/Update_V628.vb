''' <summary>
''' Sets TorType to 0 on every Accommodatie row whose TorType is 8, inside the caller's transaction,
''' and reports 6.28 as its decimal tag.
''' </summary>
Public Class Update_V628
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    UPDATE Accommodatie SET TorType = 0 WHERE TorType =8
                ", connection, trans)
                ' Rows with any other TorType stay untouched, and a second run matches no rows.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.28D
    End Function
End Class
