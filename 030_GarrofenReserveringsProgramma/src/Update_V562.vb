' Adds a decimal(16,2) Voorraad column, declared NULL, to ExtraKosten within the caller's
' transaction, and reports version 5.62.
Imports System.Data.SqlClient

Public Class Update_V562
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'extrakosten wijzigen
            Dim sqlString As String = "
                              ALTER TABLE dbo.ExtraKosten ADD Voorraad decimal(16,2) NULL 
                "
            ' decimal(16,2) keeps two places after the point, so a value of 12.345 is stored as
            ' 12.35. Existing rows hold NULL.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.62D
    End Function

End Class
