''' <summary>
''' Adds ATL account and pricing columns to Accommodatie in one ALTER TABLE on the caller's
''' transaction, then reports 5.39: three text fields, an integer ATLPriceSyncType and a decimal
''' ATLToeslag. Every column is NOT NULL with a default, so existing accommodations are filled with
''' it; ATLToeslag holds up to 16 digits, 2 of them after the point.
''' </summary>
Public Class Update_V539
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Accommodatie ADD ATLUsername nvarchar(255) NOT NULL default '',
                                                     ATLPassword nvarchar(255) NOT NULL default '',
                                                     ATLCode nvarchar(255) NOT NULL default '',
                                                     ATLPriceSyncType int NOT NULL default 0,
                                                     ATLToeslag decimal(16,2) NOT NULL default 0
                                                         ", connection, trans)

                cmd.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.39
    End Function
End Class
