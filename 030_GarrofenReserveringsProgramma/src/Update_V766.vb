' Adds a nullable Color column of type nvarchar(max) to the PriceLayer table created in
' Update_V765, running on the caller's connection and transaction.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V766
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Because the column is nullable, existing PriceLayer rows get NULL in Color.
            Using commandCreateTable As New SqlClient.SqlCommand(
                    "
                     ALTER TABLE dbo.PriceLayer
                    ADD [Color] nvarchar(max) NULL
                ", connection, trans)
                commandCreateTable.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.66
    End Function
End Class
