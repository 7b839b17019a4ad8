''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V670
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' DEFAULT 0 fills LockPaydates with 0 in every existing Reservering row, which a NOT
            ' NULL column needs when the table already holds data.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE [dbo].[Reservering] ADD LockPaydates bit NOT NULL DEFAULT 0; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 6.7D is the same Decimal value as 6.70, so the missing trailing zero changes no
        ' comparison.
        Return 6.7D
    End Function

#End Region


End Class
