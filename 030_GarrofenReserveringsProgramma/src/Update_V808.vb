''' <summary>
''' Redefines the existing ReserveringenGroupedView so that each non-deleted reservation appears as
''' one row. That row combines reservation fields, the booking client, the invoice client, the tour
''' operator and aggregates over the reservation's lines. DatabaseWijzingenDoorvoeren sends a single
''' ALTER VIEW statement on the caller's connection and transaction, and
''' WijzingVoorDatabaseVersienummer reports 8.08 as the version this change belongs to. ALTER VIEW
''' fails if the view does not exist yet.
''' </summary>
Public Class Update_V808
    Inherits DbUpdate

    ''' <summary>
    ''' Needs no setup; all work happens in the two overrides.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Runs inside the transaction supplied by the caller, so the view change takes effect or is
    ''' discarded together with whatever else that transaction contains.
    ''' </summary>
    Public Overrides Sub DatabaseWijzingenDoorvoeren(connection As SqlClient.SqlConnection, trans As SqlClient.SqlTransaction, isBackup As Boolean)
        ' The catch rethrows with a bare Throw, which keeps the original stack trace and lets a
        ' failed ALTER reach the caller that owns the transaction.
        Try


            ' Each reservation line (rr) is joined to its accommodation, that accommodation's
            ' group, its arrangement and its extra-cost item, giving one row per line; GROUP BY on
            ' the reservation and client columns folds these back to one row per reservation. The
            ' WHERE test rr.regelsoort <> 5 drops lines of kind 5 and also drops reservations with
            ' no lines, because NULL <> 5 is not true. The INNER JOIN keeps only reservations
            ' matching a klant row. Invoice client and tour operator columns are not grouped, so
            ' MIN picks one value from the copies repeated on every line row.
            Using cmd As New SqlClient.SqlCommand("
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
                           r.CancellationReason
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
                ' The SUMs split line prices by RegelSoort: kind-1 lines of 500 and 100 plus a
                ' kind-3 line of 25 give HuurInclusief 600 and TotaalInclusiefOverig 25.
                ' Openstaand treats NULL as 0, so TotaalInclusiefBtw 800 with Betaald NULL gives
                ' 800. AantalPersonen for 2 adults, NULL children, 1 baby and NULL seniors is 3.
                ' STRING_AGG skips NULLs and has no WITHIN GROUP order, so lists such as
                ' Accommodaties and AccommodatieNamen need not line up by position. ALTER VIEW
                ' must be alone in its batch, so this text holds only that statement.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Nothing here rolls the transaction back; the exception simply propagates with the
            ' transaction left as it is.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reports the schema version this update represents as a Decimal, so versions compare as exact
    ''' numbers rather than floating-point values.
    ''' </summary>
    Public Overrides Function WijzingVoorDatabaseVersienummer() As Decimal
        ' With Decimal, 8.08 < 8.09 < 8.1 < 8.11 holds exactly.
        Return 8.08D
    End Function

End Class
