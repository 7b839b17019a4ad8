''' <summary>
''' Widens the address columns on ReserveringReiziger and Klant to nvarchar(255) in one
''' multi-statement batch, with a long timeout because changing column types can rewrite every row.
''' </summary>
Public Class Update_V592
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Traveller columns become nullable while customer columns stay required, and
            ' ExecuteNonQuery throws if any Klant row holds NULL in Adres, Postcode or Woonplaats.
            Using cmd1 As New SqlClient.SqlCommand("

ALTER TABLE [dbo].[ReserveringReiziger]
ALTER COLUMN Adres NVARCHAR(255) NULL
ALTER TABLE [dbo].[ReserveringReiziger]
ALTER COLUMN Postcode NVARCHAR(255) NULL
ALTER TABLE [dbo].[ReserveringReiziger]
ALTER COLUMN Plaats NVARCHAR(255) NULL

ALTER TABLE [dbo].[Klant]
ALTER COLUMN Adres NVARCHAR(255) NOT NULL
ALTER TABLE [dbo].[Klant]
ALTER COLUMN Postcode NVARCHAR(255) NOT NULL
ALTER TABLE [dbo].[Klant]
ALTER COLUMN Woonplaats NVARCHAR(255) NOT NULL

                ", connection, trans)
                ' CommandTimeout is in seconds: 6000 s is 100 minutes, against the 30 s default.
                cmd1.CommandTimeout = 6000
                cmd1.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.92D
    End Function

End Class
