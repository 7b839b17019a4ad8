''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V664
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Nullable column of up to 255 characters. Existing Account rows receive NULL, so
            ' nothing else has to be filled in before or after the ALTER.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
ALTER TABLE [dbo].[Account] ADD Email nvarchar(255) NULL; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows the caught exception with its stack trace preserved.
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.64D
    End Function

#End Region


End Class
