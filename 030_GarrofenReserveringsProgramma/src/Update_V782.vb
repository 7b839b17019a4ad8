''' <summary>
''' Adds columns to Reservering that record when the owner approved or declined a reservation and
''' the reason for a decline, and reports version 7.82.
''' </summary>
Public Class Update_V782
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' One ALTER adds all three columns. The two datetimes stay NULL on existing rows,
            ' while DeclinedReason is NOT NULL and gets '' from its default.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Reservering] ADD 
                            [ApprovedByOwnerAt] datetime NULL,
                            [DeclinedByOwnerAt] datetime NULL,
                            [DeclinedReason] nvarchar(255) NOT NULL DEFAULT ''
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.82
    End Function

End Class
