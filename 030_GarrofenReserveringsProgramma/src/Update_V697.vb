''' <summary>
''' Adds the ShowOnArrangementPage column to the Arrangement table as the change for database
''' version 6.97.
''' </summary>
Public Class Update_V697
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                    ALTER TABLE dbo.Arrangement
                    ADD [ShowOnArrangementPage] nvarchar(255) NOT NULL default '1'
                "

            ' Because of the default, every existing Arrangement row receives the text value '1'
            ' instead of failing the NOT NULL rule.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.97D
    End Function
End Class
