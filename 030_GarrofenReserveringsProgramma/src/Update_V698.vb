''' <summary>
''' Resets KortingOvernemen to 0 on every ExtraKosten row, as the data change for database version
''' 6.98.
''' </summary>
Public Class Update_V698

    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                    UPDATE ExtraKosten SET KortingOvernemen = 0
                "

            ' The UPDATE has no WHERE clause, so all rows are updated. An empty table is left
            ' unchanged, and a repeat run gives the same result.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.98D
    End Function
End Class
