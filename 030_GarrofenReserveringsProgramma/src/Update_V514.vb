' Version 5.14 step that adds a nullable datetime column to Reservering, leaving it NULL on every
' existing reservation.
Imports System.Data.SqlClient

Public Class Update_V514
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.Reservering ADD UpdateWebhotelier datetime NULL", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace.
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.14
    End Function

End Class
