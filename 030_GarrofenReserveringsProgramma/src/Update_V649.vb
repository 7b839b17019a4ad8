''' <summary>
''' Adds the nullable columns ParkID (int) and ExternID (nvarchar(50)) to ReserveringGroep for
''' database version 6.49; existing rows get NULL in both.
''' </summary>
Public Class Update_V649
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' Hier alle wijzingen voor deze versie doorvoeren !
        Try
            ' Both columns are in one ALTER TABLE statement, so either both are added or, on an
            ' error, neither is.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ReserveringGroep 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.49D
    End Function
End Class
