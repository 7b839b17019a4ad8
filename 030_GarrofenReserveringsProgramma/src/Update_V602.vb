''' <summary>
''' Adds the park-link columns from Update_V601 to the lookup tables Land, Taal and Arrangement,
''' each with its own ALTER, as the 6.02 step.
''' </summary>
Public Class Update_V602
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' ParkID and ExternID are nullable with no default, so every existing country,
            ' language and arrangement row gets NULL in both.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Land 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            ' Taal gets its Code column later, in Update_V614, and that step's updates do not read
            ' these two columns.
            Using cmd2 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Taal 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using

            Using cmd3 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Arrangement 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd3.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.02D
    End Function

End Class
