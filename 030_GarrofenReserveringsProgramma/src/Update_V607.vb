''' <summary>
''' Adds the bit flags BellVillaZonderCommissie to Instelling and MeenemenInBellVillaTor to Actie,
''' both defaulting to 0, for version 6.07.
''' </summary>
Public Class Update_V607
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling
                    ADD [BellVillaZonderCommissie] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            ' The Actie flag starts at 0 for every row here, and Update_V608 then overwrites it
            ' from IsKorting.
            Using cmd2 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Actie
                    ADD [MeenemenInBellVillaTor] bit NOT NULL DEFAULT 0
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.07D
    End Function

End Class
