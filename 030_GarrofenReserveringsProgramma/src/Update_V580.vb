''' <summary>
''' Removes AccommodationID from ReviewQuestionResult and then adds a nullable DateTime column to
''' ReviewResult, as two commands in order on the caller's transaction.
''' </summary>
Public Class Update_V580
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' The drop fails while a constraint or index still depends on the column, and the
            ' exception then skips the second command.
            Using cmd As New SqlClient.SqlCommand("
                                    ALTER TABLE dbo.ReviewQuestionResult DROP COLUMN AccommodationID
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
            Using cmd As New SqlClient.SqlCommand("
                                    ALTER TABLE dbo.ReviewResult ADD DateTime datetime NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' As a Decimal, 5.8D is numerically equal to 5.80.
        Return 5.8D
    End Function
End Class
