''' <summary>
''' Adds a Colors text column of up to 2000 characters to Instelling as the 5.95 step.
''' </summary>
Public Class Update_V595
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' NOT NULL with a default lets SQL Server fill existing Instelling rows with that
            ' default, so no row needs a value first.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Instelling]
                    ADD [Colors] nvarchar(2000) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.95D
    End Function

End Class
