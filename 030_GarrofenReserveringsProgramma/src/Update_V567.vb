''' <summary>
''' Adds Prijs.IsArrangementPrice and Arrangement.PriceType only where they are missing, so it
''' succeeds both on databases that already have them and on those that do not. The version reported
''' is 5.67.
''' </summary>
Public Class Update_V567
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' sys.columns lists a table's columns by object_id. If dbo.Prijs is missing, OBJECT_ID
            ' returns NULL and EXISTS is false, so the ALTER still runs and raises the error for
            ' the absent table.
            Using command As New SqlClient.SqlCommand("
                  If Not EXISTS(
                          SELECT * 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[Prijs]') 
                                 And name = 'IsArrangementPrice'
                  )
                    BEGIN
                         ALTER TABLE dbo.Prijs ADD IsArrangementPrice bit NOT NULL default 0
                    END
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            Using command As New SqlClient.SqlCommand("
                  If Not EXISTS(
                          SELECT * 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[Arrangement]') 
                                 And name = 'PriceType'
                  )
                    BEGIN
                         ALTER TABLE dbo.Arrangement ADD PriceType int NOT NULL default 0
                    END
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.67D
    End Function

End Class
