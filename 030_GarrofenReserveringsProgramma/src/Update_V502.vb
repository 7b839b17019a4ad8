' Schema step for version 5.02 that adds OnlyUseMinstayForArrivalDay to InstellingenOnline as a
' NOT NULL bit. The DEFAULT 0 is what lets existing rows satisfy NOT NULL, because SQL Server
' fills them with 0 when the column is added.
Imports System.Data.SqlClient
Public Class Update_V502
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.InstellingenOnline ADD OnlyUseMinstayForArrivalDay bit NOT NULL DEFAULT 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.02
    End Function

End Class
