''' <summary>
''' Adds a nullable MinAantalNachtenVoorAankomst integer to Actie as the 5.98 step.
''' </summary>
Public Class Update_V598
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' The column is nullable with no default, so every existing Actie row gets NULL rather
            ' than a number.
            Using cmd1 As New SqlClient.SqlCommand("
                ALTER TABLE [dbo].[Actie]
                    ADD [MinAantalNachtenVoorAankomst] int NULL 
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.98D
    End Function

End Class
