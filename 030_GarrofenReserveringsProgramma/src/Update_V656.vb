''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V656
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' NULLs are replaced by 0 first because the following ALTER COLUMN ... NOT NULL fails
            ' while any NULL remains. Both statements share trans, so they run in this order on
            ' the same transaction.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
UPDATE Reservering SET CreditCardAuthorizedAmountLeft = 0 WHERE CreditCardAuthorizedAmountLeft IS NULL
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' DECIMAL (16, 2) holds 16 digits with 2 after the point, so the largest value it can
            ' store is 99999999999999.99.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
ALTER TABLE Reservering ALTER COLUMN CreditCardAuthorizedAmountLeft DECIMAL (16, 2) NOT NULL 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.56D
    End Function

#End Region


End Class
