' Adds a Password column to the Klant table through one ALTER statement on the supplied connection
' and transaction, and reports version 5.52.
Imports System.Data.SqlClient

Public Class Update_V552
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'Klant, password veld
            Dim sqlString As String = "
                    ALTER TABLE dbo.Klant ADD Password nvarchar(255) NOT NULL default ''
                                                         "

            ' The default '' gives each existing Klant row an empty value, which the NOT NULL
            ' column requires when rows are already present.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.52D
    End Function

End Class
