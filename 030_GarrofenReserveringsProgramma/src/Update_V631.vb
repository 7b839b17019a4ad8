' Adds an amount, error text, three URL columns and a token column to ReserveringPaymentStatus in
' the caller's transaction, and reports version 6.31.
Imports System.Data.SqlClient

Public Class Update_V631
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Gegevens toevoegen aan [ReserveringPaymentStatus] voor onlinebetalingen
            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.ReserveringPaymentStatus ADD Amount decimal(16,2) NULL,
                                                                PaymentError text NULL, 
                                                                PaymentUrl nvarchar(255) NULL, 
                                                                WebhookUrl nvarchar(255) NULL, 
                                                                ReturnUrl nvarchar(255) NULL, 
                                                                VaultToken nvarchar(255) NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.31
    End Function

End Class
