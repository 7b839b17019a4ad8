' Adds a nullable datetime LastTimeExecuted column to TaakDefinitie on the caller's connection and
' transaction, rethrowing any failure.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V772
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Existing TaakDefinitie rows get NULL in LastTimeExecuted until something writes it.
            Using commandTaakDefinitie As New SqlClient.SqlCommand(
                    "
                     ALTER TABLE dbo.TaakDefinitie ADD [LastTimeExecuted] datetime NULL
                ", connection, trans)
                commandTaakDefinitie.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.72
    End Function
End Class
