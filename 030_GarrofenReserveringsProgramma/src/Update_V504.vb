''' <summary>
''' Schema step for version 5.04 that adds a nullable nvarchar(255) TijdZone column to
''' InstellingenOnline, leaving existing rows NULL.
''' </summary>
Public Class Update_V504
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New System.Data.SqlClient.SqlCommand(" ALTER TABLE dbo.InstellingenOnline ADD TijdZone nvarchar(255) NULL", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows the same exception with its stack trace; nothing is logged or rolled back
            ' here.
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.04
    End Function

End Class
