''' <summary>
''' Adds VerplichtRateplan to Arrangement and isPercentageDiscount to ArrangementExtraKosten with
''' the same definitions as Update_V645, but each only when sys.columns shows the column is not
''' there yet. A database where Update_V645 already ran therefore passes through unchanged instead
''' of failing on a duplicate column. Both batches run in order on the caller's transaction, and the
''' method reports 6.5 as its version.
''' </summary>
Public Class Update_V650
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' Hier alle wijzingen voor deze versie doorvoeren !
        Try
            ' OBJECT_ID gives NULL for a missing table, so no sys.columns row matches, NOT EXISTS
            ' is true, and the ALTER runs and fails on the absent table.
            Using command As New SqlClient.SqlCommand("
                    If Not EXISTS(
                          SELECT * 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[Arrangement]') 
                                 And name = 'VerplichtRateplan'
                  )
                    BEGIN
                         ALTER TABLE [dbo].[Arrangement] ADD VerplichtRateplan int NULL
                    END
                    
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            Using command As New SqlClient.SqlCommand("
                    If Not EXISTS(
                          SELECT * 
                          From sys.columns 
                          Where object_id = OBJECT_ID(N'[dbo].[ArrangementExtraKosten]') 
                                 And name = 'isPercentageDiscount'
                  )
                    BEGIN
                         ALTER TABLE [dbo].[ArrangementExtraKosten] ADD isPercentageDiscount bit NOT NULL default 0
                    END

                    
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' As a Decimal, 6.5D equals 6.50, so it lies between 6.49 and 6.51.
        Return 6.5D
    End Function
End Class
