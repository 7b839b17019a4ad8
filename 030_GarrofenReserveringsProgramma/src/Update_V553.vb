' Adds an integer Weekend column to InstellingenOnline within the caller's transaction, and
' reports version 5.53.
Imports System.Data.SqlClient

Public Class Update_V553
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'InstellingenOnline base tabel
            Dim sqlString As String = "
                    ALTER TABLE dbo.InstellingenOnline ADD Weekend int NOT NULL default 0
                                                         "

            ' Existing rows receive 0 from the default, which is what allows a NOT NULL column to
            ' be added to a populated table.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.53D
    End Function

End Class
