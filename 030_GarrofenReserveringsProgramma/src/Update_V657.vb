''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V657
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Nullable, so existing Reservering rows get NULL and no default is needed. DECIMAL
            ' (16, 2) matches the precision given to CreditCardAuthorizedAmountLeft.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
ALTER TABLE [dbo].[Reservering] ADD CreditCardBalance DECIMAL (16, 2) NULL; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Exact Decimal literal through the D suffix, returned unchanged on every call.
        Return 6.57D
    End Function

#End Region


End Class
