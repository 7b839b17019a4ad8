''' <summary>
''' Adds a MetTijd bit flag to AccommodatieBlokkering and reports version 5.94.
''' </summary>
Public Class Update_V594
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' DEFAULT 0 sets the flag to 0 on every existing blocking row, which lets NOT NULL
            ' hold on a populated table.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[AccommodatieBlokkering]
                    ADD [MetTijd] [bit] NOT NULL DEFAULT 0
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.94D
    End Function

End Class
