' Adds an integer Xdagen column, declared NULL, to ExtraKosten under the caller's transaction, and
' reports version 5.6.
Imports System.Data.SqlClient

Public Class Update_V560
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'extrakosten wijzigen
            Dim sqlString As String = "
                              ALTER TABLE dbo.ExtraKosten ADD Xdagen int NULL
                "
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 5.6D is numerically 5.60, so it orders after 5.59D and before 5.61D.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.6D
    End Function

End Class
