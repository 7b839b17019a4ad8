''' <summary>
''' Adds housekeeping data to reservations. dbo.Reservering gets one free text field and five
''' two-decimal amounts, and dbo.Instelling gets six matching name columns. dbo.ReserveringenView is
''' then redefined so the five amounts and the text appear as its last columns.
''' DatabaseWijzingenDoorvoeren runs three commands in order on the given connection and
''' transaction. The view comes last because it names the new Reservering columns, and the ALTER
''' VIEW would fail if they did not yet exist. WijzingVoorDatabaseVersienummer reports 5.64.
''' </summary>
Public Class Update_V564
    Inherits DbUpdate

    ''' <summary>
    ''' Each statement is its own SqlCommand and therefore its own batch. Besides keeping the order
    ''' explicit, this matters because SQL Server requires ALTER VIEW to be the first statement in a
    ''' batch. None of the statements checks whether its columns already exist, so running this a
    ''' second time fails on the first ALTER TABLE.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        Try

            ' Adding a NOT NULL column with a DEFAULT fills every existing reservation with that
            ' default, so old rows get '' and 0 instead of making the ALTER fail. decimal(16,2)
            ' keeps up to 14 digits before the point and 2 after, so a value such as 12.345 is
            ' stored as 12.35.
            Using command As New SqlClient.SqlCommand("
                                    ALTER TABLE dbo.Reservering ADD HouseKeepingText nvarchar(255) NOT NULL default '',
                                                                    HouseKeeping1 decimal(16,2) NOT NULL default 0,
                                                                    HouseKeeping2 decimal(16,2) NOT NULL default 0,
                                                                    HouseKeeping3 decimal(16,2) NOT NULL default 0,
                                                                    HouseKeeping4 decimal(16,2) NOT NULL default 0,
                                                                    HouseKeeping5 decimal(16,2) NOT NULL default 0
                ", connection, trans)
                ' The command runs inside trans, so the new columns are already visible to the
                ' later commands on the same transaction before anything is committed.
                command.ExecuteNonQuery()
            End Using

            ' Instelling gets one nvarchar(255) Naam column per new Reservering field:
            ' HouseKeepingTextNaam for the text, and HouseKeeping1Naam to HouseKeeping5Naam for
            ' the five amounts. All of them default to '', so existing rows need no values.
            Using command As New SqlClient.SqlCommand("
                                    ALTER TABLE dbo.Instelling ADD HouseKeepingTextNaam nvarchar(255) NOT NULL default '',
                                                                    HouseKeeping1Naam nvarchar(255) NOT NULL default '',
                                                                    HouseKeeping2Naam nvarchar(255) NOT NULL default '',
                                                                    HouseKeeping3Naam nvarchar(255) NOT NULL default '',
                                                                    HouseKeeping4Naam nvarchar(255) NOT NULL default '',
                                                                    HouseKeeping5Naam nvarchar(255) NOT NULL default ''
                ", connection, trans)
                ' The Instelling change does not depend on the Reservering change. Only the view
                ' below needs the Reservering columns to exist first.
                command.ExecuteNonQuery()
            End Using

            ' The six housekeeping columns are appended at the end of both the SELECT list and the
            ' GROUP BY list. Grouping by them cannot split rows further, because they belong to
            ' the reservation and r.id is already grouped, so there is still one row per
            ' reservation line. The test rr.regelsoort <> 5 is unknown for a reservation without
            ' lines, so such reservations drop out despite the LEFT JOIN. The INNER JOIN on klant
            ' likewise drops any reservation without a matching customer.
            Using command As New SqlClient.SqlCommand("
 
ALTER VIEW [dbo].[ReserveringenView] 
AS 
 SELECT TOP (100) PERCENT Sum(b.bedrag)                         AS Expr1, 
                           r.aankomstdatum, 
                           r.vertrekdatum, 
                           r.status, 
                           r.datumtijdlaatstgewijzigd, 
                           r.id, 
                           rr.accommodatie, 
                           Isnull(r.volwassen, 0) + Isnull(r.kind, 0) 
                           + Isnull(r.baby, 0)                   AS 
                           AantalPersonen 
                              , 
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
                           ( totaalinclusiefbtw - betaald ) + Isnull( 
                           (SELECT Sum(totaalinclusiefbtw 
                                       - betaald) 
                            FROM   reservering 
                            WHERE  isdeleted IS NULL 
                                   AND [status] IN ( 
                                       9, 10, 12, 13 ) 
                                   AND bronreserveringid = r.id), 
                                                              0) AS 
                              OpenstaandInclusiefSubReserveringen, 
                           r.eigenkenmerk, 
                           r.vlag, 
                           r.kleur, 
                           k.id                                  AS KlantID, 
                           ''                                    AS Memo, 
                           r.onlinebetalenid, 
                           r.onlinebetalenbedrag, 
                           r.guid, 
                           k.email, 
                           rr.prijsinclusief, 
                           rr.prijsexclusief, 
                           r.provisiebedrag, 
                           r.ingechecked, 
                           r.gevondenvia, 
                           k.land, 
                           k.taal, 
                           r.volwassen, 
                           Isnull(r.kind, 0)                     AS Kind, 
                           Isnull(r.baby, 0)                     AS Baby, 
                           r.vrijveld1, 
                           r.vrijveld2, 
                           r.vrijveld3, 
                           r.vrijveld4, 
                           r.vrijveld5, 
                           rr.extrakosten, 
                           rr.omschrijving, 
                           rg.naam                               AS Groep, 
                           rr.id                                 AS RegelID, 
                           r.bron, 
                           r.externreserveringnummer, 
                           k.mailen, 
                           r.touroperatorid, 
                           r.touroperatorprovisiebedrag, 
                           r.touroperatorprovisiepercentage, 
                           t.naam                                AS Touroperator 
                           , 
                           t.btwpercentage 
                           AS 
                              TouroperatorBtwPercentage, 
                           fk.id                                 AS 
                           FactuurKlantID 
                              , 
                           fk.contactpersoon 
                              AS FactuurContactpersoon, 
                           fk.adres                              AS FactuurAdres 
                           , 
                           fk.postcode 
                           AS 
                              FactuurPostcode, 
                           fk.woonplaats                         AS 
                           FactuurPlaats, 
                           fk.land                               AS FactuurLand, 
                           fk.taal                               AS FactuurTaal, 
                           fk.telefoonthuis                      AS 
                              FactuurTelefoonThuis, 
                           fk.email                              AS FactuurEmail 
                           , 
                           rr.eenheidprijs, 
                           k.telefoonthuis, 
                           k.telefoonmobiel, 
                           k.code                                AS RelatieCode, 
                           rr.kostenvanaf, 
                           rr.kostentotenmet, 
                           k.bedrijfsnaam, 
                           Isnull(r.senior, 0)                   AS Senior, 
                           r.aanbetalingsdatum, 
                           r.betaaldatum, 
                           k.aanhef, 
                           k.voornaam, 
                           k.tussenvoegsel, 
                           k.huisnummer, 
                           k.huisnummertoevoeging, 
                           k.straat, 
                           k.adres2, 
                           rr.hideonprint, 
                           rr.regelsoort, 
                           r.cashregistersplitticketspertraveler, 
                           r.huisdier, 
                           r.checkintijd, 
                           r.checkouttijd,
						   ar.Naam AS Arrangement,
                           r.CatCodes,
						   rr.ToegepasteRateplan,
                           r.Housekeeping1,
                           r.Housekeeping2,
                           r.Housekeeping3,
                           r.Housekeeping4,
                           r.Housekeeping5,
                           r.HousekeepingText
  FROM   dbo.reservering AS r 
         LEFT OUTER JOIN dbo.reserveringregel AS rr 
                      ON rr.reservering = r.id 
         LEFT OUTER JOIN dbo.accommodatie AS a 
                      ON rr.accommodatie = a.id 
         LEFT OUTER JOIN dbo.reserveringgroep AS rg 
                      ON a.reserveringgroep = rg.id 
		 LEFT OUTER JOIN dbo.Arrangement AS ar
                      ON r.ArrangementID = ar.id 
         INNER JOIN dbo.klant AS k 
                 ON k.id = r.klant 
         LEFT JOIN dbo.klant AS fk 
                ON fk.id = r.factuurklant 
         LEFT OUTER JOIN dbo.betaling AS b 
                      ON b.betalingvanreservering = r.id 
         LEFT OUTER JOIN dbo.touroperator AS t 
                      ON t.id = r.touroperatorid 
  WHERE  ( r.isdeleted IS NULL 
           AND rr.regelsoort <> 5 ) 
  GROUP  BY r.aankomstdatum, 
            r.vertrekdatum, 
            r.status, 
            r.datumtijdlaatstgewijzigd, 
            r.id, 
            rr.accommodatie, 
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
            rr.prijsinclusief, 
            rr.prijsexclusief, 
            r.provisiebedrag, 
            r.ingechecked, 
            r.gevondenvia, 
            k.land, 
            k.taal, 
            r.volwassen, 
            Isnull(r.kind, 0), 
            Isnull(r.baby, 0), 
            r.vrijveld1, 
            r.vrijveld2, 
            r.vrijveld3, 
            r.vrijveld4, 
            r.vrijveld5, 
            rr.extrakosten, 
            rr.omschrijving, 
            rg.naam, 
            rr.id, 
            r.bron, 
            r.externreserveringnummer, 
            k.mailen, 
            r.touroperatorid, 
            r.touroperatorprovisiebedrag, 
            r.touroperatorprovisiepercentage, 
            t.naam, 
            t.btwpercentage, 
            fk.id, 
            fk.contactpersoon, 
            fk.adres, 
            fk.postcode, 
            fk.woonplaats, 
            fk.land, 
            fk.taal, 
            fk.telefoonthuis, 
            fk.email, 
            rr.eenheidprijs, 
            k.telefoonthuis, 
            k.telefoonmobiel, 
            k.code, 
            rr.kostenvanaf, 
            rr.kostentotenmet, 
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
            rr.hideonprint, 
            rr.regelsoort, 
            r.cashregistersplitticketspertraveler, 
            r.huisdier, 
            r.checkintijd, 
            r.checkouttijd,
			ar.Naam,
            r.CatCodes,
			rr.ToegepasteRateplan,
            r.Housekeeping1,
            r.Housekeeping2,
            r.Housekeeping3,
            r.Housekeeping4,
            r.Housekeeping5,
            r.HousekeepingText
  ORDER  BY r.id, 
            rr.accommodatie, 
            r.aankomstdatum 
", connection, trans)
                ' ORDER BY is accepted in a view only together with TOP, which is why the SELECT
                ' starts with TOP (100) PERCENT. SQL Server does not promise that reads of the
                ' view come back in this order, so any ordering has to come from the query that
                ' reads it. The Factuur columns come from a LEFT JOIN and are NULL when a
                ' reservation has no factuurklant.
                command.ExecuteNonQuery()
            End Using


        Catch ex As Exception
            ' Rethrowing lets the first failing command end the update. Commands that already ran
            ' stay pending in trans, and committing or rolling back is left to whoever supplied
            ' it.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 5.64D is a Decimal literal, so the version compares exactly with the numbers of other
    ''' updates.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 5.64D
    End Function

End Class
