''' <summary>
''' Adds required Iban and Bic text columns to the Instelling table, tagged with database version
''' 6.96.
''' </summary>
Public Class Update_V696
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                    ALTER TABLE dbo.Instelling
                    ADD [Iban] nvarchar(50) NOT NULL DEFAULT '',
                        [Bic] nvarchar(50) NOT NULL DEFAULT ''
                "

            ' The DEFAULT lets this NOT NULL ALTER succeed on a table that already has rows,
            ' because SQL Server fills those rows with it.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.96D
    End Function
End Class
