' Adds BookHoursBefore to InstellingenOnline as a non-null int. DEFAULT 0 lets SQL Server add the
' column to a table that already has rows, and each of those rows receives 0.
Imports System.Data.SqlClient

Public Class Update_V761
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("
                     ALTER TABLE dbo.InstellingenOnline
                    ADD [BookHoursBefore] int NOT NULL default 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.61D 'Set database number to match db before update
    End Function
End Class
