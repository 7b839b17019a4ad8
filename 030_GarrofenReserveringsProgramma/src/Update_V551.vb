' Adds an nvarchar(max) Uitsluiting column to TaakDefinitie in a single statement run under the
' caller's transaction, and reports version 5.51.
Imports System.Data.SqlClient

Public Class Update_V551
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'TaakDefinitie
            Dim sqlString As String = "
                    ALTER TABLE dbo.TaakDefinitie ADD Uitsluiting nvarchar(max) NOT NULL default ''
                                                         "

            ' The column is NOT NULL, so it could not be added to a non-empty table without the
            ' default ''. Existing rows receive that empty string.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.51D
    End Function

End Class
