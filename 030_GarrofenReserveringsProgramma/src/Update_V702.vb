''' <summary>
''' Adds the OmzetDagbasis flag to InstellingenOnline, as the schema change for database version
''' 7.02.
''' </summary>
Public Class Update_V702
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                     ALTER TABLE dbo.InstellingenOnline
                    ADD [OmzetDagbasis] bit NOT NULL default 0
                "

            ' Declaring the bit column NOT NULL with default 0 means existing rows start at 0, so
            ' the ALTER does not fail on them.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.02D
    End Function
End Class
