' Renames one payment method inside the caller's transaction and records the change as database
' version 6.42.
Imports System.Data.SqlClient

Public Class Update_V642
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, ByVal trans As SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Both the ID and the old name must match, so a row that is already renamed or named
            ' differently is left alone, and running this again changes nothing.
            Using sqlCom = New SqlCommand("
                    UPDATE Betaalwijze SET Naam = 'Verrekening annulering' WHERE ID = 3 AND Naam = 'Factuur'
                                                         ", connection, trans)
                sqlCom.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.42D
    End Function

End Class
