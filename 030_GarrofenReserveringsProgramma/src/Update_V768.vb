' Adds two columns to Gebruiker in one ALTER TABLE: a nullable int SourceRights and a bit IsV2
' that is NOT NULL with a default of 0.
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Interfaces

Public Class Update_V768
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' IsV2 is NOT NULL, so DEFAULT 0 is what lets this succeed on a table that already has
            ' rows; every existing row is filled with 0.
            Using commandAddColumnRights As New SqlClient.SqlCommand(
                    "
                     ALTER TABLE dbo.Gebruiker
                    ADD [SourceRights] int NULL, IsV2 bit NOT NULL DEFAULT 0
                ", connection, trans)
                commandAddColumnRights.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.68
    End Function
End Class
