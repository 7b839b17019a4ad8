' Adds a merchant receipt column to ReserveringPaymentStatusTerminal, the table created by the
' 6.36 update, inside the caller's transaction for version 6.40.
Imports System.Data.SqlClient

Public Class Update_V640
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Existing rows receive the default empty string, which satisfies NOT NULL.
            Using sqlCom = New SqlCommand("
                    ALTER TABLE dbo.ReserveringPaymentStatusTerminal Add MerchantReceipt nvarchar(MAX) NOT NULL default ''
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' 6.4D is the same Decimal value as 6.40, the version that follows 6.39.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.4D
    End Function

End Class
