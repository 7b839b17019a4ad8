''' <summary>
''' Renames Reservering.CreditCardBalance back to CreditCardAuthorizedAmountLeft for database
''' version 6.55; the DECIMAL(16,2) type and the CreditCardIsBusinessToBusiness column set by
''' Update_V654 stay as they are.
''' </summary>
Public Class Update_V655
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)

        Try
            Using command As New SqlClient.SqlCommand("
EXEC sp_rename 'Reservering.CreditCardBalance', 'CreditCardAuthorizedAmountLeft', 'COLUMN';
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.55D
    End Function
End Class
