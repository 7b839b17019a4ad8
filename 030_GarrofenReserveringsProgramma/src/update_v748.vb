''' <summary>
''' Schema update for version 7.48: it adds two nonclustered indexes on dbo.BookingPrice, one after
''' the other, within the caller's transaction.
''' </summary>
Public Class Update_V748
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' This index is keyed on AccommodationID and then ArrivalDate, for lookups that filter
            ' on both. Its INCLUDE columns let those queries read DepartureDate and
            ' AmountAvailable from the index without reading the table.
            Using sqlCommand = New SqlClient.SqlCommand("
                 CREATE NONCLUSTERED INDEX [ix_bookingprice_amountAvailable]
                    ON [dbo].[BookingPrice] ([AccommodationID],[ArrivalDate])
                    INCLUDE ([DepartureDate],[AmountAvailable])
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

            ' This index is keyed on ArrivalDate alone, for date lookups across all
            ' accommodations, and carries AccommodationID as an included column. If either index
            ' name already exists, its CREATE fails.
            Using sqlCommand = New SqlClient.SqlCommand("
                 CREATE NONCLUSTERED INDEX [ix_bookingprice_amountAvailable_Accommodation]
ON [dbo].[BookingPrice] ([ArrivalDate])
INCLUDE ([AccommodationID],[DepartureDate],[AmountAvailable])
                ", connection, trans)
                sqlCommand.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.48D
    End Function

End Class
