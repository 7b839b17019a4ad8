' Version 5.16 step that adds CanCreateBookingOwners to Instelling as a NOT NULL bit defaulting to
' 0, so existing settings rows read as false after the change.
Imports System.Data.SqlClient

Public Class Update_V516
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(ByVal connection As System.Data.SqlClient.SqlConnection, ByVal trans As System.Data.SqlClient.SqlTransaction, ByVal isBackup As Boolean)

        Try


            Using cmd = New SqlCommand(" ALTER TABLE dbo.Instelling ADD CanCreateBookingOwners bit NOT NULL default 0", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            ' Rethrows the exception unchanged; the caller owns trans and decides on any rollback.
            Throw

        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.16
    End Function

End Class
