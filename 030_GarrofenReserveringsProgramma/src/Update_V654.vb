''' <summary>
''' Renames Reservering.CreditCardAuthorizedAmountLeft to CreditCardBalance, makes that column a
''' nullable DECIMAL(16,2), and adds the bit column CreditCardIsBusinessToBusiness with default 0,
''' for database version 6.54. The three commands run in this order on the caller's transaction.
''' </summary>
Public Class Update_V654
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)

        Try
            Using command As New SqlClient.SqlCommand("
EXEC sp_rename 'Reservering.CreditCardAuthorizedAmountLeft', 'CreditCardBalance', 'COLUMN';
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' This must follow the rename because it uses the new name. DECIMAL(16,2) keeps two
            ' decimals, so an existing 12.345 is stored as 12.35.
            Using command As New SqlClient.SqlCommand("
ALTER TABLE Reservering ALTER COLUMN CreditCardBalance DECIMAL (16, 2) NULL; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("
ALTER TABLE [dbo].[Reservering] ADD CreditCardIsBusinessToBusiness bit NOT NULL DEFAULT 0;
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.54D
    End Function
End Class
