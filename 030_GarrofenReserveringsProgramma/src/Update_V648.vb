''' <summary>
''' Redefines two reporting views over reservations as one database update step, tied to version
''' 6.48 through WijzingVoorDatabaseVersienummer. DatabaseWijzingenDoorvoeren runs two ALTER VIEW
''' commands in turn on the connection and transaction it is handed. The first defines
''' ReserveringenGroupedView, which folds each reservation's lines into a single row with
''' comma-joined lists and per-kind price sums. The second defines ReserveringenView, which keeps
''' one row per qualifying line and carries the reservation, customer, invoice-customer and
''' tour-operator data alongside it. The class keeps no state of its own: everything it needs
''' arrives as arguments, and any error goes straight back to the caller.
''' </summary>
Public Class Update_V648
    Inherits DbUpdate

    ''' <summary>
    ''' Runs the grouped view first and ReserveringenView second. The second command is built only
    ''' after the first has returned, so if the first throws, ReserveringenView is left as it was in
    ''' this call. Each SqlCommand gets trans as well as connection because ADO.NET refuses to
    ''' execute a command on a connection with a pending local transaction unless the command
    ''' carries that transaction. Both commands share that transaction, so the caller's commit or
    ''' rollback covers both view changes together. No value is returned; success is simply the
    ''' absence of an exception.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' Both commands sit in one Try so that an exception from either ExecuteNonQuery reaches
        ' the single Catch below. No Finally is needed, because each Using block disposes its own
        ' SqlCommand when it is left, whether the statement completed or threw. The connection and
        ' transaction are neither opened nor closed here, since they belong to the caller and may
        ' still be needed by later update steps.
        Try
            ' ALTER VIEW must be the only statement in its batch, so each view gets its own
            ' SqlCommand rather than one combined text. Grouping by r.id with the reservation and
            ' customer columns gives one row per reservation. The invoice-customer and
            ' tour-operator columns are not grouped, so they appear through MIN instead. The inner
            ' join on klant drops reservations without a matching customer. Because rr.regelsoort
            ' <> 5 sits in WHERE, a reservation with no lines also drops out: the left join gives
            ' NULL there, and NULL <> 5 is not true.
            Using cmd = New SqlClient.SqlCommand("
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
						   ISNULL(r.ProvisiePercentage,0) AS ProvisiePercentage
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
						   r.ProvisiePercentage
                                                         ", connection, trans)
                ' Once executed, the grouped view sums money per reservation. Each CASE adds
                ' PrijsInclusief or PrijsExclusief only for lines of one RegelSoort and adds zero
                ' otherwise, so lines of soort 1 at 100 and 50 plus one of soort 3 at 20 give
                ' HuurInclusief 150 and TotaalInclusiefOverig 20. AantalPersonen counts NULLs as
                ' zero, so volwassen 2, kind NULL, baby 1 and senior 0 give 3. The STRING_AGG
                ' lists take one entry per line, skip NULLs and keep no fixed order, so two lines
                ' in one group show that group's name twice.
                cmd.ExecuteNonQuery()
            End Using

            ' This second ALTER VIEW is sent as its own command for the same batch rule. Here
            ' rr.id, rr.accommodatie and other line columns are in the GROUP BY, so the view
            ' returns one row per reservation line whose regelsoort is neither 4 nor 5. The MIN
            ' wrappers around grouped columns just return that row's value. The Arrangement column
            ' is a separate subquery over all lines of the reservation, not only the filtered
            ' ones. It lists each matching Arrangement row once, separated by ', ', and repeats
            ' the same text on every line row. ORDER BY is allowed only because of TOP (100)
            ' PERCENT, and SQL Server does not promise that order to queries on the view.
            Using cmd = New SqlClient.SqlCommand("
ALTER VIEW [dbo].[ReserveringenView] 
AS 

 SELECT TOP (100) PERCENT MIN(r.Betaald) AS Expr1, 
                           MIN(r.aankomstdatum) AS aankomstdatum, 
                           MIN(r.vertrekdatum) AS vertrekdatum, 
                           MIN(r.status) as status, 
                           MIN(r.datumtijdlaatstgewijzigd) as datumtijdlaatstgewijzigd, 
                           MIN(r.id) as id, 
                           MIN(rr.accommodatie) as accommodatie, 
                           MIN(Isnull(r.volwassen, 0) + Isnull(r.kind, 0) 
                           + Isnull(r.baby, 0))                   AS 
                           AantalPersonen 
                              , 
                           MIN(r.totaalinclusiefbtw) as totaalinclusiefbtw, 
                           MIN(k.contactpersoon) as contactpersoon, 
                           MIN(k.klanttype) as klanttype, 
                           MIN(r.bronaccommodatieid) as bronaccommodatieid, 
                           MIN(r.bronreserveringid) as bronreserveringid, 
                           MIN(r.reserveringnummer) as reserveringnummer, 
                           MIN(k.adres) as adres, 
                           MIN(k.postcode) as postcode, 
                           MIN(k.woonplaats) as woonplaats, 
                           MIN(r.factuurdatum) as factuurdatum, 
                           MIN(r.bevestigingdatum) as bevestigingdatum, 
                           MIN(r.annuleringdatum) as annuleringdatum, 
                           MIN(r.vervaldatum) as vervaldatum, 
                           MIN(r.datum) as datum, 
                           MIN(r.factuurnummer) as factuurnummer, 
                           MIN(r.betaald) as betaald, 
                           (ISNULL(r.TotaalInclusiefBtw, 0)  - ISNULL(r.Betaald, 0)) AS Openstaand,
                           (totaalinclusiefbtw - betaald) + ISNULL
						   ( 
							   (SELECT SUM(totaalinclusiefbtw - betaald) 
								FROM reservering  
								WHERE isdeleted IS NULL AND [status] IN (9, 10, 12, 13) AND bronreserveringid = r.id
								), 0
							) 
							AS OpenstaandInclusiefSubReserveringen, 
                           MIN(r.eigenkenmerk) as eigenkenmerk, 
                           MIN(r.vlag) as vlag, 
                           MIN(r.kleur) as kleur, 
                           MIN(k.id) AS KlantID, 
                           '' AS Memo, 
                           MIN(r.onlinebetalenid) as onlinebetalenid, 
                           MIN(r.onlinebetalenbedrag) as onlinebetalenbedrag, 
                           MIN(r.guid) as [guid], 
                           MIN(k.email) as email, 
                           MIN(rr.prijsinclusief) as prijsinclusief, 
                           MIN(rr.prijsexclusief) as prijsexclusief, 
                           MIN(r.provisiebedrag) as provisiebedrag, 
                           r.ingechecked,
                           MIN(r.gevondenvia) as gevondenvia, 
                           MIN(k.land) as land, 
                           MIN(k.taal) as taal, 
                           MIN(r.volwassen) as volwassen, 
                           MIN(Isnull(r.kind, 0))                     AS Kind, 
                           MIN(Isnull(r.baby, 0))                     AS Baby, 
                           MIN(r.vrijveld1) as vrijveld1, 
                           MIN(r.vrijveld2) as vrijveld2, 
                           MIN(r.vrijveld3) as vrijveld3, 
                           MIN(r.vrijveld4) as vrijveld4, 
                           MIN(r.vrijveld5) as vrijveld5, 
                           MIN(rr.extrakosten) as extrakosten, 
                           MIN(rr.omschrijving) as omschrijving, 
                           MIN(rg.naam) AS Groep, 
                           MIN(rg.ID) As GroepId,
                           MIN(rr.id) AS RegelID, 
                           MIN(r.bron) as bron, 
                           MIN(r.externreserveringnummer) as externreserveringnummer, 
                           k.mailen, 
                           MIN(r.touroperatorid) as touroperatorid, 
                           MIN(r.touroperatorprovisiebedrag) as touroperatorprovisiebedrag, 
                           MIN(r.touroperatorprovisiepercentage) as touroperatorprovisiepercentage, 
                           MIN(t.naam) AS Touroperator, 
                           MIN(t.btwpercentage) AS TouroperatorBtwPercentage, 
                            MIN(t.Vrijveld1) AS TouroperatorVrijveld1,
                            MIN(t.Vrijveld2) AS TouroperatorVrijveld2,
                            MIN(t.Vrijveld3) AS TouroperatorVrijveld3,
                            MIN(t.Vrijveld4) AS TouroperatorVrijveld4,
                            MIN(t.Vrijveld5) AS TouroperatorVrijveld5,
                           MIN(fk.id)                                 AS 
                           FactuurKlantID 
                              , 
                           MIN(fk.contactpersoon)
                              AS FactuurContactpersoon, 
                           MIN(fk.adres)                              AS FactuurAdres 
                           , 
                           MIN(fk.postcode) 
                           AS 
                              FactuurPostcode, 
                           MIN(fk.woonplaats)                         AS 
                           FactuurPlaats, 
                           MIN(fk.land)                               AS FactuurLand, 
                           MIN(fk.taal)                               AS FactuurTaal, 
                           MIN(fk.telefoonthuis)                      AS 
                              FactuurTelefoonThuis, 
                           MIN(fk.email)                              AS FactuurEmail 
                           , 
                           MIN(rr.eenheidprijs) as eenheidprijs, 
                           MIN(k.telefoonthuis) as telefoonthuis, 
                           MIN(k.telefoonmobiel) as telefoonmobiel, 
                           MIN(k.code)                                AS RelatieCode, 
                           MIN(rr.kostenvanaf) as kostenvanaf, 
                           MIN(rr.kostentotenmet) as kostentotenmet, 
                           MIN(k.bedrijfsnaam) as bedrijfsnaam, 
                           MIN(Isnull(r.senior, 0))                   AS Senior, 
                           MIN(r.aanbetalingsdatum) as aanbetalingsdatum, 
                           MIN(r.betaaldatum) as betaaldatum, 
                           MIN(k.aanhef) as aanhef, 
                           MIN(k.voornaam) as voornaam, 
                           MIN(k.tussenvoegsel) as tussenvoegsel, 
                           MIN(k.huisnummer) as huisnummer, 
                           MIN(k.huisnummertoevoeging) as huisnummertoevoeging, 
                           MIN(k.straat) as straat, 
                           MIN(k.adres2) as adres2, 
                           rr.hideonprint,
                           MIN(rr.regelsoort) as regelsoort, 
                           r.cashregistersplitticketspertraveler,
                           MIN(r.huisdier) as huisdier, 
                           MIN(r.checkintijd) as checkintijd, 
                           MIN(r.checkouttijd) as checkouttijd,
                                          (SELECT STRING_AGG(Naam, ', ') FROM Arrangement WHERE ID IN (SELECT ArrangementID FROM REserveringRegel WHERE Reservering = r.ID)) AS Arrangement,
                           MIN(r.CatCodes) as CatCodes,
                                          MIN(rr.ToegepasteRateplan) as ToegepasteRateplan,
                           MIN(r.Housekeeping1) as Housekeeping1,
                           MIN(r.Housekeeping2) as Housekeeping2,
                           MIN(r.Housekeeping3) as Housekeeping3,
                           MIN(r.Housekeeping4) as Housekeeping4,
                           MIN(r.Housekeeping5) as Housekeeping5,
                           MIN(r.HousekeepingText) as HousekeepingText,
                           MIN(r.HousekeepingText2) as HousekeepingText2,
                           MIN(r.HousekeepingText3) as HousekeepingText3,
                           MIN(r.HousekeepingText4) as HousekeepingText4,
                           MIN(r.HousekeepingText5) as HousekeepingText5,
                           MIN(k.Alert) AS KlantAlert,
                           MIN(r.ParkID) as ParkID,
                           MIN(r.OnlineCheckinId) as OnlineCheckinId
  FROM   dbo.reservering AS r 
         LEFT OUTER JOIN dbo.reserveringregel AS rr 
                      ON rr.reservering = r.id 
         LEFT OUTER JOIN dbo.accommodatie AS a 
                      ON rr.accommodatie = a.id 
         LEFT OUTER JOIN dbo.reserveringgroep AS rg 
                      ON a.reserveringgroep = rg.id 
         INNER JOIN dbo.klant AS k 
                 ON k.id = r.klant 
         LEFT JOIN dbo.klant AS fk 
                ON fk.id = r.factuurklant 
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
                    t.Vrijveld1,
                    t.Vrijveld2,
                    t.Vrijveld3,
                    t.Vrijveld4,
                    t.Vrijveld5,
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
    ORDER  BY r.id DESC, 
            rr.accommodatie, 
            r.aankomstdatum
                                                         ", connection, trans)
                ' After this runs, OpenstaandInclusiefSubReserveringen adds the reservation's own
                ' total minus paid to the open amounts of non-deleted reservations whose
                ' bronreserveringid points at it and whose status is 9, 10, 12 or 13. For example,
                ' an own total of 300 with 100 paid, plus subs of 50 with 0 paid and 80 with 30
                ' paid, gives 200 + 50 + 50 = 300. With no such subs, the subquery's SUM is NULL
                ' and ISNULL turns it into 0. The own part has no ISNULL, so a NULL total or
                ' Betaald makes the whole column NULL, whereas Openstaand treats those NULLs as
                ' zero.
                cmd.ExecuteNonQuery()
            End Using
        Catch
            ' Rethrows the caught exception unchanged, keeping its original stack trace, so the
            ' caller receives exactly what ExecuteNonQuery raised. That could be a SqlException
            ' when a view to be altered does not exist or a column named in the SELECT is missing
            ' from its table. Nothing is logged, wrapped or swallowed here, and rolling back the
            ' transaction is left to whoever owns it.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reports the database version that the changes in DatabaseWijzingenDoorvoeren belong to;
    ''' together the two overrides are what this class supplies to DbUpdate. The function has no
    ''' side effects and always returns the same value, so it can be called before, after or without
    ''' running the view changes.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Written as a Decimal literal with the D suffix, so 6.48 is held exactly rather than as a
        ' nearby binary fraction. That keeps comparisons with other Decimal version numbers exact:
        ' 6.48D equals 6.480D and is greater than 6.479D.
        Return 6.48D
    End Function
End Class
