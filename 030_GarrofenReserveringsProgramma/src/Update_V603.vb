''' <summary>
''' Adds park-link columns and an integer setting, BepaalAnulleringFactuurDatum, to Instelling in
''' two separate ALTERs for version 6.03.
''' </summary>
Public Class Update_V603
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            ' NOT NULL with default 0 fills every existing Instelling row with 0. If cmd1 throws,
            ' this command is never reached.
            Using cmd2 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Instelling 
                    ADD [BepaalAnulleringFactuurDatum] int NOT NULL default 0
                    
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.03D
    End Function

End Class
