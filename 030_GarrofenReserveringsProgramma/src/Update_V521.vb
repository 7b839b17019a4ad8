' Renames the ReserveringRegel column Termijn to AantalNachten for version 5.21; the data in the
' column is kept.
Imports System.Data.SqlClient

Public Class Update_V521
    Inherits DbUpdate


    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try
            ' The 'COLUMN' argument makes sp_rename read the first name as table.column. Queries
            ' and views that still use Termijn no longer resolve.
            Using cmd As New SqlCommand(" sp_rename 'ReserveringRegel.Termijn', 'AantalNachten', 'COLUMN'; ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.21D
    End Function
End Class
