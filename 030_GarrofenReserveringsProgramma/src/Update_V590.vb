''' <summary>
''' Adds two bit flags to the Instelling table with a single ALTER run on the caller's connection
''' and transaction, and reports 5.9 as the database version this change belongs to.
''' </summary>
Public Class Update_V590
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' NOT NULL with DEFAULT 0 makes SQL Server fill every existing row with 0, so the
            ' ALTER succeeds on a populated table.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Instelling]
                    ADD [AccommodatieRegelsOpSlotBijOpslaan] [bit] NOT NULL DEFAULT 0,
                        [BlokkeringenOpTijd] [bit] NOT NULL DEFAULT 0
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows unchanged, so the caller sees the original exception and stack trace.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.9D
    End Function

End Class
