''' <summary>
''' Adds three NOT NULL columns to Instelling for the Airbnb refresh token, access token and token
''' expiry, each with a default so existing rows are filled, and reports version 6.91.
''' </summary>
Public Class Update_V691
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' The token columns are nvarchar(50), so storing a longer token fails with a
            ' truncation error.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling
                    ADD [AirbnbRefreshtoken] nvarchar(50) NOT NULL DEFAULT '',
                        [AirbnbAccesstoken] nvarchar(50) NOT NULL DEFAULT '',
                        [AirbnbnTokenExpiresAtUtc] datetime NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.91D
    End Function
End Class
