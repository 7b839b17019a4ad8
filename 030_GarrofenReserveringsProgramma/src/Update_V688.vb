''' <summary>
''' Creates two nonclustered indexes on BookingPrice, one keyed by GroupID and ArrivalDate and one
''' by AccommodationID and ArrivalDate, and reports version 6.88. Each index includes DepartureDate,
''' so a date-range check can read it from the index without visiting table rows.
''' </summary>
Public Class Update_V688
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                CREATE NONCLUSTERED INDEX ixBookingPriceGroupID
                    ON [dbo].[BookingPrice] ([GroupID],[ArrivalDate])
                    INCLUDE ([DepartureDate])
                ", connection, trans)
                cmd.CommandTimeout = 6000
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlClient.SqlCommand("
                                 CREATE NONCLUSTERED INDEX ixBookingPriceAccommodationID
                    ON [dbo].[BookingPrice] ([AccommodationID],[ArrivalDate])
                    INCLUDE ([DepartureDate])
                ", connection, trans)
                cmd.CommandTimeout = 6000
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Unlike the 6.84 update, failures here are rethrown, so an index name that already
            ' exists stops the update.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.88D
    End Function
End Class
