''' <summary>
''' Adds three InstellingenOnline columns in one statement and a RoundPricesTo column to Instelling
''' in a second, both on the caller's transaction, then reports 5.47. Existing InstellingenOnline
''' rows get 0 for SendMailAfterChannelBooking and SyncPricesNightly. DefaultRateplan is nullable
''' with no default, so it starts as NULL.
''' </summary>
Public Class Update_V547
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline ADD SendMailAfterChannelBooking bit NOT NULL default 0,
                                                           SyncPricesNightly bit NOT NULL default 0,
                                                           DefaultRateplan int NULL
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            ' Existing Instelling rows start at 0.00, kept to two decimal places.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling ADD RoundPricesTo decimal(16,2) NOT NULL default 0
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.47
    End Function
End Class
