''' <summary>
''' Schema step for database version 5.01: adds nullable StartedOn to TaakDefinitie and
''' ReservationId to Taak inside the caller's transaction, so existing rows get NULL in both.
''' </summary>
Public Class Update_V501
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try

            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.TaakDefinitie ADD StartedOn datetime NULL ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' This is a separate command from the first ALTER, so if it fails, the StartedOn
            ' column stays pending until the caller rolls back trans.
            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.Taak ADD ReservationId int NULL ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.01
    End Function

End Class
