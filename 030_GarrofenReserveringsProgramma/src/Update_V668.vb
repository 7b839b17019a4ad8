''' <summary>
''' Responsible for updating the database.
''' </summary>

Public Class Update_V668
    Inherits DbUpdate

#Region "Public Functions"

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' The DEFAULT 0 is what allows a NOT NULL bit to be added to a table that already has
            ' rows, and every existing InstellingenOnline row gets 0.
            Using command As SqlClient.SqlCommand = New SqlClient.SqlCommand("
                ALTER TABLE [dbo].[InstellingenOnline] ADD SetMaxstaysNightly bit NOT NULL DEFAULT 0; 
                                                                     ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Decimal literal; the D suffix keeps 6.68 exact.
        Return 6.68D
    End Function

#End Region


End Class
