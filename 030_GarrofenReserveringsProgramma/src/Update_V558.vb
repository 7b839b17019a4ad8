' Copies the ToegepasteActie of each reservation line into the ReserveringRegelActie table that
' the 5.57 update creates, and reports version 5.58.
Imports System.Data.SqlClient

Public Class Update_V558
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try

            'ReserveringRegelActie vullen
            Dim sqlString As String = "
                INSERT INTO ReserveringRegelActie (ActieID, ReserveringRegelID, Bedrag) 
                SELECT ToegepasteActie, ID, 0 
                FROM ReserveringRegel
                WHERE ToegepasteActie IS NOT NULL
                "
            ' Only lines with a non-NULL ToegepasteActie produce a row, with Bedrag set to 0. Each
            ' copied value must match an Actie.ID, or the foreign key from 5.57 rejects the whole
            ' INSERT.
            Using cmd As New SqlCommand(sqlString, connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.58D
    End Function

End Class
