''' <summary>
''' Adds the nullable int column VerplichtRateplan to Arrangement and the bit column
''' isPercentageDiscount to ArrangementExtraKosten, both on the caller's transaction, and reports
''' 6.45 as the database version this change belongs to.
''' </summary>
Public Class Update_V645
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' Hier alle wijzingen voor deze versie doorvoeren !
        Try
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[Arrangement] ADD VerplichtRateplan int NULL
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using
            ' The default 0 is what lets a NOT NULL column be added to a table that already has
            ' rows; each existing row receives 0.
            Using command As New SqlClient.SqlCommand("
                    ALTER TABLE [dbo].[ArrangementExtraKosten] ADD isPercentageDiscount bit NOT NULL default 0
                                                         ", connection, trans)
                command.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.45D
    End Function
End Class
