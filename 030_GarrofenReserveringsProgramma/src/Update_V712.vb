''' <summary>
''' Adds the PreferNotConnectedOnSundays flag to Instelling for database version 7.12.
''' </summary>
Public Class Update_V712
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                ALTER TABLE dbo.Instelling 
                    ADD [PreferNotConnectedOnSundays] bit NOT NULL default 0
                "

            ' NOT NULL with default 0 lets the ALTER succeed on existing rows, which all start
            ' with the flag at 0.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.12D
    End Function
End Class
