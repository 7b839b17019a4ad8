' Adds IsMaster and ATLPriceCode to Accommodatie in one ALTER on the caller's transaction, and
' reports version 5.61.
Imports System.Data.SqlClient

Public Class Update_V561
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'accommodatie wijzigen
            Dim sqlString As String = "
                              ALTER TABLE dbo.Accommodatie ADD IsMaster bit NOT NULL DEFAULT 0,
                                                               ATLPriceCode nvarchar(255) NOT NULL DEFAULT '' 
                "
            ' Both columns are NOT NULL, so existing rows take the defaults: 0 for IsMaster and an
            ' empty string for ATLPriceCode.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.61D
    End Function

End Class
