' Adds an integer Accommodatie column, declared NULL, to ReserveringReiziger under the caller's
' transaction, and reports version 5.55.
Imports System.Data.SqlClient

Public Class Update_V555
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'ReserveringReiziger wijzigen
            Dim sqlString As String = "
                    ALTER TABLE dbo.ReserveringReiziger ADD Accommodatie int NULL
                "
            ' Because the column allows NULL it needs no default: existing rows simply hold NULL.
            ' No foreign key ties it to another table in this statement.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.55D
    End Function

End Class
