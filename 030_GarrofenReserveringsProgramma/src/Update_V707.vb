''' <summary>
''' Adds a required Bcc flag to InstellingenOnline for database version 7.07.
''' </summary>
Public Class Update_V707
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                ALTER TABLE dbo.InstellingenOnline 
                    ADD [Bcc] bit NOT NULL DEFAULT 0
                "

            ' With NOT NULL and DEFAULT 0, existing rows get 0, so the flag starts cleared
            ' wherever it is added.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows the original exception unchanged, leaving the handling to the caller.
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.07D
    End Function
End Class
