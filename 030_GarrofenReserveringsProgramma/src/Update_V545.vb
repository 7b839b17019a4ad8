''' <summary>
''' Adds a NoDiscounts bit column to both Prijs and Boekingstabel, in that order on the caller's
''' transaction, and reports 5.45. The column is NOT NULL with default 0, so existing prices and
''' Boekingstabel rows start at 0.
''' </summary>
Public Class Update_V545
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Prijs ADD NoDiscounts bit NOT NULL DEFAULT 0
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Boekingstabel ADD NoDiscounts bit NOT NULL DEFAULT 0
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.45
    End Function
End Class
