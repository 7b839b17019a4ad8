''' <summary>
''' Data-only step that rewrites Regelnummer on every ExtraKosten row from that row's ID, and
''' reports version 5.96.
''' </summary>
Public Class Update_V596
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' There is no WHERE clause, so each row gets its own ID negated, e.g. ID 17 gives -17.
            ' Running it twice yields the same values.
            Using cmd1 As New SqlClient.SqlCommand("
                   UPDATE ExtraKosten SET Regelnummer = ID * -1
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.96D
    End Function

End Class
