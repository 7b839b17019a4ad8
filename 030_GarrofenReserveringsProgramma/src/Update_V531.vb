' Adds a required TorToeslag amount to Accommodatie for version 5.31.
Imports System.Data.SqlClient

Public Class Update_V531
    Inherits DbUpdate


    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' decimal(16,2) keeps two fractional digits and up to 14 integer digits; existing rows
            ' get 0 from the default.
            Using cmd As New SqlCommand(" ALTER TABLE dbo.Accommodatie ADD TorToeslag decimal(16,2) NOT NULL default 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.31D
    End Function
End Class
