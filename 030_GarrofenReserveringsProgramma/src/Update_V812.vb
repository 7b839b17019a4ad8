''' <summary>
''' Grants three permission paths to every user flagged IsV2 = 1 by inserting Recht rows with
''' Toegestaan set to 1, as version 8.12.
''' </summary>
Public Class Update_V812
    Inherits DbUpdate

    Public Sub New()

    End Sub

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' UNION ALL yields one row per user per path, so 4 flagged users give 12 inserted
            ' rows.
            Using cmd As New SqlClient.SqlCommand("
INSERT INTO Recht (Gebruiker, Pad, Toegestaan)
SELECT ID, '_Reservations_Check', 1 FROM Gebruiker WHERE IsV2 = 1 UNION ALL
SELECT ID, '_Accommodations_ChangeRequest', 1 FROM Gebruiker WHERE IsV2 = 1 UNION ALL 
SELECT ID, '_Settings_Connections', 1 FROM Gebruiker WHERE IsV2 = 1         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.12D
    End Function

End Class
