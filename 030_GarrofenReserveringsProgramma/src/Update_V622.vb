' Makes Recht.Toegestaan nullable in the caller's transaction and reports version 6.22.
Imports System.Data.SqlClient

Public Class Update_V622
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Tabel [Recht] aanpassen

            Using cmd As New SqlClient.SqlCommand($"
                      ALTER TABLE dbo.Recht ALTER COLUMN Toegestaan bit NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.22
    End Function

End Class
