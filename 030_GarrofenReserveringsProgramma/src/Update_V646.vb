''' <summary>
''' Adds the bit column ShowArrangementChooser to Instelling on the caller's transaction, for
''' database version 6.46; existing rows receive the default 0, and the ALTER fails if the column
''' already exists.
''' </summary>
Public Class Update_V646
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' Hier alle wijzingen voor deze versie doorvoeren !
        Try
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Instelling] ADD ShowArrangementChooser bit NOT NULL default 0
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            ' Rethrows the same exception with its stack trace intact.
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.46D
    End Function
End Class
