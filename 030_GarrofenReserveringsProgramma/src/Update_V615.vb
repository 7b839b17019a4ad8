' Adds contact and address columns to Reservering and fills them from each reservation's Klant
' row. This takes two commands on the caller's transaction, and the class reports version 6.15.
Imports System.Data.SqlClient

Public Class Update_V615
    Inherits DbUpdate

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try
            'Nieuw veld in [Reservering]
            'Over van Klant naar Reservering
            Using cmd As New SqlClient.SqlCommand($"
                    ALTER TABLE dbo.Reservering ADD Contactpersoon nvarchar(255) NOT NULL default '',
                                                    Adres nvarchar(255) NOT NULL default '',
                                                    Postcode nvarchar(255) NOT NULL default '',
                                                    Woonplaats nvarchar(255) NOT NULL default '',
                                                    TelefoonThuis nvarchar(255) NOT NULL default '',
                                                    TelefoonMobiel nvarchar(255) NOT NULL default '',
                                                    Email nvarchar(255) NOT NULL default '',
                                                    IBAN nvarchar(255) NOT NULL default '',
                                                    Land int NULL
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

            'Update nieuwe velden
            Using cmd As New SqlClient.SqlCommand($"
                   UPDATE Reservering SET Contactpersoon = k.Contactpersoon, Adres= k.Adres, Postcode = k.Postcode, Woonplaats = k.Woonplaats, TelefoonThuis = k.TelefoonThuis, TelefoonMobiel = k.TelefoonMobiel, Email = k.Email, IBAN = ISNULL(k.IBAN,''), Land = k.Land
                   FROM Reservering r 
                   INNER JOIN Klant k ON r.Klant = k.ID
                ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal

        Return 6.15
    End Function

End Class
