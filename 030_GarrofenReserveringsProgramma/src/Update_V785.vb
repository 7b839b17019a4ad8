''' <summary>
''' Redefines ReserveringenGroupedView so that it returns one row per non-deleted reservation,
''' combining reservation, customer, invoice customer, tour operator and per-line data, including
''' the ApprovedByOwnerAt and DeclinedByOwnerAt timestamps. Reservation lines are joined in and then
''' collapsed again by grouping, with their values turned into comma lists or sums. The class
''' reports version 7.85.
''' </summary>
Public Class Update_V785
    Inherits DbUpdate

    ''' <summary>
    ''' The view reads Reservering.ApprovedByOwnerAt and DeclinedByOwnerAt, which Update_V782 adds,
    ''' so this update has to run after that one; the ALTER fails when any referenced column is
    ''' missing. It runs on the caller's connection and transaction, so a rollback keeps the
    ''' previous view definition.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, ByVal trans As SqlClient.SqlTransaction, ByVal isBackup As Boolean)
        Try
            ' Each reservation line multiplies the reservation row, and GROUP BY on r.id with the
            ' reservation and customer columns collapses those rows again. STRING_AGG joins line
            ' values with commas, skips NULLs, keeps duplicates (two lines in one group give that
            ' name twice) and has no fixed order without WITHIN GROUP. The conditional SUMs split
            ' prices by RegelSoort: lines of sort 1 at 500 and sort 3 at 20 and 15 give
            ' HuurInclusief 500 and TotaalInclusiefOverig 35. Invoice customer and tour operator
            ' columns use MIN because they aren't grouped; each reservation joins one of each, so
            ' MIN returns that value.
            Using command As New SqlClient.SqlCommand("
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
						   r.DeclinedByOwnerAt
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
						   r.DeclinedByOwnerAt

                ", connection, trans)
                ' Only reservations whose isdeleted is NULL are returned, and lines of RegelSoort
                ' 5 are left out. A NULL regelsoort never satisfies <> 5, so a reservation with no
                ' lines drops out too, as does one without a matching klant under the INNER JOIN.
                ' AantalPersonen counts missing values as 0: 2 adults, NULL children, 1 baby and
                ' NULL seniors give 3. Openstaand subtracts paid from total with NULL as 0, so 250
                ' and 100 give 150. ALTER VIEW must be the only statement in its batch, which is
                ' why it is sent as its own command.
                command.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' A bare Throw hands the same exception, stack intact, to the caller, which still
            ' holds the open transaction.
            Throw
        End Try
    End Sub

    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' Reports 7.85 as the version number this view change belongs to.
        Return 7.85
    End Function

End Class
