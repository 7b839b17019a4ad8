''' <summary>
''' Creates a nonclustered index on BookingPrice ordered by ArrivalDate, then DepartureDate, then
''' GroupID, and reports version 6.94. Errors are rethrown.
''' </summary>
Public Class Update_V694
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
             CREATE NONCLUSTERED INDEX [ixBookingPricePossibleStays] ON [dbo].[BookingPrice]
(
	[ArrivalDate] ASC,
	[DepartureDate] ASC,
	[GroupID] ASC
)
                ", connection, trans)
                ' No CommandTimeout is set here, so the SqlCommand default of 30 seconds applies
                ' to building the index.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.94D
    End Function
End Class
