''' <summary>
''' Adds a nullable LastExportBookkeeping timestamp to both Reservering and Betaling for database
''' version 7.11, using one ALTER per table.
''' </summary>
Public Class Update_V711
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                ALTER TABLE dbo.Reservering 
                    ADD [LastExportBookkeeping] datetime NULL 
                "

            ' Existing rows get NULL, which leaves them with no recorded export time.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
            Dim command2 = "
                ALTER TABLE dbo.Betaling 
                    ADD [LastExportBookkeeping] datetime NULL 
                "

            ' Bound to the same transaction as the first ALTER, so the caller can commit or roll
            ' back both tables as one unit.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command2, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.11D
    End Function
End Class
