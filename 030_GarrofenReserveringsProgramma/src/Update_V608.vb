''' <summary>
''' Adds and fills an ordering column on ReviewQuestion, then fills the Actie flag from Update_V607,
''' in three commands run in order for version 6.08.
''' </summary>
Public Class Update_V608
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ReviewQuestion
                    ADD [ReviewQuestionOrder] int NOT NULL DEFAULT 0
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            ' Runs as a separate command after cmd1 because the new column must exist when this
            ' statement is compiled. Each question's order starts equal to its ID, e.g. IDs 3, 7
            ' and 9 give orders 3, 7 and 9.
            Using cmd2 As New SqlClient.SqlCommand("
                    UPDATE dbo.ReviewQuestion SET [ReviewQuestionOrder] = ID
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using

            ' Replaces the default 0 from Update_V607 on every Actie row with that row's IsKorting
            ' value.
            Using cmd3 As New SqlClient.SqlCommand("
                    UPDATE dbo.Actie SET [MeenemenInBellVillaTor] = IsKorting 
                ", connection, trans)
                cmd3.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.08D
    End Function

End Class
