''' <summary>
''' Adds a nullable DatumtijdLaatstGewijzigd datetime column to the Settings table and reports
''' version 7.77.
''' </summary>
Public Class Update_V777
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Settings is created by Update_V776, so this statement fails on a database where that
            ' table doesn't exist yet; existing rows get NULL.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Settings] ADD [DatumtijdLaatstGewijzigd] [datetime] NULL
                       ", connection, trans)
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 7.77
    End Function

End Class
