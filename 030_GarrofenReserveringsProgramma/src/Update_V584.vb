''' <summary>
''' Adds a nullable TimeZone column of type nvarchar(255) to the Audit table in the caller's
''' transaction, reporting 5.84.
''' </summary>
Public Class Update_V584
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Existing audit rows get NULL because the column has no default.
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE [dbo].[Audit]
ADD [TimeZone] [nvarchar](255)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.84D
    End Function


End Class
