''' <summary>
''' Schema update for version 7.52: it adds Airbnb and Booking send flags and a promotion id column
''' to dbo.Actie in a single ALTER.
''' </summary>
Public Class Update_V752
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' All three columns are NOT NULL with a default, so existing Actie rows receive 0, 0
            ' and the empty default, and the ALTER succeeds on a filled table.
            Using sqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE dbo.Actie ADD
                	[SendToAirbnb] bit NOT NULL DEFAULT 0,
                    [SendToBooking] bit NOT NULL DEFAULT 0,
                    [BookingPromotionId] nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.52D
    End Function

End Class
