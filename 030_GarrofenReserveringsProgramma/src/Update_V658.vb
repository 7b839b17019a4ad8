''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V658
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' A NOT NULL column can only be added to a table that has rows when it has a DEFAULT,
            ' so SQL Server writes 0 into every existing ReserveringLayout row.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
ALTER TABLE [dbo].[ReserveringLayout] ADD NoAttachment bit NOT NULL DEFAULT 0; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Throw rethrows the caught exception with its original stack trace.
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.58D
    End Function

#End Region


End Class
