''' <summary>
''' Creates KlantView, which returns every client row from Klant with the names of the
''' accommodations that client owns joined into one comma-separated Accommodatie column.
''' DatabaseWijzingenDoorvoeren runs the single CREATE VIEW on the caller's connection and
''' transaction and rethrows any failure. WijzingVoorDatabaseVersienummer ties the change to version
''' 8.09.
''' </summary>
Public Class Update_V809
    Inherits DbUpdate

    Public Sub New()

    End Sub

    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try


            ' The LEFT JOIN keeps clients who own no accommodation; their Accommodatie is NULL,
            ' because STRING_AGG over only NULLs returns NULL. A client owning accommodations A
            ' and B still yields one row with A,B, since every selected client column is repeated
            ' in GROUP BY. The view does not filter on IsDeleted, so deleted clients appear too,
            ' with that column exposed for readers. CREATE VIEW fails if KlantView already exists
            ' and must be the only statement in its batch.
            Using cmd As New SqlClient.SqlCommand("
CREATE VIEW KlantView
AS
SELECT 
       k.[ID]
      ,k.[Contactpersoon]
      ,k.[Adres]
      ,k.[Postcode]
      ,k.[Woonplaats]
      ,k.[Land]
      ,k.[Bankrekeningnummer]
      ,k.[NaamRekeninghouder]
      ,k.[Code]
      ,k.[TelefoonThuis]
      ,k.[TelefoonMobiel]
      ,k.[Fax]
      ,k.[Email]
      ,k.[Btwnr]
      ,k.[Guid]
      ,k.[Taal]
      ,k.[DatumTijdLaatstGewijzigd]
      ,k.[IBAN]
      ,k.[BIC]
      ,k.[KlantType]
      ,k.[Wachtwoord]
      ,k.[Provisie]
      ,k.[AantalDagenEigengebruik]
      ,k.[KortingEigengebruik]
      ,k.[GrootboekrekeningEindafrekening]
      ,k.[Email2]
      ,k.[IsDeleted]
      ,k.[TimeStamp]
      ,k.[Mailen]
      ,k.[Adres2]
      ,k.[Aanhef]
      ,k.[Voornaam]
      ,k.[Achternaam]
      ,k.[Tussenvoegsel]
      ,k.[Bedrijfsnaam]
      ,k.[Alert]
      ,k.[Straat]
      ,k.[Huisnummer]
      ,k.[HuisnummerToevoeging]
      ,k.[CreatedOn]
      ,k.[OmzetEigenaarTonen]
      ,k.[NeedsPersonalData]
      ,k.[ExternalBookkeepingId]
      ,k.[Vrijveld1]
      ,k.[Vrijveld2]
      ,k.[Vrijveld3]
      ,k.[Vrijveld4]
      ,k.[Vrijveld5]
      ,k.[Password]
      ,k.[ParkID]
      ,k.[ExternID]
      ,k.[Openid]
      ,k.[EmailVerified]
      ,k.[EmailVerificationCode],
	  STRING_AGG(a.Naam, ',') AS Accommodatie
  FROM [dbo].[Klant] k
  LEFT JOIN [dbo].[Accommodatie] a ON k.ID = a.Eigenaar
  GROUP BY 
   k.[ID]
      ,k.[Contactpersoon]
      ,k.[Adres]
      ,k.[Postcode]
      ,k.[Woonplaats]
      ,k.[Land]
      ,k.[Bankrekeningnummer]
      ,k.[NaamRekeninghouder]
      ,k.[Code]
      ,k.[TelefoonThuis]
      ,k.[TelefoonMobiel]
      ,k.[Fax]
      ,k.[Email]
      ,k.[Btwnr]
      ,k.[Guid]
      ,k.[Taal]
      ,k.[DatumTijdLaatstGewijzigd]
      ,k.[IBAN]
      ,k.[BIC]
      ,k.[KlantType]
      ,k.[Wachtwoord]
      ,k.[Provisie]
      ,k.[AantalDagenEigengebruik]
      ,k.[KortingEigengebruik]
      ,k.[GrootboekrekeningEindafrekening]
      ,k.[Email2]
      ,k.[IsDeleted]
      ,k.[TimeStamp]
      ,k.[Mailen]
      ,k.[Adres2]
      ,k.[Aanhef]
      ,k.[Voornaam]
      ,k.[Achternaam]
      ,k.[Tussenvoegsel]
      ,k.[Bedrijfsnaam]
      ,k.[Alert]
      ,k.[Straat]
      ,k.[Huisnummer]
      ,k.[HuisnummerToevoeging]
      ,k.[CreatedOn]
      ,k.[OmzetEigenaarTonen]
      ,k.[NeedsPersonalData]
      ,k.[ExternalBookkeepingId]
      ,k.[Vrijveld1]
      ,k.[Vrijveld2]
      ,k.[Vrijveld3]
      ,k.[Vrijveld4]
      ,k.[Vrijveld5]
      ,k.[Password]
      ,k.[ParkID]
      ,k.[ExternID]
      ,k.[Openid]
      ,k.[EmailVerified]
      ,k.[EmailVerificationCode]
                                                         ", connection, trans)
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' 8.09 places this after the ReserveringenGroupedView change reported as 8.08.
        Return 8.09D
    End Function

End Class
