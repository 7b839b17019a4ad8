''' <summary>
''' Adds a GarrofenLayerUrl column of up to 255 characters to InstellingenOnline for version 5.97.
''' </summary>
Public Class Update_V597
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' The default fills existing rows, so the NOT NULL column can be added without
            ' changing any data first.
            Using cmd1 As New SqlClient.SqlCommand("
                ALTER TABLE [dbo].[InstellingenOnline]
                    ADD [GarrofenLayerUrl] nvarchar(255) NOT NULL DEFAULT ''
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.97D
    End Function

End Class
