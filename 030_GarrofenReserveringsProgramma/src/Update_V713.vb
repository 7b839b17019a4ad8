''' <summary>
''' Adds a CancellationReasons column to ReserveringLayout and a CancellationReason column to
''' Reservering for database version 7.13, both as required text of up to 255 characters.
''' </summary>
Public Class Update_V713
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                    ALTER TABLE dbo.ReserveringLayout 
                    ADD [CancellationReasons] nvarchar(255) NOT NULL default ''
                "

            ' The default fills existing layout rows so that the NOT NULL rule holds.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using

            Dim command2 = "
                    ALTER TABLE dbo.Reservering
                    ADD [CancellationReason] nvarchar(255) NOT NULL default ''
                "

            ' Runs second on the same transaction, so if this ALTER throws, a rollback by the
            ' caller also removes the ReserveringLayout column.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command2, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.13D
    End Function
End Class
