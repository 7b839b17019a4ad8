''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V661
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' InNameOf starts as 0 for every existing InstellingenOnline row, because SQL Server
            ' applies the DEFAULT when it adds a NOT NULL column.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
ALTER TABLE [dbo].[InstellingenOnline] ADD InNameOf bit NOT NULL DEFAULT 0; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows without wrapping, so the caller sees the original exception and its stack
            ' trace.
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.61D
    End Function

#End Region


End Class
