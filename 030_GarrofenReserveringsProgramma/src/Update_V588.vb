''' <summary>
''' Adds three columns in order, each in its own command on the caller's transaction, and reports
''' 5.88 as the version.
''' </summary>
Public Class Update_V588
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Vertrekdagen and IsVertrekDag allow NULL, so existing rows get NULL, and a failure
            ' in any command skips the ones after it.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Prijs]
                    ADD [Vertrekdagen] [int] NULL 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Boekingstabel]
                    ADD [IsVertrekDag] [bit] NULL 
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' NOT NULL needs the DEFAULT so that existing Prijs rows can be filled, here with 0
            ' (false).
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Prijs]
                    ADD [UseDepartureDays] [bit] NOT NULL DEFAULT 0
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.88D
    End Function
End Class
