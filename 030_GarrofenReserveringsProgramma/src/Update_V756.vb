' Adds a nonclustered index on BookingPrice keyed on IsDeleted, then ArrivalDate, with
' AccommodationID stored at the leaf level. A query filtering on those two columns can then read
' the accommodation without touching the base table.
Imports System.Data.SqlClient

Public Class Update_V756
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            Using command As SqlCommand = New SqlCommand("

CREATE NONCLUSTERED INDEX ix_bookingPrice_arrivaldate
ON [dbo].[BookingPrice] ([IsDeleted],[ArrivalDate])
INCLUDE ([AccommodationID])

                ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.56D 'Set database number to match db before update
    End Function
End Class
