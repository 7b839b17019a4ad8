' Version 5.11 step that adds an Actiefdagen int column, NOT NULL with default 127, to both Actie
' and Arrangement, so every existing row in each table starts at 127.
Imports System.Data.SqlClient

Public Class Update_V511
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.Actie ADD Actiefdagen int NOT NULL default 127", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            ' This is a separate command; if it fails, the Actie column stays pending in trans
            ' until the caller rolls back.
            Using cmd = New SqlCommand(" ALTER TABLE dbo.Arrangement ADD Actiefdagen int NOT NULL default 127", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.11
    End Function

End Class
