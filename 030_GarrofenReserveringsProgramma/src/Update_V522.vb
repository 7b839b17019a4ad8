' Adds two integer columns, CubilisModificationsVerwerken and CubilisCancellationsVerwerken, to
' Instelling for version 5.22.
Imports System.Data.SqlClient

Public Class Update_V522
    Inherits DbUpdate


    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' Both columns are NOT NULL with default 0, so SQL Server fills existing rows with 0
            ' and the statement succeeds on a populated table.
            Using cmd As New SqlCommand(" ALTER TABLE dbo.Instelling ADD CubilisModificationsVerwerken int NOT NULL default 0, CubilisCancellationsVerwerken int NOT NULL default 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.22D
    End Function
End Class
