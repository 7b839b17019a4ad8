''' <summary>
''' Adds a nullable int column ArrangementAccommodatieID to dbo.ReserveringRegel, reported as
''' version 5.69.
''' </summary>
Public Class Update_V569
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' Existing lines get NULL, and the ALTER fails if the column already exists.
            Using command As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.ReserveringRegel ADD ArrangementAccommodatieID int NULL 
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.69D
    End Function

End Class
