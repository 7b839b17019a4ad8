''' <summary>
''' Creates an index on ReserveringRegel.RegelSoort that also carries eight more columns, for
''' database version 7.05.
''' </summary>
Public Class Update_V705
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            Dim command = "
CREATE NONCLUSTERED INDEX [ixBzRegel_RegelSoort]
ON [dbo].[ReserveringRegel] ([RegelSoort])
INCLUDE ([Extrakosten],[PrijsInclusief],[PrijsExclusief],[Reservering],[Accommodatie],[ToegepasteActie],[ToegepasteRateplan],[ArrangementID])
                "

            ' Queries that filter on RegelSoort and read only the included columns can be answered
            ' from the index alone. The CREATE fails if an index of this name already exists on
            ' the table.
            Using create_custom_forms_table_command = New System.Data.SqlClient.SqlCommand(command, connection, trans)
                create_custom_forms_table_command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.05D
    End Function
End Class
