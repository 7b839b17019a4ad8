''' <summary>
''' Adds a PartnerReservationId text column to ChannelReservationLog and reports version 7.81.
''' </summary>
Public Class Update_V781
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' The column is NOT NULL, so DEFAULT '' is needed to fill existing log rows; they get
            ' an empty string, not NULL.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[ChannelReservationLog] ADD [PartnerReservationId] nvarchar(50) NOT NULL DEFAULT ''
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.81
    End Function

End Class
