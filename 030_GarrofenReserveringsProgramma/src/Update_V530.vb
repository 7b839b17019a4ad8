' Adds a required TorPriceSyncType integer column to Accommodatie for version 5.3.
Imports System.Data.SqlClient

Public Class Update_V530
    Inherits DbUpdate


    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' The default 0 fills every existing accommodation row, which the NOT NULL constraint
            ' would otherwise reject.
            Using cmd As New SqlCommand(" ALTER TABLE dbo.Accommodatie ADD TorPriceSyncType int NOT NULL default 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' As a Decimal, 5.3D equals 5.30, so it lies between 5.29 and 5.31.
        Return 5.3D
    End Function
End Class
