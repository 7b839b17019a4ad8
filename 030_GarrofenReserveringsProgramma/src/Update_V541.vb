''' <summary>
''' Adds SendMailAfterBooking to InstellingenOnline and ATLCommission to Accommodatie, then reports
''' 5.41. Both columns are NOT NULL, so their defaults are what allow the ADD on filled tables.
''' Existing InstellingenOnline rows get SendMailAfterBooking 1, and existing accommodations get an
''' ATLCommission of 0, stored as decimal(16,2).
''' </summary>
Public Class Update_V541
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline ADD SendMailAfterBooking bit NOT NULL default 1
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie ADD ATLCommission decimal(16,2) NOT NULL default 0
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.41
    End Function
End Class
