''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V652
    Inherits DbUpdate

#Region "Public Functions"

    ''' <summary>
    ''' Runs the schema change on the connection and transaction passed in by the caller.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' The command is bound to trans because SqlClient rejects a command on a connection
            ' that has an open local transaction unless the command carries that transaction. The
            ' column is nullable, so existing Accommodatie rows get NULL.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie 
                    ADD [TapKeyLocks] nvarchar(255) NULL 
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' The D suffix makes this an exact Decimal literal.
        Return 6.52D
    End Function

#End Region


End Class
