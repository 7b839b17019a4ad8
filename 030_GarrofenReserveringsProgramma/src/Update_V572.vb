''' <summary>
''' Adds the flag ReferenceRequired to dbo.Betaalwijze, reported as version 5.72.
''' </summary>
Public Class Update_V572
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' DEFAULT 1 gives every existing Betaalwijze row the value 1, as well as any later
            ' insert that omits the column.
            Using command As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.Betaalwijze ADD ReferenceRequired bit NOT NULL DEFAULT 1
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.72D
    End Function

End Class
