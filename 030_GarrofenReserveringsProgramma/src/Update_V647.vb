''' <summary>
''' Creates the view ReserveringenGroupedView for database version 6.47; it collapses each
''' non-deleted reservation and its lines into one row. DatabaseWijzingenDoorvoeren runs the
''' statement on the connection and transaction the caller passes in, and
''' WijzingVoorDatabaseVersienummer reports the version this change is tied to. For each reservation
''' the view joins lines, accommodations, groups, arrangement, customer, invoice customer, payments,
''' tour operator and extra costs. It then groups on the reservation and customer columns, so
''' line-level values come out as comma-joined lists or sums. A failing statement leaves the method
''' through the rethrow.
''' </summary>
Public Class Update_V647
    Inherits DbUpdate

    ''' <summary>
    ''' Runs one CREATE VIEW batch bound to trans, so the view becomes permanent only when the
    ''' caller commits. CREATE VIEW raises an error if a view with this name already exists. The
    ''' INNER JOIN on klant leaves out reservations without a matching customer row, while the outer
    ''' joins keep the reservation with NULLs. The WHERE clause tests rr.regelsoort, which comes
    ''' from a LEFT JOIN. For a reservation with no reserveringregel rows that value is NULL, NULL
    ''' &lt;&gt; 5 is not true, and so that reservation is left out along with every type 5 line.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)

        ' The Catch only rethrows, so no handling happens here beyond the Using block, which
        ' disposes the command on both success and failure.
        Try
            ' TOP (100) PERCENT is what allows the ORDER BY inside the view. SQL Server does not
            ' carry that order to queries that read the view, so readers that need rows by id must
            ' sort them themselves. STRING_AGG joins one value per joined row with commas,
            ' converts numbers such as ArrangementID and rg.ID to text, and skips NULLs. The
            ' SUM(CASE ...) columns split line prices by RegelSoort. For example, a type 1 line at
            ' 400 and a type 3 line at 50 give HuurInclusief 400 and TotaalInclusiefOverig 50; a
            ' line of any other type adds to neither.
            Using command As New SqlClient.SqlCommand("
                    CREATE VIEW [dbo].[ReserveringenGroupedView] 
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
                           ((ISNULL(r.TotaalInclusiefBtw, 0)  - ISNULL(r.Betaald, 0))) + ISNULL( 
                           (SELECT Sum(ISNULL(totaalinclusiefbtw,0) 
                                       - ISNULL(betaald,0)) 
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
						   ar.Naam AS Arrangement,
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
                      ON r.ArrangementID = ar.id 
         INNER JOIN dbo.klant AS k 
                 ON k.id = r.klant 
         LEFT JOIN dbo.klant AS fk 
                ON fk.id = r.factuurklant 
         LEFT OUTER JOIN dbo.betaling AS b 
                      ON b.betalingvanreservering = r.id 
         LEFT OUTER JOIN dbo.touroperator AS t 
                      ON t.id = r.touroperatorid 
		LEFT OUTER JOIN dbo.ExtraKosten AS e
					ON rr.Extrakosten = e.ID
  WHERE  ( r.isdeleted IS NULL 
           AND rr.regelsoort <> 5) 
  GROUP  BY r.aankomstdatum, 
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
			ar.Naam,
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
  ORDER  BY r.id, 
            r.aankomstdatum 
                                                         ", connection, trans)
                ' The executed batch also derives three amounts per reservation. AantalPersonen
                ' adds volwassen, kind, baby and Senior, reading NULL as 0, so 2, NULL, 1 and NULL
                ' give 3. Openstaand is TotaalInclusiefBtw minus Betaald, so 500 and 200 give 300.
                ' OpenstaandInclusiefSubReserveringen adds the open amount of each non-deleted
                ' reservation with status 9, 10, 12 or 13 whose bronreserveringid is this id. With
                ' sub-reservations open for 100 and 50 it becomes 450. With none, the subquery SUM
                ' is NULL, ISNULL turns it into 0, and the result stays 300.
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Throw without an argument passes the original exception on with its stack trace, so
            ' a failed CREATE VIEW stops this update at the caller.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reports the version as a Decimal, so 6.47D holds exactly 6.47 with no binary rounding.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        Return 6.47D
    End Function
End Class
