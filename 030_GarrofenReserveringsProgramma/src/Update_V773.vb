' Adds a nullable nvarchar(255) Computer column to Audit on the caller's connection and
' transaction.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V773
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Existing Audit rows get NULL in Computer.
            Using commandAudit As New SqlClient.SqlCommand(
                    "
                     ALTER TABLE dbo.Audit ADD [Computer] nvarchar(255) NULL
                ", connection, trans)
                commandAudit.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.73
    End Function
End Class
