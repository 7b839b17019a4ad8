''' <summary>
''' For reservations with status 10 whose external number matches the LIKE prefix, rebuilds arrival
''' and departure from the Datum column while keeping their clock times, and reports version 6.86.
''' Errors are caught and discarded.
''' </summary>
Public Class Update_V685
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Example: Datum on day D, an Aankomstdatum time of 14:00 and a Vertrekdatum time of
            ' 11:00 give arrival D 14:00 and departure D+1 11:00. Adding two datetime values adds
            ' the second one's time of day as an offset.
            Using cmd As New SqlClient.SqlCommand("
                        UPDATE reservering SET Aankomstdatum = cast(Datum as datetime) + cast(cast(Aankomstdatum as time) as datetime), 
                                               Vertrekdatum = cast(Dateadd(day, 1, Datum) as datetime) + cast(cast(Vertrekdatum as time) as datetime) 
                        WHERE Status = 10 AND ExternReserveringnummer LIKE 'Eijsink.%'
                ", connection, trans)
                cmd.CommandTimeout = 6000
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.86D
    End Function
End Class
