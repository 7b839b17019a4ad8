''' <summary>
''' Widens the Message and Response columns of UpdateChannels to nvarchar(max) within the caller's
''' transaction, tagged 6.34.
''' </summary>
Public Class Update_V634
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Each column gets its own command because an ALTER TABLE statement accepts only one
            ' ALTER COLUMN. Both commands share the transaction, so they take effect together or
            ' not at all.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.UpdateChannels ALTER COLUMN Message nvarchar(max)
                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.UpdateChannels ALTER COLUMN Response nvarchar(max)
                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.34D
    End Function
End Class
