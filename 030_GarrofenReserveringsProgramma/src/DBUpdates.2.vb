' Defines database upgrade steps. Each subclass of the abstract DbUpdate supplies one SQL schema
' change and the version number that change brings the database to. The caller runs a step through
' VoerDatabaseWijzingenDoor, which first runs the subclass's change and then writes that version
' into Instelling.Versie. Both commands use the caller's connection and transaction, so they
' belong to one unit of work. Update_V815 redefines the ReserveringenGroupedView view, and
' Update_V816 adds an index on Reservering.
Imports System.Data.SqlClient

''' <summary>
''' Upgrade step for version 8.15. It replaces the definition of ReserveringenGroupedView with ALTER
''' VIEW, so the view must already exist or the statement fails.
''' </summary>
Public Class Update_V815
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        ' Any exception is rethrown unchanged, so the failure reaches VoerDatabaseWijzingenDoor
        ' and its caller before the version number is written.
        Try

            ' The view returns one row per reservation whose isdeleted is NULL, grouped on the
            ' reservation and customer columns. Because the WHERE clause tests rr.regelsoort, a
            ' reservation with no lines has a NULL there, fails the test and gets no row. Lines of
            ' soort 5 are dropped before aggregation. Amounts are split by RegelSoort: with lines
            ' of soort 1 at 100 and soort 3 at 20, HuurInclusief is 100 and TotaalInclusiefOverig
            ' is 20. STRING_AGG builds comma-separated lists with one entry per remaining line and
            ' skips NULL values.
            Using comm = New SqlCommand("
ALTER VIEW [dbo].[ReserveringenGroupedView] 
AS 
                SELECT TOP (100) PERCENT   r.aankomstdatum, 
                           r.vertrekdatum, 
                           r.status, 
                           r.datumtijdlaatstgewijzigd, 
                           r.id, 
                           STRING_AGG(rr.accommodatie, ',') AS Accommodaties, 
                           STRING_AGG(a.Naam, ',') AS AccommodatieNamen, 
                           ISNULL(r.volwassen, 0) + ISNULL(r.kind, 0) + ISNULL(r.baby, 0) + ISNULL(r.Senior, 0) AS AantalPersonen, 
                           r.totaalinclusiefbtw, 
						   SUM(CASE WHEN RegelSoort = 3 THEN PrijsInclusief ELSE 0 END) AS TotaalInclusiefOverig,
						   SUM(CASE WHEN RegelSoort = 1 THEN PrijsInclusief ELSE 0 END) AS HuurInclusief,
						   SUM(CASE WHEN RegelSoort = 1 THEN PrijsExclusief ELSE 0 END) AS HuurExclusief,
						   STRING_AGG(e.Code, ',') AS ExtraKostenCodes, 
						   STRING_AGG(rr.ToegepasteRateplan, ',') AS ToegepasteRateplans,
						   STRING_AGG(rr.ToegepasteActie, ',') AS ToegepasteActies,
						   STRING_AGG(rr.ArrangementID, ',') AS ToegepasteArrangementen,
                           k.contactpersoon, 
                           k.klanttype, 
                           r.bronaccommodatieid, 
                           r.bronreserveringid, 
                           r.reserveringnummer, 
                           k.adres, 
                           k.postcode, 
                           k.woonplaats, 
                           r.factuurdatum, 
                           r.bevestigingdatum, 
                           r.annuleringdatum, 
                           r.vervaldatum, 
                           r.datum, 
                           r.factuurnummer, 
                           r.betaald, 
						   (ISNULL(r.TotaalInclusiefBtw, 0)  - ISNULL(r.Betaald, 0)) AS Openstaand,
                           r.eigenkenmerk, 
                           r.vlag, 
                           r.kleur, 
                           k.id                                  AS KlantID, 
                           r.onlinebetalenid, 
                           ISNULL(r.onlinebetalenbedrag, 0) AS onlinebetalenbedrag, 
                           r.guid, 
                           k.email,
                           r.ingechecked, 
                           r.gevondenvia, 
                           k.land, 
                           k.taal, 
                           r.volwassen, 
                           ISNULL(r.kind, 0)                     AS Kind, 
                           ISNULL(r.baby, 0)                     AS Baby, 
                           r.vrijveld1, 
                           r.vrijveld2, 
                           r.vrijveld3, 
                           r.vrijveld4, 
                           r.vrijveld5, 
                           STRING_AGG(rg.naam, ',') AS Groep, 
						   STRING_AGG(rg.ID, ',') As GroepId,
                           r.bron, 
                           r.externreserveringnummer, 
                           k.mailen, 
                           r.touroperatorid, 
                           r.touroperatorprovisiebedrag, 
                           r.touroperatorprovisiepercentage, 
                           MIN(t.naam) AS Touroperator, 
                           MIN(fk.id) AS FactuurKlantID, 
                           MIN(fk.contactpersoon) AS FactuurContactpersoon, 
                           MIN(fk.adres) AS FactuurAdres, 
                           MIN(fk.postcode) AS FactuurPostcode, 
                           MIN(fk.woonplaats) AS FactuurPlaats, 
                           MIN(fk.land) AS FactuurLand, 
                           MIN(fk.taal) AS FactuurTaal, 
                           MIN(fk.telefoonthuis) AS FactuurTelefoonThuis, 
                           MIN(fk.email) AS FactuurEmail, 
                           k.telefoonthuis, 
                           k.telefoonmobiel, 
                           k.code                                AS RelatieCode, 
                           k.bedrijfsnaam, 
                           Isnull(r.senior, 0)                   AS Senior, 
						   Isnull(r.Jongeren, 0)                   AS Jongeren, 
                           r.aanbetalingsdatum, 
                           r.betaaldatum, 
                           k.aanhef, 
                           k.voornaam, 
                           k.tussenvoegsel, 
                           k.huisnummer, 
                           k.huisnummertoevoeging, 
                           k.straat, 
                           k.adres2, 
                           k.IBAN,
                           r.cashregistersplitticketspertraveler, 
                           r.huisdier, 
                           r.checkintijd, 
                           r.checkouttijd,
						   STRING_AGG(ar.Naam, ',') AS Arrangementen, 
                           r.CatCodes,
                           r.Housekeeping1,
                           r.Housekeeping2,
                           r.Housekeeping3,
                           r.Housekeeping4,
                           r.Housekeeping5,
                           r.HousekeepingText,
                           r.HousekeepingText2,
                           r.HousekeepingText3,
                           r.HousekeepingText4,
                           r.HousekeepingText5,
                           k.Alert AS KlantAlert,
						   ISNULL(r.ProvisieBedrag,0) AS ProvisieBedrag,
						   ISNULL(r.ProvisiePercentage,0) AS ProvisiePercentage,
						   r.ApprovedByOwnerAt,
						   r.DeclinedByOwnerAt,
						   r.ParkID as ParkID,
                           r.OnlineCheckinId as OnlineCheckinId,
						   r.CreditCardIsBusinessToBusiness,
						   r.CreditCardAuthorizedAmountLeft,
						   r.CreditCardBalance,
						   r.CreditCardName,
						   r.ExpectedCheckinTijd,
						   r.ExpectedCheckoutTijd,
                           r.PayOnArrival,
						   STRING_AGG(a.Adres, ',') AS AccommodatieAdres, 
						   STRING_AGG(a.Plaats, ',') AS AccommodatiePlaats,
						   STRING_AGG(a.Vrijveld1, ',') AS AccommodatieVrijveld1,
						   STRING_AGG(a.Vrijveld2, ',') AS AccommodatieVrijveld2,
						   STRING_AGG(a.Vrijveld3, ',') AS AccommodatieVrijveld3,
						   STRING_AGG(a.Vrijveld4, ',') AS AccommodatieVrijveld4,
						   STRING_AGG(a.Vrijveld5, ',') AS AccommodatieVrijveld5,
						   STRING_AGG(a.Locatie, ',') AS AccommodatieLocatie,
                           r.CancellationReason,
						(CASE 
    WHEN Status = 0 THEN 'Reservering'
    WHEN Status = 1 THEN 'Bevestiging'
    WHEN Status = 2 THEN 'Factuur'
    WHEN Status = 3 THEN 'Annulering'
    WHEN Status = 4 THEN 'Blokkering'
    WHEN Status = 5 THEN 'Fout'
    WHEN Status = 6 THEN 'ZonderAccommodatie'
    WHEN Status = 7 THEN 'Gedownload'
    WHEN Status = 8 THEN 'GeannuleerdeFactuur'
    WHEN Status = 9 THEN 'AanvullendeOrder'
    WHEN Status = 10 THEN 'AanvullendeFactuur'
    WHEN Status = 11 THEN 'EindAfrekening'
    WHEN Status = 12 THEN 'Creditering'
    WHEN Status = 13 THEN 'GecrediteerdeFactuur'
    WHEN Status = 14 THEN 'AnnuleringFactuur'
    WHEN Status = 15 THEN 'VerzamelFactuur'
    WHEN Status = 16 THEN 'DeelFactuur'
    WHEN Status = 17 THEN 'CreditVerzamelFactuur'
    ELSE 'Unknown'
END) as StatusText
  FROM   dbo.reservering AS r 
         LEFT OUTER JOIN dbo.reserveringregel AS rr 
                      ON rr.reservering = r.id 
         LEFT OUTER JOIN dbo.accommodatie AS a 
                      ON rr.accommodatie = a.id 
         LEFT OUTER JOIN dbo.reserveringgroep AS rg 
                      ON a.reserveringgroep = rg.id 
		 LEFT OUTER JOIN dbo.Arrangement AS ar
                      ON rr.ArrangementID = ar.id 
         INNER JOIN dbo.klant AS k 
                 ON k.id = r.klant 
         LEFT OUTER JOIN dbo.klant AS fk 
                ON fk.id = r.factuurklant 
         LEFT OUTER JOIN dbo.touroperator AS t 
                      ON t.id = r.touroperatorid 
		LEFT OUTER JOIN dbo.ExtraKosten AS e
					ON rr.Extrakosten = e.ID
  WHERE r.isdeleted IS NULL AND rr.regelsoort <> 5
  GROUP BY r.aankomstdatum, 
            r.vertrekdatum, 
            r.status, 
            r.datumtijdlaatstgewijzigd, 
            r.id, 
            Isnull(r.volwassen, 0) + Isnull(r.kind, 0) 
            + Isnull(r.baby, 0), 
            r.totaalinclusiefbtw, 
            k.contactpersoon, 
            k.klanttype, 
            r.bronaccommodatieid, 
            r.bronreserveringid, 
            r.reserveringnummer, 
            k.adres, 
            k.postcode, 
            k.woonplaats, 
            r.factuurdatum, 
            r.bevestigingdatum, 
            r.annuleringdatum, 
            r.vervaldatum, 
            r.datum, 
            r.factuurnummer, 
            r.betaald, 
            r.openstaandinclusiefsubreserveringen, 
            r.eigenkenmerk, 
            r.vlag, 
            r.kleur, 
            k.id, 
            r.onlinebetalenid, 
            r.onlinebetalenbedrag, 
            r.guid, 
            k.email, 
            r.provisiebedrag, 
            r.ingechecked, 
            r.gevondenvia, 
            k.land, 
            k.taal, 
            r.volwassen, 
            Isnull(r.kind, 0), 
            Isnull(r.baby, 0), 
            Isnull(r.Jongeren, 0), 
            r.vrijveld1, 
            r.vrijveld2, 
            r.vrijveld3, 
            r.vrijveld4, 
            r.vrijveld5, 
            r.bron, 
            r.externreserveringnummer, 
            k.mailen, 
            r.touroperatorid, 
            r.touroperatorprovisiebedrag, 
            r.touroperatorprovisiepercentage, 
            k.telefoonthuis, 
            k.telefoonmobiel, 
            k.code, 
            k.bedrijfsnaam, 
            Isnull(r.senior, 0), 
            r.aanbetalingsdatum, 
            r.betaaldatum, 
            k.aanhef, 
            k.voornaam, 
            k.tussenvoegsel, 
            k.huisnummer, 
            k.huisnummertoevoeging, 
            k.straat, 
            k.adres2, 
			k.IBAN,
            r.cashregistersplitticketspertraveler, 
            r.huisdier, 
            r.checkintijd, 
            r.checkouttijd,
            r.CatCodes,
            r.Housekeeping1,
            r.Housekeeping2,
            r.Housekeeping3,
            r.Housekeeping4,
            r.Housekeeping5,
            r.HousekeepingText,
            r.HousekeepingText2,
            r.HousekeepingText3,
            r.HousekeepingText4,
            r.HousekeepingText5,
            k.Alert,
			r.ProvisieBedrag,
			r.ProvisiePercentage,
			r.ApprovedByOwnerAt,
			r.DeclinedByOwnerAt,
			r.ParkID,
            r.OnlineCheckinId ,
			r.CreditCardIsBusinessToBusiness,
			r.CreditCardAuthorizedAmountLeft,
			r.CreditCardBalance,
			r.CreditCardName,
			r.ExpectedCheckinTijd,
			r.ExpectedCheckoutTijd,
            r.PayOnArrival,
            r.CancellationReason
 
                                                         ", connection, trans)
                ' The statement runs inside the caller's transaction, so the new view definition
                ' becomes permanent only when that transaction commits.
                comm.ExecuteNonQuery()
            End Using
        Catch ex As Exception

            ' A bare Throw keeps the original stack trace. Leaving the transaction open or rolling
            ' it back is left to the caller.
            Throw


        End Try

    End Sub
    ''' <summary>
    ''' Returns the version this step upgrades to. VoerDatabaseWijzingenDoor stores it in
    ''' Instelling.Versie once the ALTER VIEW has succeeded.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.15D
    End Function
End Class


''' <summary>
''' Upgrade step for version 8.16. It adds one nonclustered index to the Reservering table.
''' </summary>
Public Class Update_V816
    Inherits DbUpdate
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        Try

            ' The index is keyed on Aankomstdatum, Vertrekdatum and Status and also carries
            ' BronReserveringID and IsDeleted. A query that filters on those keys and reads only
            ' those columns can be answered from the index without touching the table rows. CREATE
            ' INDEX raises an error if an index with this name already exists on the table, so
            ' running this step a second time fails.
            Using comm = New SqlCommand("

CREATE NONCLUSTERED INDEX ixForSearchInPlanboardWeb
ON [dbo].[Reservering] ([Aankomstdatum],[Vertrekdatum],[Status])
INCLUDE ([BronReserveringID],[IsDeleted])
                                                         ", connection, trans)
                ' Runs on the caller's transaction, like the 8.15 step.
                comm.ExecuteNonQuery()
            End Using
        Catch ex As Exception

            ' Rethrowing stops VoerDatabaseWijzingenDoor before it records version 8.16.
            Throw


        End Try

    End Sub
    ''' <summary>
    ''' The version recorded after the index has been created. Steps are told apart by this number.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 8.16D
    End Function
End Class


''' <summary>
''' Base class for one upgrade step. Subclasses provide the schema change and its target version,
''' and this class ties them together so the stored version is written only after the change has
''' run.
''' </summary>
Public MustInherit Class DbUpdate

    ''' <summary>
    ''' The version the database is at once this step's change has been applied, for example 8.15D
    ''' for Update_V815.
    ''' </summary>
    Public MustOverride Function WijzingVoorDatabaseVersienummer() As Decimal

    ''' <summary>
    ''' Must carry out the schema change with the given connection and transaction. Subclasses are
    ''' expected to let exceptions propagate so the version update is skipped. The isBackup flag is
    ''' passed through unchanged from VoerDatabaseWijzingenDoor.
    ''' </summary>
    Public MustOverride Sub DatabaseWijzingenDoorvoeren(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)

    ''' <summary>
    ''' The entry point for running a step. The order matters: the change comes first, then the
    ''' version stamp. If the change throws, the stamp is never written.
    ''' </summary>
    Public Sub VoerDatabaseWijzingenDoor(connection As SqlConnection, trans As SqlTransaction, isBackup As Boolean)
        ' Calls the subclass's override. An exception here leaves this method before the UPDATE
        ' below.
        DatabaseWijzingenDoorvoeren(connection, trans, isBackup)

        ' The UPDATE has no WHERE clause, so it sets Versie on every row of Instelling. It uses
        ' the same transaction as the schema change.
        Using comm = New SqlCommand("UPDATE Instelling SET Versie = @versie;", connection, trans)
            ' The value comes from the subclass and is sent as a decimal parameter. For
            ' Update_V816 that is 8.16.
            comm.Parameters.Add("@versie", SqlDbType.Decimal).Value = WijzingVoorDatabaseVersienummer()
            comm.ExecuteNonQuery()

        End Using
    End Sub

End Class
