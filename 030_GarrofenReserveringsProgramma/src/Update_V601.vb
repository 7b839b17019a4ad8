''' <summary>
''' Adds the same pair of nullable columns, ParkID and ExternID, to Klant, Actie, ExtraKosten,
''' Rateplan and Reservering, using one ALTER per table on the caller's transaction. It repeats the
''' Accommodatie change from Update_V599. A failure on any table throws before the later tables are
''' altered.
''' </summary>
Public Class Update_V601
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' The columns are nullable with no defaults, so existing customers, and the rows of
            ' the four tables below, keep NULL in both. ParkID has no foreign key to Park.
            Using cmd1 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Klant 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd1.ExecuteNonQuery()
            End Using

            Using cmd2 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Actie 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd2.ExecuteNonQuery()
            End Using

            ' ExtraKosten rows keep the negated Regelnummer values written by Update_V596, because
            ' this ALTER only adds columns.
            Using cmd3 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.ExtraKosten 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd3.ExecuteNonQuery()
            End Using

            Using cmd4 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Rateplan 
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd4.ExecuteNonQuery()
            End Using

            Using cmd5 As New SqlClient.SqlCommand("
                    ALTER TABLE dbo.Reservering
                    ADD [ParkID] int NULL, ExternID nvarchar(50) NULL
                    
                ", connection, trans)
                cmd5.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 6.01 compares above 5.99, so ordering by this decimal places this step after
        ' Update_V599.
        Return 6.01D
    End Function

End Class
