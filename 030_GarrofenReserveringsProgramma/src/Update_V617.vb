' Adds IdKaartType, IdKaartDatum and Geslacht columns to ReserveringReiziger in the caller's
' transaction and reports version 6.17.
Imports System.Data.SqlClient

Public Class Update_V617
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Nieuw veld in [ReserveringReiziger]
            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.ReserveringReiziger ADD IdKaartType int NULL,
                                                            IdKaartDatum datetime NULL,
                                                            Geslacht int NOT NULL Default 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.17
    End Function

End Class
