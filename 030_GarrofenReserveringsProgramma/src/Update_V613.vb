''' <summary>
''' Adds the CcvApiKey text column of up to 255 characters to Instelling as the 6.13 step.
''' </summary>
Public Class Update_V613
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' The default fills every existing Instelling row, so the NOT NULL column can be added
            ' to a populated table.
            Using cmd1 As New SqlClient.SqlCommand("
ALTER TABLE dbo.Instelling ADD CcvApiKey nvarchar(255) NOT NULL default ''
                ", connection, trans)
                cmd1.ExecuteNonQuery()

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.13D
    End Function

End Class
