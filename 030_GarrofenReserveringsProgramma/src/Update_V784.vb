''' <summary>
''' Adds an OwnerCanApproveOptions flag to the Instelling table inside the caller's transaction and
''' reports version 7.84.
''' </summary>
Public Class Update_V784
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' As a NOT NULL bit it needs DEFAULT 0, which puts false into every existing
            ' Instelling row.
            Using command As New SqlClient.SqlCommand("
                     ALTER TABLE dbo.Instelling
                            ADD [OwnerCanApproveOptions] bit NOT NULL DEFAULT 0
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.84
    End Function

End Class
