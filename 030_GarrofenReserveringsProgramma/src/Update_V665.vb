''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V665
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' A nonclustered index on IsDeleted lets queries that filter Accommodatie on that
            ' column seek instead of scanning the table. CREATE INDEX fails if an index with this
            ' name already exists on the table.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
	CREATE NONCLUSTERED INDEX [ixaccommodatieisdeleted]
ON [dbo].[Accommodatie] ([IsDeleted])

                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.65D
    End Function

#End Region


End Class
