''' <summary>
''' Makes two name columns required NVARCHAR(255): Naam in ReserveringReiziger and Contactpersoon in
''' Klant, both altered by one command.
''' </summary>
Public Class Update_V578
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            ' Each ALTER COLUMN fails if existing rows still hold NULL or text longer than 255
            ' characters.
            Using cmd As New SqlClient.SqlCommand("
ALTER TABLE [dbo].[ReserveringReiziger]
ALTER COLUMN Naam NVARCHAR(255) NOT NULL

ALTER TABLE [dbo].[Klant]
ALTER COLUMN Contactpersoon NVARCHAR(255) NOT NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.78D
    End Function
End Class
