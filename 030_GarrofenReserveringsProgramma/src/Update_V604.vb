''' <summary>
''' Adds a nullable Openid column of up to 255 characters to Klant as the 6.04 step.
''' </summary>
Public Class Update_V604
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' There is no default, so all existing customers start with NULL here.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Klant
                    ADD [Openid] nvarchar(255) NULL
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.04D
    End Function

End Class
