''' <summary>
''' Replaces the definition of the ReserveringenView view as one step of the updates built on
''' DbUpdate. DatabaseWijzingenDoorvoeren sends a single ALTER VIEW statement through the connection
''' and transaction it is given. WijzingVoorDatabaseVersienummer returns the decimal that identifies
''' the step. The view starts from reservering and left-joins its reserveringregel lines with
''' accommodatie, reserveringgroep, Arrangement, the factuurklant row of klant, betaling and
''' touroperator, and it inner-joins the booking's klant row. The class holds no fields, so both
''' members depend only on their inputs.
''' </summary>
Public Class Update_V627
    Inherits DbUpdate

    ''' <summary>
    ''' The connection must be open and trans must be the transaction already begun on it. SqlClient
    ''' rejects a command on a connection with a pending local transaction unless the command is
    ''' enlisted in that transaction, which is why trans goes into the constructor. AantalPersonen
    ''' adds volwassen, kind and baby, reading each NULL as 0, so 2, NULL and 1 give 3. The
    ''' volwassen column itself is passed through unchanged, while Kind, Baby and Senior come out as
    ''' 0 instead of NULL.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' ALTER VIEW only changes a view that already exists, so a missing ReserveringenView
        ' raises an error from ExecuteNonQuery inside this block. So does a missing referenced
        ' column such as ar.Naam or r.OnlineCheckinId. In either case the view keeps its previous
        ' definition.
        Try
            ' ALTER VIEW swaps the whole definition, so every column must be restated. SQL Server
            ' accepts ORDER BY in a view only together with TOP, hence TOP (100) PERCENT.
            ' OpenstaandInclusiefSubReserveringen is totaalinclusiefbtw minus betaald, plus that
            ' same difference summed over undeleted reservations whose bronreserveringid is r.id
            ' and whose status is 9, 10, 12 or 13. A total of 500 with 200 paid and one such
            ' reservation at 100 with 0 paid gives 400. With no such reservation the subquery
            ' yields NULL, ISNULL turns it into 0, and the result is 300.
            Using cmd As New SqlClient.SqlCommand("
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
						   rg.ID As GroepId,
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
                           r.HousekeepingText,
                           r.HousekeepingText2,
                           r.HousekeepingText3,
                           r.HousekeepingText4,
                           r.HousekeepingText5,
                           k.Alert AS KlantAlert,
                           r.ParkID,
                           r.OnlineCheckinId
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
           AND rr.regelsoort <> 4 AND rr.regelsoort <> 5 ) 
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
			rg.ID,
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
            r.HousekeepingText,
            r.HousekeepingText2,
            r.HousekeepingText3,
            r.HousekeepingText4,
            r.HousekeepingText5,
            k.Alert,
            r.ParkID,
            r.OnlineCheckinId
  ORDER  BY r.id, 
            rr.accommodatie, 
            r.aankomstdatum
        
                ", connection, trans)
                ' ALTER VIEW returns no rows, so ExecuteNonQuery is enough. Because rr.id is
                ' grouped, each view row is one reserveringregel line, and Expr1 sums every
                ' matching betaling row of the reservation onto it. Two lines and payments of 100
                ' and 50 give two rows, each with Expr1 150, and Expr1 is NULL when there are no
                ' payments. Every non-aggregated selected expression must also appear in GROUP BY.
                ' A reservation without lines has a NULL regelsoort, which fails both <> tests, so
                ' it does not appear. Lines with regelsoort 4 or 5 are dropped as well.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Throw without an operand rethrows the caught exception with its original stack
            ' trace. The caller therefore receives the SQL error as raised, and the method ends
            ' without further statements.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a fixed value without touching the database. 6.27 sits below the 6.28 and 6.29
    ''' returned by the neighbouring update classes, so these values order the same way as the class
    ''' names.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' The D suffix makes the literal a Decimal, so 6.27 is held exactly rather than as the
        ' nearest binary Double.
        Return 6.27D
    End Function
End Class
