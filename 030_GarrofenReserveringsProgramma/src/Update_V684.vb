''' <summary>
''' Adds a nonclustered index on BookingPrice keyed by AccommodationID, ArrangementID and
''' ArrivalDate, and reports version 6.84. Every other column is included, and ID comes along as the
''' clustered key, so lookups on those keys can be answered from the index alone. Any failure is
''' caught and discarded.
''' </summary>
Public Class Update_V684
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
CREATE NONCLUSTERED INDEX ix_bookingPriceFreePeriods
ON [dbo].[BookingPrice] ([AccommodationID],[ArrangementID],[ArrivalDate])
INCLUDE ([DatumtijdLaatstGewijzigd],[ParkID],[ExternID],[GroupID],[DepartureDate],[SingleStay],[StandardStay],[TripleStay],[QuadStay],[ExtraPerson],[ExtraChild],[ExtraBaby],[ExtraSenior],[NoDiscounts],[IsPricePerPerson])
                ", connection, trans)
                ' CommandTimeout is in seconds, so 6000 allows up to 100 minutes to build the
                ' index.
                cmd.CommandTimeout = 6000
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.84D
    End Function
End Class
