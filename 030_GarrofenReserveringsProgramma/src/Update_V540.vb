''' <summary>
''' Adds CanCombine to Rateplan and MaxBookNights to InstellingenOnline, in that order on the
''' caller's transaction. The defaults decide existing rows: every current rate plan gets CanCombine
''' 1, and each InstellingenOnline row gets 21.
''' </summary>
Public Class Update_V540
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Rateplan ADD CanCombine bit NOT NULL default 1
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.InstellingenOnline ADD MaxBookNights int NOT NULL default 21
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' As a Decimal, 5.4 equals 5.40, which sorts after 5.39 and before 5.41.
        Return 5.4
    End Function
End Class
