''' <summary>
''' Adds a bit flag IsAccommodationIncluded to dbo.Arrangement, defaulting to 0, and a nullable int
''' ArrangementID to dbo.ReserveringRegel. The version reported is 5.68.
''' </summary>
Public Class Update_V568
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            Using command As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.Arrangement ADD IsAccommodationIncluded bit NOT NULL default 0
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using

            ' The column allows NULL and has no default, so existing reservation lines get NULL.
            ' No foreign key is declared for it.
            Using command As New SqlClient.SqlCommand("
                   ALTER TABLE dbo.ReserveringRegel ADD ArrangementID int NULL
                ", connection, trans)
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.68D
    End Function

End Class
