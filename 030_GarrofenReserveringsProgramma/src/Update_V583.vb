''' <summary>
''' Adds a nullable OriginalXml column of type nvarchar(max) to ChannelReservationLog in the
''' caller's transaction.
''' </summary>
Public Class Update_V583
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' With no NOT NULL and no default, existing log rows get NULL, and the column can hold
            ' text of any length.
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE [dbo].[ChannelReservationLog]
ADD [OriginalXml] [nvarchar](max)
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.83D
    End Function

End Class
