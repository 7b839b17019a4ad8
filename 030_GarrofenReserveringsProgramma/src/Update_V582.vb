''' <summary>
''' Adds the CancelConformPercentage flag to ExtraKosten in the caller's transaction, tied to
''' version 5.82.
''' </summary>
Public Class Update_V582
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Existing rows receive 0 (false) from the default, which the NOT NULL constraint
            ' requires.
            Using cmd As New SqlClient.SqlCommand("
                                    ALTER TABLE dbo.ExtraKosten ADD CancelConformPercentage bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.82D
    End Function
End Class
