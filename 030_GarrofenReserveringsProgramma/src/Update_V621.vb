' Adds the ReizigersVertrekAanpassen flag to InstellingenOnline unless that column already exists,
' and reports version 6.21.
Imports System.Data.SqlClient

Public Class Update_V621
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Tabel [InstellingenOnline] aanpassen -> indien al aangepast, dan niet opnieuw doen!

            Using cmd As New SqlClient.SqlCommand($"
                  If Not EXISTS(
                          SELECT * 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[InstellingenOnline]') 
                                 And name = 'ReizigersVertrekAanpassen'
                  )
                    BEGIN
                           ALTER TABLE dbo.InstellingenOnline ADD ReizigersVertrekAanpassen bit NOT NULL default 0
                    END
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.21
    End Function

End Class
