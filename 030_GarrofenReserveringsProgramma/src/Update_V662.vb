''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V662
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' nvarchar(5) caps HotekCode at five characters, so a longer value in a later insert
            ' or update raises a truncation error. The column is nullable, so existing rows get
            ' NULL.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
ALTER TABLE [dbo].[Accommodatie] ADD HotekCode nvarchar(5) NULL; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Fixed Decimal constant, exact because of the D suffix.
        Return 6.62D
    End Function

#End Region


End Class
