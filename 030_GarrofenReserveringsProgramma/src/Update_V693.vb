''' <summary>
''' Adds two NOT NULL nvarchar(255) columns, PossibleActionIds and PossibleArrangementIds, to
''' BookingPrice, with defaults that fill existing rows, and reports version 6.93.
''' </summary>
Public Class Update_V693
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Both columns are added in one ALTER TABLE statement, so either both are added or the
            ' statement fails.
            Using cmd As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.BookingPrice
                    ADD [PossibleActionIds] nvarchar(255) NOT NULL DEFAULT '',
                        [PossibleArrangementIds] nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.93D
    End Function
End Class
