''' <summary>
''' Adds a bit UseForPaymentProvider to dbo.Betaalwijze and four credit-card columns to
''' dbo.Reservering, spread over two ALTER statements. All of them are NOT NULL with defaults, so
''' existing rows get 0 or ''.
''' </summary>
Public Class Update_V570
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            Using command As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.Betaalwijze ADD UseForPaymentProvider bit NOT NULL DEFAULT 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' CreditCardAuthorizedAmountLeft is decimal(16,2), so it keeps two places after the
            ' point. The two text columns hold at most 50 characters each.
            Using command As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.Reservering ADD CreditCardAuthorizationKey nvarchar(50) NOT NULL DEFAULT '',
                                                   CreditCardAuthorizedAmountLeft decimal(16,2) NOT NULL DEFAULT 0,
                                                   CreditCardName nvarchar(50) NOT NULL DEFAULT ''
                                                    
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.Reservering ADD CreditCard3DSecureUrl nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 5.7D equals 5.70D as a Decimal, so this reports the 5.70 version.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.7D
    End Function

End Class
