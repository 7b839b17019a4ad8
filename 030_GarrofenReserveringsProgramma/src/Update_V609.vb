' Adds a nullable CreatedOn timestamp to Betaling and two nullable timestamps to Accommodatie.
' Each ALTER runs as its own command on the connection and transaction the caller passes in. The
' class reports 6.09 as the version these changes belong to.
Imports System.Data.SqlClient

Public Class Update_V609
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Nieuw veld in [Betaling]

            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.Betaling
                    ADD [CreatedOn] DateTime NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            'Nieuwe velden in [Accommodatie]
            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.Accommodatie
                    ADD [HControlSendOn] DateTime NULL,
                        [HControlReceivedOn] DateTime NULL
                ", connection, trans)
                ' Both columns are nullable and have no default, so existing accommodation rows
                ' get NULL in each.
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.09
    End Function

End Class
