''' <summary>
''' Adds UsedPriceDiscounts and UsedPriceActions text columns to BookingPrice for database version
''' 7.03.
''' </summary>
Public Class Update_V703
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
                     ALTER TABLE dbo.BookingPrice
                    ADD [UsedPriceDiscounts] nvarchar(255) NOT NULL default '',
                        [UsedPriceActions] nvarchar(255) NOT NULL default ''
                "

            ' Both columns come from one ALTER statement, so they are added together or not at
            ' all. The defaults fill existing rows so that NOT NULL holds.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.03D
    End Function
End Class
