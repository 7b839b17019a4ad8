''' <summary>
''' Adds nullable ParkID and ExternID columns to Boekingstabel and a nullable IsDeleted datetime to
''' BookingPrice, running the two ALTERs in sequence for database version 7.06.
''' </summary>
Public Class Update_V706
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                ALTER TABLE dbo.Boekingstabel 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                "

            ' Nullable columns without a default leave existing rows at NULL.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using

            Dim command2 = "
                ALTER TABLE dbo.BookingPrice 
                    ADD [IsDeleted] datetime NULL 
                "

            ' Runs on the same connection and transaction as the first ALTER, so a rollback by the
            ' caller undoes both changes together.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command2, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.06D
    End Function
End Class
